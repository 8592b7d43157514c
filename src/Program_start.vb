''' <summary>
''' Handles click events raised by lb_program_loader through a Handles clause.
''' </summary>
Public Class Program_start

    Private Sub lb_program_loader_Click(sender As System.Object, e As System.EventArgs) Handles lb_program_loader.Click

    End Sub
End Class
