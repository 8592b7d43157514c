<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Program_start
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Program_start))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pb_program_loader = New System.Windows.Forms.ProgressBar()
        Me.lb_program_loader = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(573, 98)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'pb_program_loader
        '
        Me.pb_program_loader.Location = New System.Drawing.Point(12, 103)
        Me.pb_program_loader.Name = "pb_program_loader"
        Me.pb_program_loader.Size = New System.Drawing.Size(495, 23)
        Me.pb_program_loader.TabIndex = 1
        '
        'lb_program_loader
        '
        Me.lb_program_loader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lb_program_loader.ForeColor = System.Drawing.Color.Green
        Me.lb_program_loader.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lb_program_loader.Location = New System.Drawing.Point(513, 103)
        Me.lb_program_loader.Name = "lb_program_loader"
        Me.lb_program_loader.Size = New System.Drawing.Size(59, 23)
        Me.lb_program_loader.TabIndex = 2
        Me.lb_program_loader.Text = "%"
        Me.lb_program_loader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Program_start
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 131)
        Me.ControlBox = False
        Me.Controls.Add(Me.lb_program_loader)
        Me.Controls.Add(Me.pb_program_loader)
        Me.Controls.Add(Me.PictureBox1)
        Me.Enabled = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Program_start"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OCR Scanner"
        Me.TopMost = True
        Me.UseWaitCursor = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_program_loader As System.Windows.Forms.Label
    Public WithEvents pb_program_loader As System.Windows.Forms.ProgressBar
End Class
