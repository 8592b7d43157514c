Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Text
Imports OCR_Scanner

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: scratch folders, scans made here, config.ini and the program's own form.
''' </summary>
Module Helpers

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "ocr-scanner-tests")

    ''' <summary>
    ''' Empties the scratch folder and returns a new source folder inside it.
    ''' </summary>
    Function NewSource() As String
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Return Directory.CreateDirectory(Path.Combine(Root, "source")).FullName
    End Function

    ''' <summary>
    ''' A new target folder in the scratch folder.
    ''' </summary>
    Function NewTarget(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Root, name)).FullName
    End Function

    ''' <summary>
    ''' A scan of the lines, saved as JPEG for a ".jpg" name and as PNG otherwise.
    ''' </summary>
    Sub MakeImage(file As String, ParamArray lines() As String)
        Using bmp As New Bitmap(1000, 80 + 60 * lines.Length), g = Graphics.FromImage(bmp), font As New Font("DejaVu Sans", 28)
            g.Clear(Color.White)
            For i = 0 To lines.Length - 1
                g.DrawString(lines(i), font, Brushes.Black, 40, 40 + 60 * i)
            Next
            bmp.Save(file, If(file.EndsWith(".jpg"), ImageFormat.Jpeg, ImageFormat.Png))
        End Using
    End Sub

    ''' <summary>
    ''' A one-page PDF of the lines (plain ASCII) in Helvetica.
    ''' </summary>
    Sub MakePdf(file As String, ParamArray lines() As String)
        Dim content = "BT /F1 24 Tf " & String.Join(" ", lines.Select(Function(line, i) "1 0 0 1 40 " & (740 - 36 * i) & " Tm (" & line & ") Tj")) & " ET"
        Dim objects = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
        Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i = 0 To objects.Length - 1
            offsets.Add(pdf.Length)
            pdf.Append(i + 1 & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref = pdf.Length
        pdf.Append("xref" & vbLf & "0 6" & vbLf & "0000000000 65535 f " & vbLf)
        For Each offset In offsets
            pdf.Append(offset.ToString("D10") & " 00000 n " & vbLf)
        Next
        pdf.Append("trailer << /Size 6 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        IO.File.WriteAllText(file, pdf.ToString(), Encoding.ASCII)
    End Sub

    ''' <summary>
    ''' Runs the action, closing each MsgBox it shows; returns the messages' texts in order.
    ''' </summary>
    Function CloseMessages(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Lets pending window messages, such as a finished preview load, be handled.
    ''' </summary>
    Sub Settle()
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' Writes config.ini beside the program (none when no lines are given) and opens a new
    ''' Main_Form as the program does; messages gets the texts of the messages it showed.
    ''' </summary>
    Function OpenMainForm(ByRef messages As List(Of String), ParamArray config() As String) As Main_Form
        Dim ini = Path.Combine(Application.StartupPath, "config.ini")
        File.Delete(ini)
        If config.Length > 0 Then File.WriteAllLines(ini, config)
        Global.OCR_Scanner.My.MyProject.Forms.Main_Form = Nothing
        Dim form = Global.OCR_Scanner.My.MyProject.Forms.Main_Form
        messages = CloseMessages(AddressOf form.Show)
        Settle()
        Return form
    End Function

    ''' <summary>
    ''' Clicks the button and returns the texts of the messages it showed.
    ''' </summary>
    Function Click(button As Button) As List(Of String)
        Dim texts = CloseMessages(AddressOf button.PerformClick)
        Settle()
        Return texts
    End Function

    ''' <summary>
    ''' Selects the listed file by name and lets its preview load.
    ''' </summary>
    Sub SelectFile(form As Main_Form, name As String)
        form.lst_source_files.SelectedItem = name
        Settle()
    End Sub

    ''' <summary>
    ''' The names of the files in the folder, sorted.
    ''' </summary>
    Function Names(folder As String) As String()
        Return Directory.GetFiles(folder).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
    End Function

End Module
