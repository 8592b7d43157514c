''' <summary>
''' Drives a WinForms tool that lists files from a chosen source folder, previews the selected one,
''' and hands it or all of them to file_processing in "ONE", "ALL" or "OCR" mode. The file-type grid
''' holds per-type settings: fn_save_file_setting saves them and fn_load_setting reloads them.
''' Whenever a load returns True, the file list is rebuilt through list_directory. After a
''' processing run or a refresh, the preview is blanked and the list cleared before rebuilding. Most
''' errors in these handlers are caught and dropped without a message.
''' </summary>
Public Class Main_Form


    Private Sub Main_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers the whole startup. It is reset at the end even if loading fails,
        ' because exceptions inside the Try are swallowed.
        Cursor = Cursors.WaitCursor

        'Form setting
        Program_start.Visible = True

        'Initializing
        lst_source_files.Items.Clear()

        'Check or make temp directory
        temp_directory()

        'If exist load setting else display empty
        Try
            ' Languages are checked before settings load. An exception from either skips
            ' list_directory, leaving the file list empty with no message.
            check_languages()
            If (fn_load_setting() = True) Then
                list_directory()
            End If
        Catch ex As Exception
        End Try
        Program_start.Hide()

        Cursor = Cursors.Default
    End Sub

    Private Sub btn_folder_scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_folder_scan.Click
        Try
            If lst_source_files.SelectedIndex.ToString() <> "" Then
                file_processing("ALL")
            End If
        Catch ex As Exception
            ' Resets the cursor if processing throws. The error is otherwise dropped, and the list
            ' below is still rebuilt.
            Cursor = Cursors.Default
        End Try

        'clear display pic ;
        pcx_preview.ImageLocation = ""
        ' Cleared first so the rebuilt list starts from no entries.
        lst_source_files.Items.Clear()
        list_directory()

    End Sub

    Private Sub btn_save_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save_settings.Click
        fn_save_file_setting()
        ' The list is cleared even when the reload below throws or returns False, in which case it
        ' stays empty.
        lst_source_files.Items.Clear()

        Try
            check_languages()
            If (fn_load_setting() = True) Then
                ' The reloaded rows leave the grid's open editing box empty; it takes the cell's value again.
                dg_file_types.RefreshEdit()
                list_directory()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub lst_source_files_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_source_files.SelectedIndexChanged

        Dim file_name_parts() As String

        ' SelectedItem is Nothing when no row is selected. Leaving early avoids splitting a null
        ' item.
        If lst_source_files.SelectedItem Is Nothing Then
            Exit Sub
        End If

        'Separate type and file name
        file_name_parts = fn_split_file_name(lst_source_files.SelectedItem.ToString())


        '---------------SETTING DIRECTORY/PATH $ PICTURE----------------------
        If UCase(file_name_parts(1)) = "PDF" Then  ' If converted from PDF

            ' The type is the text after the last dot. A PDF is previewed through its JPG in the
            ' temp folder, e.g. "scan.pdf" shows temp\scan.jpg.
            pcx_preview.ImageLocation = Application.StartupPath + "\temp\" + file_name_parts(0) + ".jpg"
        Else
            ' Other types are shown straight from the source folder, e.g. "a.png" loads from the
            ' folder in txt_source_folder plus "\a.png".
            pcx_preview.ImageLocation = txt_source_folder.Text + "\" + lst_source_files.SelectedItem.ToString()
        End If

        ' Stretching fills the box and ignores the image's aspect ratio.
        pcx_preview.SizeMode = PictureBoxSizeMode.StretchImage


    End Sub

    Private Sub pcx_preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcx_preview.Click
        'Show picture specific for system 
        Try
            Dim viewer_process As System.Diagnostics.Process
            Dim start_info As New System.Diagnostics.ProcessStartInfo
            ' The viewer opens the original file from the source folder, so a PDF opens as the PDF
            ' and not as its temp JPG. UseShellExecute lets Windows pick the associated program.
            start_info.FileName = txt_source_folder.Text + "\" + lst_source_files.SelectedItem.ToString()
            start_info.WindowStyle = ProcessWindowStyle.Normal
            start_info.UseShellExecute = True
            viewer_process = System.Diagnostics.Process.Start(start_info)
            ' WaitForExit blocks the form until the viewer closes. Process.Start can return
            ' Nothing when an already running program takes the file, and the resulting error is
            ' swallowed.
            viewer_process.WaitForExit()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_process_selected_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_process_selected_file.Click
        Try
            If lst_source_files.SelectedIndex <> -1 Then
                ' "ONE" processes only the selected file. Afterwards the list is rebuilt as after
                ' a folder scan.
                file_processing("ONE")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
        End Try

        'clear display pic ;
        pcx_preview.ImageLocation = ""
        lst_source_files.Items.Clear()
        list_directory()
    End Sub

    Private Sub btn_ocr_selected_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ocr_selected_file.Click
        Try
            If lst_source_files.SelectedIndex <> -1 Then
                ' Unlike the other processing buttons, an OCR run leaves the preview and the list
                ' as they are.
                file_processing("OCR")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Every edited row gets tinted.
    ''' </summary>
    Private Sub dg_file_types_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg_file_types.CellValueChanged
        Try
            ' e.RowIndex can be -1 for the header row, where Rows throws. The empty Catch ignores
            ' that case.
            dg_file_types.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Aquamarine
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btn_source_folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_source_folder.Click
        FolderBrowserDialog1.Description = "Vyberte Zdrojovou Složku"
        Try
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                txt_source_folder.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub dg_file_types_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg_file_types.CellContentClick

        ' The target folder is a read-only button column, so its path is set only through this
        ' dialog.
        If (e.ColumnIndex = dg_target_folder.Index) Then

            FolderBrowserDialog1.Description = "Vyberte Zdrojovou Složku"

            Try
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    ' Writing the value raises CellValueChanged, so the row is tinted just like a
                    ' typed edit.
                    dg_file_types.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = FolderBrowserDialog1.SelectedPath
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub btn_refresh_source_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_refresh_source.Click
        'clear display pic ;
        pcx_preview.ImageLocation = ""
        lst_source_files.Items.Clear()
        ' Rebuilds the list without running file_processing.
        list_directory()
    End Sub

End Class
