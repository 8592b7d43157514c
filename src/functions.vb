' Sorts scanned documents from a source folder into target folders, using OCR text and the rules
' in the main form's file-types grid. Settings come from a "#"-separated config.ini beside the
' executable: fn_load_setting fills the form and grid from it, and fn_save_file_setting writes
' them back. list_directory lists PDF and image files and has Ghostscript render each PDF to a
' JPEG in the temp folder. file_processing runs Tesseract on each file, picks the first grid rule
' whose text appears in the output, and copies the file to that rule's folder under a name read
' from the text. The temp folder must already exist (temp_directory) when list_directory renders
' PDFs, and file_processing expects those JPEGs and the listed names to be in place.
Imports System.IO
Module functions

    ''' <summary>
    ''' Appended to Application.StartupPath, so the settings file always lives in the executable's
    ''' folder; the leading backslash supplies the separator.
    ''' </summary>
    Private configuration_file As String = "\config.ini"
    ''' <summary>
    ''' Module-wide scratch line buffer shared by fn_load_setting and file_processing; every reuse
    ''' overwrites it, so it carries nothing meaningful from one call to the next.
    ''' </summary>
    Private string_temp As String

    ''' <summary>
    ''' Create directory
    ''' </summary>
    Function fn_create_directory(ByVal directory As String)
        ' CreateDirectory also creates any missing parent folders; the Exists check only skips the
        ' call when the folder is already there.
        If IO.Directory.Exists(directory) = False Then
            IO.Directory.CreateDirectory(directory)
        End If
    End Function
    ''' <summary>
    ''' Delete if directory exists
    ''' </summary>
    Function fn_delete_directory(ByVal directory As String)
        If IO.Directory.Exists(directory) Then
            ' The True argument deletes the folder's contents recursively, so every file under it
            ' is lost, as temp_directory relies on.
            IO.Directory.Delete(directory, True)
        End If
    End Function
    ''' <summary>
    ''' Check if directory exists
    ''' </summary>
    Function fn_check_directory(ByVal directory As String) As Boolean
        ' Returns False for a path that names a file rather than a folder.
        Return IO.Directory.Exists(directory)
    End Function

    ''' <summary>
    ''' Load Data from configuration file
    ''' </summary>
    Function fn_load_setting() As Boolean
        ' Stays False when the configuration file is missing or completely empty.
        fn_load_setting = False
        Dim index As Integer
        ' Cleared first so that reloading replaces the rule rows instead of appending to the ones
        ' already shown.
        Main_Form.dg_file_types.Rows.Clear()
        'If not configuration file exists
        If fn_check_file(Application.StartupPath & configuration_file) = False Then
            ' Tab index 1 is shown with the message when no configuration exists, and the function
            ' returns False.
            Main_Form.tab_control.SelectedIndex = 1
            MsgBox("Konfigurační soubor neexistuje, Proveďte konfiguraci")
            Exit Function
        End If

        ' The True argument lets the reader detect the text encoding from a byte order mark.
        Dim re = New StreamReader(Application.StartupPath & configuration_file, True)
        string_temp = re.ReadLine()
        index = 0
        Dim string_temp_array() As String = {"", "", "", "", ""}
        'Read all rows in configuration file
        While (Not string_temp Is Nothing)
            string_temp = string_temp.Trim()
            If string_temp.Length > 0 Then

                ' The first physical line holds source folder, language, space option, replacement
                ' pairs and delete flag; each later non-empty line holds one rule: search text,
                ' value marker, target folder and file name prefix. A "#" inside a value would
                ' shift the fields.
                string_temp_array = Split(string_temp, "#", Compare:=CompareMethod.Binary)
                ' Resizing to five elements pads short lines with Nothing and drops any fields
                ' past the fifth, so reading element 4 never goes out of range. For "C:\in#Česky",
                ' elements 2 to 4 become Nothing.
                ReDim Preserve string_temp_array(4)
                ' index counts physical lines, blank ones included, so defaults are read only from
                ' a non-empty first line; after a blank first line every following line is treated
                ' as a rule.
                If index = 0 Then
                    Main_Form.txt_source_folder.Text = string_temp_array(0)
                    ' The stored value is the language display name that fn_save_file_setting
                    ' wrote from the default language combo, and both combos receive it.
                    Main_Form.cb_default_language.SelectedItem = string_temp_array(1)
                    Main_Form.cb_selected_language.SelectedItem = string_temp_array(1)
                    Main_Form.cb_without_space.SelectedItem = string_temp_array(2)
                    Main_Form.txt_change_word.Text = string_temp_array(3)
                    ' fn_save_file_setting writes CheckState as its number, so 1 means Checked;
                    ' any other value, including a missing field, leaves the box unchecked.
                    If string_temp_array(4) = "1" Then
                        Main_Form.cb_delete_transfered_files.Checked = True
                    Else
                        Main_Form.cb_delete_transfered_files.Checked = False
                    End If
                Else
                    ' Only the first four fields become grid cells: search text, value marker,
                    ' target folder and prefix.
                    Main_Form.dg_file_types.Rows.Add(string_temp_array(0), string_temp_array(1), string_temp_array(2), string_temp_array(3))
                End If
            End If
            Main_Form.dg_file_types.Update()
            string_temp = re.ReadLine()
            index = index + 1
        End While
        re.Close()

        ' Because blank lines are counted too, a file containing only blank lines still returns
        ' True; only a file with no lines at all reaches the message.
        If index > 0 Then
            fn_load_setting = True
        Else
            Main_Form.tab_control.SelectedIndex = 1
            MsgBox("Konfigurační soubor neexistuje, Proveďte konfiguraci")
        End If
    End Function

    ''' <summary>
    ''' List all files in directory
    ''' </summary>
    Function list_directory() As Boolean
        ' The wait cursor stays until the end of the function, including while Ghostscript renders
        ' each PDF.
        Main_Form.Cursor = Cursors.WaitCursor
        Dim index As Integer
        list_directory = False

        ' The folder comes straight from the text box; GetFiles returns only the files directly
        ' inside it, not those in subfolders.
        Dim dir_file_list As DirectoryInfo = New DirectoryInfo(Main_Form.txt_source_folder.Text)
        Dim file_list() As System.IO.FileInfo
        file_list = dir_file_list.GetFiles()

        Dim file_info As FileInfo
        Dim file_name_parts() As String
        'Direct list file in directory to listbox
        For Each file_info In file_list

            file_name_parts = fn_split_file_name(file_info.Name)
            ' The text after the last dot is treated as the extension and compared
            ' case-insensitively; only these five are listed.
            If UCase(file_name_parts(1)) = "PDF" Or UCase(file_name_parts(1)) = "JPG" Or UCase(file_name_parts(1)) = "JPEG" Or UCase(file_name_parts(1)) = "PNG" Or UCase(file_name_parts(1)) = "TIFF" Then

                ' Entries are bare file names; callers rebuild full paths by joining the source
                ' folder text, "\" and the entry.
                Main_Form.lst_source_files.Items.Add(file_info.Name)

                ' Each PDF is rendered while it is being listed, so its temp JPEG already exists
                ' when it is previewed or passed to OCR.
                If UCase(file_name_parts(1)) = "PDF" Then
                    pdf_to_image(file_info.Name, file_name_parts(0))
                End If

                'progress bar
                Try
                    ' Items.Count already includes this file, so it equals index + 1 and the shown
                    ' value is Ceiling(100 * index / (index + 1)). For the third listed file that
                    ' is 67. Any error from the Program_start controls is swallowed so that
                    ' listing continues.
                    If Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index + 1)) > 0 Then
                        Program_start.pb_program_loader.Value = Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index))
                        Program_start.lb_program_loader.Text = Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index)) & "%"
                        Program_start.lb_program_loader.Update()
                    Else
                        Program_start.pb_program_loader.Value = 0
                        Program_start.lb_program_loader.Text = "0%"
                        Program_start.lb_program_loader.Update()
                    End If
                Catch ex As Exception
                End Try

                ' True once at least one file matches the extension filter.
                list_directory = True
                index = index + 1
            End If
        Next
        If index > 0 Then
            Main_Form.lst_source_files.SelectedIndex = 0
        End If
        Main_Form.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Copy file
    ''' </summary>
    Function fn_copy_file(ByVal file1 As String, ByVal file2 As String) As Boolean
        ' Returns False and shows a message when the source is missing; the True passed to Copy
        ' replaces an existing target, and a missing target folder makes Copy throw.
        fn_copy_file = False
        If fn_check_file(file1) = False Then
            MsgBox("Soubor : " & file1 & " Nebyl Nalezen")
            Exit Function
        End If
        IO.File.Copy(file1, file2, True)
        fn_copy_file = True
    End Function
    ''' <summary>
    ''' Split file name to name and type at its last dot; a name without a dot has an empty type
    ''' </summary>
    Function fn_split_file_name(ByVal file As String) As String()
        ' Mid from position 2 drops the leading dot and yields an empty string when there is no
        ' extension; "scan.v2.pdf" gives {"scan.v2", "pdf"}.
        Return {Path.GetFileNameWithoutExtension(file), Mid(Path.GetExtension(file), 2)}
    End Function
    ''' <summary>
    ''' Check if file exists
    ''' </summary>
    Function fn_check_file(ByVal file As String) As Boolean
        Return IO.File.Exists(file)
    End Function

    ''' <summary>
    ''' Create file
    ''' </summary>
    Function fn_create_file(ByVal file As String) As Boolean
        If System.IO.File.Exists(file) = False Then
            ' File.Create returns an open stream, which is closed at once so a later StreamWriter
            ' can open the file.
            IO.File.Create(file).Close()
        End If
        If fn_check_file(file) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Delete file
    ''' </summary>
    Function fn_delete_file(ByVal file As String) As Boolean
        ' File.Delete does not throw for a missing file, so deleting an absent file also returns
        ' True.
        System.IO.File.Delete(file)
        If fn_check_file(file) = False Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Main control for processing files
    ''' </summary>
    ''' <param name="ocr_type">PARAMETER FOR ONE OR ALL</param>
    Function file_processing(ByVal ocr_type As String)

        ' find_end records whether a value was extracted for the current file, and problem_file
        ' whether any file in the batch ended without one.
        Dim find_end As String, index_file_saved_to As Integer = -1
        'index_file_saved_to -> Index for saving file if -1 that file was not identify
        find_end = "NO"
        Dim problem_file As String = "NO"
        'If processing all files
        If ocr_type = "ALL" Then
            ' "ALL" walks every listed entry, while "ONE" and "OCR" work on the selected entry and
            ' need one to be selected. Any other value skips all three blocks but still reaches
            ' the completion message.
            Dim index As Integer
            For index = 0 To Main_Form.lst_source_files.Items.Count - 1

                ' Reset for each file; it stays -1 when no grid rule matches, and the file is then
                ' left in place.
                index_file_saved_to = -1
                Main_Form.Cursor = Cursors.WaitCursor

                ' The previous file's preview load is handled first; selecting the file sets its preview.
                Application.DoEvents()
                Main_Form.lst_source_files.SelectedIndex = index
                Dim file_name_parts As String() = fn_split_file_name(Main_Form.lst_source_files.Items(index).ToString)

                ' The Tesseract install folder is read from the 32-bit view of HKLM; tesseract.exe
                ' is expected directly inside it.
                Dim tesseract_path As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Tesseract-OCR", "Path", Nothing)


                'Progress bar
                Try
                    ' The bar counts the current file and the label only the finished ones. With
                    ' four files and index 1, the bar shows 50 and the label shows "25%".
                    If Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index + 1)) > 0 Then
                        Main_Form.pg_bar.Value = Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index + 1))
                        Main_Form.lbl_progress_bar.Text = Math.Ceiling(100 / Main_Form.lst_source_files.Items.Count * (index)) & "%"
                        Main_Form.lbl_progress_bar.Update()
                    Else
                        Main_Form.pg_bar.Value = 0
                        Main_Form.lbl_progress_bar.Text = "0%"
                        Main_Form.lbl_progress_bar.Update()
                    End If
                Catch ex As Exception

                End Try


                'OCR FILE TO TEMP AND PROCESSING FROM PHASE READING TEXT
                Dim start_info = New ProcessStartInfo
                start_info.FileName = tesseract_path + "\tesseract.exe"
                start_info.WindowStyle = ProcessWindowStyle.Hidden
                If UCase(file_name_parts(1)) = "PDF" Then
                    ' PDFs are read from their rendered temp\<name>.jpg. The output base
                    ' StartupPath\temp makes Tesseract write StartupPath\temp.txt beside the
                    ' executable, not inside the temp folder. The display name of the selected
                    ' language is turned back into a Tesseract code.
                    start_info.Arguments = """" & Application.StartupPath & "\temp\" & file_name_parts(0) & ".jpg"" """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
                Else
                    ' Image files are passed to OCR directly from the source folder.
                    start_info.Arguments = """" & Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.Items(index).ToString & """ """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
                End If
                start_info.UseShellExecute = True

                ' Emptied first, so an OCR that fails leaves no text instead of the previous file's.
                IO.File.WriteAllText(Application.StartupPath & "\temp.txt", "")
                Dim ocr_process = Process.Start(start_info)
                ' Blocks the UI thread until Tesseract exits, so the form only repaints through
                ' the DoEvents call at the start of each pass.
                ocr_process.WaitForExit()

                ' Rules are tried in grid order, and the first row whose cell 0 text appears on
                ' any OCR line wins. Rows with an empty cell 0, such as the grid's blank new row,
                ' are skipped.
                For Each row As DataGridViewRow In Main_Form.dg_file_types.Rows
                    If Not CStr(row.Cells(0).Value) = "" Then
                        Dim re = New StreamReader(Application.StartupPath & "\temp.txt", True)
                        string_temp = re.ReadLine()
                        While (Not string_temp Is Nothing)

                            If Not InStr(string_temp, row.Cells(0).Value) = 0 Then
                                index_file_saved_to = row.Index
                                re.Close()
                                ' The jump leaves the rule scan at once and lands inside the block
                                ' guarded by the -1 test; index_file_saved_to is already set, so
                                ' that block would be entered anyway.
                                GoTo save_to_path
                            End If
                            string_temp = re.ReadLine()
                        End While
                        re.Close()
                    End If
                Next

                'FROM DATA GRID VIEW IDENTIFY
                If Not index_file_saved_to = -1 Then
save_to_path:
                    ' Cell 1 holds the searched text that comes before the value. "text[ENTER]" takes
                    ' the whole next line, "text[/]n" picks a later occurrence, and plain text
                    ' takes the rest of the same line.
                    Dim find_text As String = Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(1).Value
                    Dim find_end_text As String = ""
                    Dim find_end_with_enter As String = "NO"
                    Dim find_occurrence As Integer = 0
                    ' "Total:[ENTER]" sets the searched text to "Total:" and takes the whole next
                    ' line as the value.
                    If Not InStr(find_text, "[ENTER]") = 0 Then
                        Dim check_find_text_separator As String() = Split(find_text, "[ENTER]", Compare:=CompareMethod.Binary)
                        find_end_with_enter = "YES"
                        find_end_text = check_find_text_separator(0)
                    End If

                    If Not InStr(find_text, "[/]") = 0 Then
                        Dim check_find_text_separator As String() = Split(find_text, "[/]", Compare:=CompareMethod.Binary)
                        find_end_text = check_find_text_separator(0)
                        ' "No.[/]1" sets the searched text to "No." and the occurrence to 1. The
                        ' text after "[/]" is converted implicitly, so non-numeric or empty text
                        ' there throws. When both markers are present, the "[/]" split decides the
                        ' searched text.
                        find_occurrence = check_find_text_separator(1)
                    End If

                    ' Without either marker the whole cell text is the searched text, and the rest
                    ' of its first matching line is the value.
                    If find_end_text = "" Then
                        find_end_text = find_text
                    End If
                    'FROM TEMP FILE.TXT
                    Dim re = New StreamReader(Application.StartupPath & "\temp.txt", True)
                    string_temp = re.ReadLine()
                    Dim index_line As Integer = 0
                    While (Not string_temp Is Nothing)
                        ' Binary comparison makes the searched text match case-sensitive.
                        If Not InStr(string_temp, find_end_text, Compare:=CompareMethod.Binary) = 0 Then

                            ' Occurrence 0 stops at the first matching line.
                            If find_occurrence = 0 Then
                                find_end = "YES"
                            End If

                            ' With "[/]n", index_line counts the earlier matching lines, and the
                            ' test passes when n equals that count minus one. So "[/]1" uses the
                            ' third line containing the searched text; in general n picks match n+2.
                            If Not find_occurrence = 0 And find_occurrence = index_line - 1 Then
                                find_end = "YES"
                            End If
                            index_line += 1
                        End If

                        If find_end = "YES" Then
                            If find_end_with_enter = "YES" Then
                                ' With [ENTER] the value is the whole next line, and that line is
                                ' consumed from the reader; after the last line the value is empty.
                                string_temp = If(re.ReadLine(), "")
                                If Main_Form.cb_without_space.SelectedItem = "ANO" Then
                                    string_temp = string_temp.Replace(" ", "")
                                End If
                            Else
                                ' The value is the text between the first occurrence of the searched
                                ' text and the next one, or the end of the line. For "No. 123" and
                                ' searched text "No." this is " 123", which becomes "123" when
                                ' spaces are removed.
                                Dim line_parts As String() = Split(string_temp, find_end_text, Compare:=CompareMethod.Binary)
                                string_temp = line_parts(1)

                                If Main_Form.cb_without_space.SelectedItem = "ANO" Then
                                    string_temp = string_temp.Replace(" ", "")
                                End If
                            End If

                            ' The replacement list holds comma-separated two-character pairs. Each
                            ' pair replaces every first character with the second, applied left to
                            ' right, so "O0,l1" turns "lO5" into "105". Entries of any other
                            ' length, including pairs with a space around them, are ignored.
                            If Main_Form.txt_change_word.Text.Length > 0 Then
                                Dim split_change_word As String() = Split(Main_Form.txt_change_word.Text, ",", Compare:=CompareMethod.Binary)
                                Dim index_change_word As Integer
                                For index_change_word = 0 To split_change_word.Length - 1

                                    If split_change_word(index_change_word).Length = 2 Then
                                        string_temp = string_temp.Replace(split_change_word(index_change_word).Substring(0, 1), split_change_word(index_change_word).Substring(1, 1))
                                    End If
                                Next
                            End If

                            ' The target is the Cells(2) folder, "\", the Cells(3) prefix, the
                            ' cleaned value and the source extension. Folder "Inv", prefix "INV_",
                            ' value "123" and "pdf" give "Inv\INV_123.pdf". An existing file with
                            ' that name is overwritten.
                            'MOVE FILE
                            fn_copy_file(Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.Items(index).ToString, Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(2).Value + "\" + Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(3).Value + fn_file_name_part(string_temp) + "." + file_name_parts(1))

                            'IF SELECTED DELETE FILE IF IS IDENTIFIED
                            If Main_Form.cb_delete_transfered_files.Checked = True Then
                                ' Deletion happens only for identified files and comes after the
                                ' copy call.
                                fn_delete_file(Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.Items(index).ToString)
                            End If

                            re.Close()
                            Exit While
                        End If

                        string_temp = re.ReadLine()
                    End While
                    re.Close()
                End If

                ' A file whose rule matched but whose value text was never found also counts as
                ' unidentified.
                If find_end = "NO" Then
                    problem_file = "BAD"
                End If
                ' Reset so the next file starts unidentified.
                find_end = "NO"
            Next index
            ' One message sums up the whole batch instead of one per file.
            If problem_file = "BAD" Then
                MsgBox("Některé dokumenty nebyly identifikovány")
            End If
        End If

        ' Same pipeline as "ALL" for the selected entry only, without the progress loop. The
        ' preview is set here directly, and an unidentified file gets its own message.
        If ocr_type = "ONE" Then
            Main_Form.Cursor = Cursors.WaitCursor

            Dim file_name_parts As String() = fn_split_file_name(Main_Form.lst_source_files.SelectedItem.ToString)
            If UCase(file_name_parts(1)) = "PDF" Then
                ' For a PDF the preview shows the rendered JPEG, because PictureBox cannot show a
                ' PDF.
                Main_Form.pcx_preview.ImageLocation = Application.StartupPath & "\temp\" & file_name_parts(0) & ".jpg"
            Else
                Main_Form.pcx_preview.ImageLocation = Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString
            End If
            Main_Form.pcx_preview.SizeMode = PictureBoxSizeMode.StretchImage

            Dim tesseract_path As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Tesseract-OCR", "Path", Nothing)

            'AND PROCESSING FROM PHASE READING TEXT
            Dim start_info = New ProcessStartInfo
            start_info.FileName = tesseract_path + "\tesseract.exe"
            start_info.WindowStyle = ProcessWindowStyle.Hidden
            If UCase(file_name_parts(1)) = "PDF" Then
                start_info.Arguments = """" & Application.StartupPath & "\temp\" & file_name_parts(0) & ".jpg"" """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
            Else
                start_info.Arguments = """" & Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString & """ """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
            End If
            start_info.UseShellExecute = True

            IO.File.WriteAllText(Application.StartupPath & "\temp.txt", "")
            Dim ocr_process = Process.Start(start_info)

            ocr_process.WaitForExit()

            For Each row As DataGridViewRow In Main_Form.dg_file_types.Rows
                If Not CStr(row.Cells(0).Value) = "" Then
                    Dim re = New StreamReader(Application.StartupPath & "\temp.txt", True)
                    string_temp = re.ReadLine()
                    While (Not string_temp Is Nothing)
                        If Not InStr(string_temp, row.Cells(0).Value) = 0 Then
                            index_file_saved_to = row.Index
                            re.Close()
                            GoTo save_to_path2
                        End If

                        string_temp = re.ReadLine()
                    End While
                    re.Close()
                End If
            Next

            'FROM DATA GRID VIEW IDENTIFY
            If Not index_file_saved_to = -1 Then
save_to_path2:
                problem_file = "NO"
                Dim find_text As String = Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(1).Value
                Dim find_end_text As String = ""
                Dim find_end_with_enter As String = "NO"
                Dim find_occurrence As Integer = 0
                If Not InStr(find_text, "[ENTER]") = 0 Then
                    Dim check_find_text_separator As String() = Split(find_text, "[ENTER]", Compare:=CompareMethod.Binary)
                    find_end_with_enter = "YES"
                    find_end_text = check_find_text_separator(0)
                End If

                If Not InStr(find_text, "[/]") = 0 Then
                    Dim check_find_text_separator As String() = Split(find_text, "[/]", Compare:=CompareMethod.Binary)
                    find_end_text = check_find_text_separator(0)
                    find_occurrence = check_find_text_separator(1)
                End If

                If find_end_text = "" Then
                    find_end_text = find_text
                End If
                'FROM TEMP FILE.TXT
                Dim re = New StreamReader(Application.StartupPath & "\temp.txt", True)
                string_temp = re.ReadLine()
                Dim index_line As Integer = 0
                While (Not string_temp Is Nothing)
                    If Not InStr(string_temp, find_end_text, Compare:=CompareMethod.Binary) = 0 Then

                        If find_occurrence = 0 Then
                            find_end = "YES"
                        End If

                        If Not find_occurrence = 0 And find_occurrence = index_line - 1 Then
                            find_end = "YES"
                        End If
                        index_line += 1
                    End If

                    If find_end = "YES" Then
                        If find_end_with_enter = "YES" Then
                            string_temp = If(re.ReadLine(), "")
                            If Main_Form.cb_without_space.SelectedItem = "ANO" Then
                                string_temp = string_temp.Replace(" ", "")
                            End If
                        Else
                            Dim line_parts As String() = Split(string_temp, find_end_text, Compare:=CompareMethod.Binary)
                            string_temp = line_parts(1)
                            If Main_Form.cb_without_space.SelectedItem = "ANO" Then
                                string_temp = string_temp.Replace(" ", "")
                            End If
                        End If

                        If Main_Form.txt_change_word.Text.Length > 0 Then
                            Dim split_change_word As String() = Split(Main_Form.txt_change_word.Text, ",", Compare:=CompareMethod.Binary)
                            Dim index_change_word As Integer
                            For index_change_word = 0 To split_change_word.Length - 1

                                If split_change_word(index_change_word).Length = 2 Then
                                    string_temp = string_temp.Replace(split_change_word(index_change_word).Substring(0, 1), split_change_word(index_change_word).Substring(1, 1))
                                End If
                            Next
                        End If

                        'MOVE FILE
                        fn_copy_file(Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString, Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(2).Value + "\" + Main_Form.dg_file_types.Rows(index_file_saved_to).Cells(3).Value + fn_file_name_part(string_temp) + "." + file_name_parts(1))
                        'IF SELECTED DELETE FILE IF IS IDENTIFIED
                        If Main_Form.cb_delete_transfered_files.Checked = True Then
                            fn_delete_file(Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString)
                        End If

                        re.Close()
                        Exit While
                    End If

                    string_temp = re.ReadLine()
                End While
                re.Close()
            End If

            ' Reported per file, because this mode handles a single document.
            If find_end = "NO" Then
                MsgBox("Dokument nebyl identifikován")
            End If
            find_end = "NO"
        End If

        ' Runs OCR on the selected entry without matching rules or moving anything, then opens the
        ' text for reading.
        If ocr_type = "OCR" Then
            Main_Form.Cursor = Cursors.WaitCursor

            Dim file_name_parts As String() = fn_split_file_name(Main_Form.lst_source_files.SelectedItem.ToString)
            If UCase(file_name_parts(1)) = "PDF" Then
                Main_Form.pcx_preview.ImageLocation = Application.StartupPath & "\temp\" & file_name_parts(0) & ".jpg"
            Else
                Main_Form.pcx_preview.ImageLocation = Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString
            End If
            Main_Form.pcx_preview.SizeMode = PictureBoxSizeMode.StretchImage


            Dim tesseract_path As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Tesseract-OCR", "Path", Nothing)

            'ONLY OCR FOR VIEWING TEXT

            Dim start_info = New ProcessStartInfo
            start_info.FileName = tesseract_path + "\tesseract.exe"
            start_info.WindowStyle = ProcessWindowStyle.Hidden
            If UCase(file_name_parts(1)) = "PDF" Then
                start_info.Arguments = """" & Application.StartupPath & "\temp\" & file_name_parts(0) & ".jpg"" """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
            Else
                start_info.Arguments = """" & Main_Form.txt_source_folder.Text & "\" & Main_Form.lst_source_files.SelectedItem.ToString & """ """ & Application.StartupPath & "\temp"" " & "-l " & tesseract_language(Main_Form.cb_selected_language.SelectedItem.ToString)
            End If
            start_info.UseShellExecute = True
            IO.File.WriteAllText(Application.StartupPath & "\temp.txt", "")
            Dim ocr_process = Process.Start(start_info)

            ocr_process.WaitForExit()

            ' Shell execution opens temp.txt with whatever program is associated with .txt files.
            start_info.FileName = """" & Application.StartupPath & "\temp.txt"""
            start_info.WindowStyle = ProcessWindowStyle.Normal
            start_info.UseShellExecute = True
            ocr_process = Process.Start(start_info)

            ' Waits until that viewer process exits before the completion message appears.
            ocr_process.WaitForExit()

        End If

        ' Runs for every mode: the bar shows 100 until the message is dismissed, then returns to
        ' 0.
        Main_Form.pg_bar.Value = 100
        Main_Form.lbl_progress_bar.Text = 100 & "%"
        Main_Form.lbl_progress_bar.Update()


        MsgBox("Zpracování souborů bylo dokončeno")


        Main_Form.pg_bar.Value = 0
        Main_Form.lbl_progress_bar.Text = "%"
        Main_Form.Cursor = Cursors.Default


    End Function

    ''' <summary>
    ''' Save configuration file
    ''' </summary>
    Function fn_save_file_setting() As Boolean
        fn_save_file_setting = False
        ' Deleting and recreating gives an empty file, so the writer's append mode effectively
        ' overwrites the old settings.
        fn_delete_file(Application.StartupPath & configuration_file)
        fn_create_file(Application.StartupPath & configuration_file)

        Dim index As Integer
        Dim sw1 As StreamWriter
        sw1 = New StreamWriter(Application.StartupPath & configuration_file, True)
        'Fist line - defaults settings
        sw1.WriteLine(Main_Form.txt_source_folder.Text & "#" & Main_Form.cb_default_language.SelectedItem & "#" & Main_Form.cb_without_space.SelectedItem & "#" & Main_Form.txt_change_word.Text & "#" & Main_Form.cb_delete_transfered_files.CheckState)

        ' The first line, written just above, follows the layout that fn_load_setting expects; the
        ' CheckState field concatenates as its number, 1 for checked.
        For index = 0 To Main_Form.dg_file_types.Rows.Count - 1
            ' Rows with an empty search text, including the grid's blank new row, are not saved.
            If Not CStr(Main_Form.dg_file_types.Rows(index).Cells(0).Value) = "" Then

                sw1.WriteLine(Main_Form.dg_file_types.Rows(index).Cells(0).Value & "#" & Main_Form.dg_file_types.Rows(index).Cells(1).Value & "#" & Main_Form.dg_file_types.Rows(index).Cells(2).Value & "#" & Main_Form.dg_file_types.Rows(index).Cells(3).Value)
            End If
        Next
        sw1.Close()

        ' The result is set to True without checking; the message that follows depends only on
        ' whether the file exists.
        fn_save_file_setting = True

        If fn_check_file(Application.StartupPath & configuration_file) = True Then
            MsgBox("Uložení proběhlo úspěšně")
        Else
            MsgBox("Uložení se nezdařilo")
        End If
    End Function

    ''' <summary>
    ''' Check all language files for tesseract
    ''' </summary>
    Function check_languages() As Boolean
        check_languages = False
        Main_Form.cb_default_language.Items.Clear()
        Main_Form.cb_selected_language.Items.Clear()
        ' The same registry value as in file_processing; trained language files are expected in
        ' its tessdata subfolder.
        Dim tesseract_path As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Tesseract-OCR", "Path", Nothing)
        Dim dir_tessdata As New DirectoryInfo(tesseract_path + "\tessdata")
        Dim tessdata_files() As System.IO.FileInfo
        tessdata_files = dir_tessdata.GetFiles()

        Dim language_file As FileInfo

        For Each language_file In tessdata_files
            ' Any file whose name contains ".traineddata" counts as a language.
            If Not InStr(language_file.Name, ".traineddata") = 0 Then

                ' InStr is 1-based, hence the -1; "ces.traineddata" yields "ces".
                Dim language_config As String = language_file.Name.Substring(0, InStr(language_file.Name, ".traineddata") - 1)
                ' Both combos receive the same display name, and a code without a mapping is shown
                ' as the code itself.
                Main_Form.cb_default_language.Items.Add(tesseract_language(language_config))
                Main_Form.cb_selected_language.Items.Add(tesseract_language(language_config))
                check_languages = True
            End If
        Next

        Return check_languages

    End Function

    ''' <summary>
    ''' Translate languages 
    ''' </summary>
    ''' <param name="language">Language for Translating if no translate language exists then return same language unrecognized</param>
    Function tesseract_language(ByVal language As String) As String
        tesseract_language = ""
        ' The mapping works both ways because codes and display names never overlap; "eng" gives
        ' "Anglicky" and "Anglicky" gives "eng". An unknown value passes through unchanged, so it
        ' survives a round trip.
        Select Case language
            Case "ces"
                tesseract_language = "Česky"
            Case "eng"
                tesseract_language = "Anglicky"
            Case "osd"
                tesseract_language = "Systémový"
            Case "deu"
                tesseract_language = "Německy"

            Case "Česky"
                tesseract_language = "ces"
            Case "Anglicky"
                tesseract_language = "eng"
            Case "Systémový"
                tesseract_language = "osd"
            Case "Německy"
                tesseract_language = "deu"
            Case Else
                tesseract_language = language
        End Select
    End Function

    ''' <summary>
    ''' Create image from pdf files for reading
    ''' </summary>
    ''' <param name="file">File name</param>
    ''' <param name="name">Name of temp file</param>
    Function pdf_to_image(ByVal file As String, ByVal name As String) As Boolean

        ' The executable path is derived from the Ghostscript DLL path held in this registry
        ' value, so the value must be present.
        Dim ghostscript_dll As Object = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\GPL Ghostscript\9.14", "GS_DLL", Nothing)

        Dim start_info As New System.Diagnostics.ProcessStartInfo

        ' Replacing the DLL's file name leaves its folder, where the console executable
        ' gswin32c.exe is expected.
        start_info.FileName = ghostscript_dll.Replace("gsdll32.dll", "") + "gswin32c.exe"
        start_info.WindowStyle = ProcessWindowStyle.Hidden
        ' Pages are rendered as JPEG at 250 dpi and quality 100 into temp\<name>.jpg, where name
        ' is the file name before its last dot. file_processing builds the same path from the
        ' list entry.
        start_info.Arguments = " -dNOPAUSE -sDEVICE=jpeg -sOutputFile=""" & Application.StartupPath & "\temp\" & name & ".jpg"" -dJPEGQ=100 -r250 -q " & """" & Main_Form.txt_source_folder.Text & "\" & file & """ -c quit"
        start_info.UseShellExecute = True

        Dim ghostscript_process = System.Diagnostics.Process.Start(start_info)

        ' Waits for Ghostscript so the JPEG exists before listing continues; the function's result
        ' is left at its default False.
        ghostscript_process.WaitForExit()

    End Function

    ''' <summary>
    ''' Remove characters that are not allowed in a file name
    ''' </summary>
    Private Function fn_file_name_part(ByVal value As String) As String
        ' Nothing is passed back unchanged instead of failing on Replace.
        If value Is Nothing Then
            Return value
        End If
        ' Every character that Windows forbids in a file name is removed, so "12/34" becomes
        ' "1234". Path separators are among them, so the value cannot point into another folder.
        For Each c As Char In Path.GetInvalidFileNameChars()
            value = value.Replace(c.ToString, "")
        Next
        Return value
    End Function

    ''' <summary>
    ''' Create or delete temp directory
    ''' </summary>
    Function temp_directory()

        ' Deleting and recreating leaves an empty temp folder, so JPEGs rendered in an earlier run
        ' do not remain.
        If fn_check_directory(Application.StartupPath & "\temp") = True Then
            fn_delete_directory(Application.StartupPath & "\temp")
        End If
        ' The folder must exist before list_directory has Ghostscript write JPEGs into it.
        fn_create_directory(Application.StartupPath & "\temp")

    End Function

End Module
