Imports OCR_Scanner

''' <summary>
''' One test a job, numbered as in the notes on the program's jobs.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' OpenMainForm fills this with the texts of the messages shown while the form opened. Each
    ''' test overwrites it before reading it.
    ''' </summary>
    Private messages As List(Of String)

    <Fact>
    Public Sub StartWithoutConfigOpensSettingsWithMessage()
        ' NewSource wipes the whole scratch folder, so no file or target left by an earlier test
        ' is visible. With no config lines, OpenMainForm deletes config.ini and writes none.
        NewSource()
        Dim form = OpenMainForm(messages)

        Assert.Equal({"Konfigurační soubor neexistuje, Proveďte konfiguraci"}, messages)
        ' The form should switch itself to the second tab after the single message.
        Assert.Equal(1, form.tab_control.SelectedIndex)
    End Sub

    <Fact>
    Public Sub StartListsLanguagesAndSupportedFilesByName()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "scan.png"), "FAKTURA")
        MakePdf(Path.Combine(source, "doc.pdf"), "FAKTURA")
        File.WriteAllText(Path.Combine(source, "note.txt"), "FAKTURA")
        ' A config line holds, in order, the source folder, the default language name, the spaces
        ' choice, the swap list (empty here) and the deletion flag. The same order is saved and
        ' reloaded below.
        Dim form = OpenMainForm(messages, source & "#Německy#ANO##0")

        Assert.Empty(messages)
        Dim languages = {"Anglicky", "Německy", "Systémový", "Česky"}
        ' Both sides are in ordinal order, which is why "Česky" comes last: Č is outside ASCII and
        ' sorts after every plain letter.
        Assert.Equal(languages, form.cb_default_language.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal(languages, form.cb_selected_language.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal("Německy", form.cb_selected_language.SelectedItem)
        ' note.txt is not listed, while the PDF and the PNG are.
        Assert.Equal({"doc.pdf", "scan.png"}, form.lst_source_files.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        ' Opening the form alone should already render the PDF to a JPEG of the same base name
        ' under temp beside the program.
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "temp", "doc.jpg")))
    End Sub

    <Fact>
    Public Sub SaveSettingsWritesThemAndLoadBringsThemBack()
        Dim source = NewSource()
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##0")
        form.cb_default_language.SelectedItem = "Česky"
        form.cb_without_space.SelectedItem = "NE"
        form.txt_change_word.Text = "O0,l1"
        form.cb_delete_transfered_files.Checked = True
        form.dg_file_types.Rows.Add("FAKTURA", "Cislo:[ENTER]", "/inv", "FA_")
        ' A row with an empty identifier is entered on purpose. The expected file below leaves it
        ' out and keeps the other rows in their order.
        form.dg_file_types.Rows.Add("", "Nic:", "/nic", "N_")
        form.dg_file_types.Rows.Add("OBJEDNAVKA", "c.[/]1", "/ord", "OBJ_")
        form.tab_control.SelectedIndex = 1

        Assert.Equal({"Uložení proběhlo úspěšně"}, Click(form.btn_save_settings))
        ' The checked deletion box is written as "1", and the rows follow the settings line one
        ' per line.
        Dim saved = {source & "#Česky#NE#O0,l1#1", "FAKTURA#Cislo:[ENTER]#/inv#FA_", "OBJEDNAVKA#c.[/]1#/ord#OBJ_"}
        Assert.Equal(saved, File.ReadAllLines(Path.Combine(Application.StartupPath, "config.ini")))

        form.txt_source_folder.Text = ""
        form.cb_default_language.SelectedItem = "Anglicky"
        form.cb_without_space.SelectedItem = "ANO"
        form.txt_change_word.Text = ""
        form.cb_delete_transfered_files.Checked = False
        ' The fields are cleared first, so each value compared afterwards can only come back from
        ' the file. fn_load_setting is expected to return True.
        Assert.True(functions.fn_load_setting())
        ' The grid's new-row placeholder is skipped. The loaded rows must match the two saved ones
        ' exactly, so loading replaces the three earlier rows instead of adding to them.
        Dim rows = form.dg_file_types.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow)
        Dim loaded = form.txt_source_folder.Text & "#" & form.cb_default_language.SelectedItem & "#" & form.cb_without_space.SelectedItem & "#" & form.txt_change_word.Text & "#" & If(form.cb_delete_transfered_files.Checked, "1", "0")
        Assert.Equal(saved, {loaded}.Concat(rows.Select(Function(r) String.Join("#", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))))
    End Sub

    <Fact>
    Public Sub SavingTwiceWhileTheGridIsInEditKeepsEveryType()
        Dim source = NewSource()
        Dim config = {source & "#Anglicky#ANO##0", "FAKTURA#Cislo faktury:#/inv#INV_", "OBJEDNAVKA#Cislo objednavky:[ENTER]#/ord#OBJ_"}
        Dim form = OpenMainForm(messages, config)
        form.tab_control.SelectedIndex = 1
        form.Activate()
        form.dg_file_types.Focus()
        Settle()
        ' Focusing the grid on the second tab leaves its current cell in edit mode, the state this
        ' test depends on.
        Assert.True(form.dg_file_types.IsCurrentCellInEditMode)

        Click(form.btn_save_settings)
        Click(form.btn_save_settings)
        ' Moving focus away ends the edit. The first cell must still hold its value, and two saves
        ' must neither drop nor duplicate a row.
        form.txt_change_word.Focus()
        Settle()
        Assert.Equal("FAKTURA", form.dg_file_types.Rows(0).Cells(0).Value)
        Assert.Equal(config, File.ReadAllLines(Path.Combine(Application.StartupPath, "config.ini")))
    End Sub

    <Fact>
    Public Sub PreviewFollowsTheSelectionAndRefreshRelists()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "scan.png"), "FAKTURA")
        MakePdf(Path.Combine(source, "doc.v2.pdf"), "FAKTURA")
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##0")

        SelectFile(form, "doc.v2.pdf")
        ' For a name with two dots, only the last extension is replaced in the temp preview. The
        ' path uses a backslash, so the expectation holds only with Windows separators.
        Assert.Equal(Application.StartupPath & "\temp\doc.v2.jpg", form.pcx_preview.ImageLocation)
        SelectFile(form, "scan.png")
        ' An image is previewed straight from the source folder, not from temp.
        Assert.Equal(source & "\scan.png", form.pcx_preview.ImageLocation)

        MakeImage(Path.Combine(source, "late.jpg"), "FAKTURA")
        File.WriteAllText(Path.Combine(source, "README"), "FAKTURA")
        Click(form.btn_refresh_source)
        ' The refresh picks up late.jpg, added after opening, but not README, which has no
        ' extension.
        Assert.Equal({"doc.v2.pdf", "late.jpg", "scan.png"}, form.lst_source_files.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub ProcessAllCopiesEachIdentifiedFileAsPrefixAndValue()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "faktura1.png"), "FAKTURA", "Cislo faktury: 2024 001")
        MakePdf(Path.Combine(source, "faktura.2.pdf"), "FAKTURA", "Cislo faktury: 2024 002")
        MakeImage(Path.Combine(source, "objednavka.jpg"), "OBJEDNAVKA", "Objednavka c. 777")
        MakeImage(Path.Combine(source, "dopis.png"), "DOPIS", "Dobry den")
        Dim invoices = NewTarget("inv"), orders = NewTarget("ord")
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##0", "FAKTURA#Cislo faktury:#" & invoices & "#FA_", "OBJEDNAVKA#Objednavka c.#" & orders & "#OBJ_")

        ' dopis.png matches no identifier, so the not-identified message comes first and the
        ' completion message follows.
        Assert.Equal({"Některé dokumenty nebyly identifikovány", "Zpracování souborů bylo dokončeno"}, Click(form.btn_folder_scan))
        ' With "ANO" the space inside "2024 001" is removed. Each copy keeps its source's
        ' extension (.png, .pdf, .jpg).
        Assert.Equal({"FA_2024001.png", "FA_2024002.pdf"}, Names(invoices))
        Assert.Equal({"OBJ_777.jpg"}, Names(orders))
        ' With the deletion flag at 0, all four sources stay in place.
        Assert.Equal(4, Names(source).Length)
    End Sub

    <Fact>
    Public Sub ProcessSelectedCopiesItOrSaysItWasNotIdentified()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "objednavka.jpg"), "OBJEDNAVKA", "Objednavka c. 777")
        MakeImage(Path.Combine(source, "dopis.png"), "DOPIS", "Dobry den")
        Dim orders = NewTarget("ord")
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##0", "OBJEDNAVKA#Objednavka c.#" & orders & "#OBJ_")

        SelectFile(form, "objednavka.jpg")
        Assert.Equal({"Zpracování souborů bylo dokončeno"}, Click(form.btn_process_selected_file))
        Assert.Equal({"OBJ_777.jpg"}, Names(orders))

        ' Tesseract has no data for this language, so its OCR fails before it writes any text.
        form.cb_selected_language.Items.Add("slk")
        form.cb_selected_language.SelectedItem = "slk"
        SelectFile(form, "dopis.png")
        Assert.Equal({"Dokument nebyl identifikován", "Zpracování souborů bylo dokončeno"}, Click(form.btn_process_selected_file))
        Assert.Equal({"OBJ_777.jpg"}, Names(orders))

        form.cb_selected_language.SelectedItem = "Anglicky"
        SelectFile(form, "dopis.png")
        Assert.Equal({"Dokument nebyl identifikován", "Zpracování souborů bylo dokončeno"}, Click(form.btn_process_selected_file))
        Assert.Equal({"OBJ_777.jpg"}, Names(orders))
    End Sub

    <Fact>
    Public Sub OcrSelectedLeavesItsTextInTheChosenLanguage()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "dopis.png"), "Číslo účtu: 42")
        Dim form = OpenMainForm(messages, source & "#Česky#ANO##0")
        Dim text = Path.Combine(Application.StartupPath, "temp.txt")
        File.Delete(text)

        Click(form.btn_ocr_selected_file)
        Assert.Contains("Číslo účtu: 42", File.ReadAllText(text))

        form.cb_selected_language.Items.Add("slk")
        form.cb_selected_language.SelectedItem = "slk"
        Click(form.btn_ocr_selected_file)
        Assert.Equal("", File.ReadAllText(text))
    End Sub

End Class
