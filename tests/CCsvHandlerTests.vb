''' <summary>
''' Checks CCsvHandler against small files written to a temp folder, calling it in the order
''' Form2.ReadCsvFile does: GetFileInfo to size and validate, then openStreamFile, an
''' IsEof/ReadStreamData loop, and CloseStreamFile.
''' </summary>
Public Class CCsvHandlerTests
    <Fact>
    Public Sub GetFileInfoReportsAMissingNameOrFile()
        Dim itemCount, recCount As Integer
        ' A handler built with no name and one built on an absent path give different messages,
        ' and the missing file leaves both counts at zero.
        Assert.Equal("ファイルが指定されていません。", New CCsvHandler().GetFileInfo(itemCount, recCount))
        Dim missing = Path.Combine(Path.GetTempPath(), "CsvView01Tests", "missing.csv")
        Assert.Equal("ファイル [" & missing & "] は見つかりません。", New CCsvHandler(missing).GetFileInfo(itemCount, recCount))
        Assert.Equal(0, itemCount)
        Assert.Equal(0, recCount)
    End Sub

    <Fact>
    Public Sub RecordsSplitOnCommasOutsideQuotes()
        ' Four physical lines hold three records: the quoted newline joins "multi" and "line" with
        ' the break removed. The doubled quote comes back as two quote characters, the empty
        ' middle field stays as an empty string, and the trailing comma adds no field, so the last
        ' record is "multiline","end" and the widest record gives itemCount 3.
        Dim path = WriteCsv("rules.csv", "a,""b,c"",d" & vbLf & """x""""y"",,z" & vbLf & """multi" & vbLf & "line"",end," & vbLf)
        Dim csv As New CCsvHandler(path)
        Dim itemCount, recCount As Integer
        Assert.Equal("", csv.GetFileInfo(itemCount, recCount))
        Assert.Equal(3, itemCount)
        Assert.Equal(3, recCount)
        Dim records As New List(Of String())
        Assert.True(csv.openStreamFile())
        Do Until csv.IsEof()
            records.Add(csv.ReadStreamData().Cast(Of String)().ToArray())
        Loop
        csv.CloseStreamFile()
        Assert.Equal({New String() {"a", "b,c", "d"}, New String() {"x""""y", "", "z"}, New String() {"multiline", "end"}}, records)
    End Sub
End Class
