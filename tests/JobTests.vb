Imports OCR_Scanner

''' <summary>
''' One test a job, numbered as in the notes on the program's jobs.
''' </summary>
Public Class JobTests

    Private messages As List(Of String)

    <Fact>
    Public Sub StartWithoutConfigOpensSettingsWithMessage()
        NewSource()
        Dim form = OpenMainForm(messages)

        Assert.Equal({"Konfigurační soubor neexistuje, Proveďte konfiguraci"}, messages)
        Assert.Equal(1, form.tab_control.SelectedIndex)
    End Sub

    <Fact>
    Public Sub StartListsLanguagesAndSupportedFilesByName()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "scan.png"), "FAKTURA")
        MakePdf(Path.Combine(source, "doc.pdf"), "FAKTURA")
        File.WriteAllText(Path.Combine(source, "note.txt"), "FAKTURA")
        Dim form = OpenMainForm(messages, source & "#Německy#ANO##0")

        Assert.Empty(messages)
        Dim languages = {"Anglicky", "Německy", "Systémový", "Česky"}
        Assert.Equal(languages, form.cb_default_language.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal(languages, form.cb_selected_language.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.Equal("Německy", form.cb_selected_language.SelectedItem)
        Assert.Equal({"doc.pdf", "scan.png"}, form.lst_source_files.Items.Cast(Of String).OrderBy(Function(n) n, StringComparer.Ordinal))
        Assert.True(File.Exists(Path.Combine(Application.StartupPath, "temp", "doc.jpg")))
    End Sub

    <Fact>
    Public Sub ProcessAllCopiesEachIdentifiedFileAsPrefixAndValue()
        Dim source = NewSource()
        MakeImage(Path.Combine(source, "faktura1.png"), "FAKTURA", "Cislo faktury: 2024 001")
        MakePdf(Path.Combine(source, "faktura2.pdf"), "FAKTURA", "Cislo faktury: 2024 002")
        MakeImage(Path.Combine(source, "objednavka.jpg"), "OBJEDNAVKA", "Objednavka c. 777")
        MakeImage(Path.Combine(source, "dopis.png"), "DOPIS", "Dobry den")
        Dim invoices = NewTarget("inv"), orders = NewTarget("ord")
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##0", "FAKTURA#Cislo faktury:#" & invoices & "#FA_", "OBJEDNAVKA#Objednavka c.#" & orders & "#OBJ_")

        Assert.Equal({"Některé dokumenty nebyly identifikovány", "Zpracování souborů bylo dokončeno"}, Click(form.btn_folder_scan))
        Assert.Equal({"FA_2024001.png", "FA_2024002.pdf"}, Names(invoices))
        Assert.Equal({"OBJ_777.jpg"}, Names(orders))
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
    End Sub

End Class
