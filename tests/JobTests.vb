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

End Class
