Imports OCR_Scanner

''' <summary>
''' The rules that the processing jobs rest on.
''' </summary>
Public Class RuleTests

    Private messages As List(Of String)

    ''' <summary>
    ''' Processes scan.png, made of the lines, through "Zpracovat Vybraný Soubor" with the settings
    ''' after the language and the grid rows, where "{target}" stands for a new target folder;
    ''' returns the names of the files copied there.
    ''' </summary>
    Private Function ProcessScan(settings As String, rows() As String, ParamArray lines() As String) As String()
        ' Each call starts from an empty scratch folder, so scan.png is the only file listed and
        ' the target starts empty. The settings string supplies the spaces choice, the swap list
        ' and the deletion flag.
        Dim source = NewSource(), target = NewTarget("target")
        MakeImage(Path.Combine(source, "scan.png"), lines)
        Dim form = OpenMainForm(messages, {source & "#Anglicky#" & settings}.Concat(rows.Select(Function(row) row.Replace("{target}", target))).ToArray())
        Click(form.btn_process_selected_file)
        Return Names(target)
    End Function

    <Theory>
    <InlineData("Cislo:", "FA_2024001.png", "FAKTURA", "Cislo: 2024 001")>
    <InlineData("Cislo:[ENTER]", "FA_2024555.png", "FAKTURA", "Cislo:", "2024 555")>
    <InlineData("Kod:[/]1", "FA_333.png", "FAKTURA", "Kod: 111", "Kod: 222", "Kod: 333")>
    Public Sub ValueIsTakenAfterTheSearchedText(searched As String, expected As String, ParamArray lines() As String)
        Assert.Equal({expected}, ProcessScan("ANO##0", {"FAKTURA#" & searched & "#{target}#FA_"}, lines))
    End Sub

    <Theory>
    <InlineData("ANO", "FA_A8B8Z.png")>
    <InlineData("NE", "FA_ A8 B8Z.png")>
    Public Sub ValueLosesSpacesOnAskTakesSwapsInOrderAndDropsForbiddenCharacters(spaces As String, expected As String)
        ' Traced on "AX BY/Z": XY turns X into Y, then Y8 turns both Ys into 8, giving "A8 B8/Z".
        ' The entry AZZ leaves A as it is, and the slash is dropped. With "NE" the spaces stay,
        ' including the one after the colon.
        Assert.Equal({expected}, ProcessScan(spaces & "#XY,Y8,AZZ#0", {"FAKTURA#Cislo:#{target}#FA_"}, "FAKTURA", "Cislo: AX BY/Z"))
    End Sub

    <Fact>
    Public Sub FirstRowWhoseIdentifierOccursWinsAndEmptyIdentifiersAreSkipped()
        ' The first row has an empty identifier and is skipped. FAKTURA wins over DOKLAD although
        ' DOKLAD comes earlier in the scan, so row order decides, not position in the text.
        Dim rows = {"#DOKLAD#{target}#E_", "FAKTURA#DOKLAD#{target}#A_", "DOKLAD#DOKLAD#{target}#B_"}
        Assert.Equal({"A_42.png"}, ProcessScan("ANO##0", rows, "DOKLAD 42", "FAKTURA"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesOnlyIdentifiedSources()
        Dim source = NewSource(), target = NewTarget("target")
        MakeImage(Path.Combine(source, "faktura.png"), "FAKTURA", "Cislo: 42")
        MakeImage(Path.Combine(source, "dopis.png"), "DOPIS")
        Dim form = OpenMainForm(messages, source & "#Anglicky#ANO##1", "FAKTURA#Cislo:#" & target & "#FA_")

        Click(form.btn_folder_scan)
        ' With the flag at 1, only the identified file leaves the source folder. The unidentified
        ' one stays.
        Assert.Equal({"dopis.png"}, Names(source))
        Assert.Equal({"FA_42.png"}, Names(target))
    End Sub

    <Fact>
    Public Sub LanguageCodesMapToNamesAndBackAndUnknownOnesPassThrough()
        Dim codes = {"ces", "eng", "osd", "deu", "xyz"}
        Dim names = {"Česky", "Anglicky", "Systémový", "Německy", "xyz"}
        ' The same function maps codes to names and names to codes. A value it does not know, such
        ' as "xyz", is returned unchanged in both directions.
        Assert.Equal(names, codes.Select(AddressOf functions.tesseract_language))
        Assert.Equal(codes, names.Select(AddressOf functions.tesseract_language))
    End Sub

End Class
