''' <summary>
''' Checks Module General's helpers through their observable results, each Fact standing alone on
''' literal input or on files it makes under the temp folder. The text filters are pinned by small
''' traced cases: with AllowNegatives, JustNumbers keeps a minus only ahead of any other kept
''' character, so "1-2" gives "12", and it turns a leading period into "0.5"; JustNumbersFast rounds
''' "12.6" to "13". Fields casts SplitDelimitedLine's MySection items to their Text so splits
''' compare as string arrays, covering empty, quoted and unclosed fields. The file tests remove what
''' they create, through the function under test or a Finally.
''' </summary>
Public Class GeneralTests

    <Fact>
    Public Sub AddItemToArrayAppendsAfterTheLastItem()
        Dim items() As Object = Nothing
        AddItemToArray(items, New Integer() {1})
        AddItemToArray(items, "b")
        Assert.Equal(2, items.Length)
        Assert.Equal("b", items(1))
    End Sub

    <Fact>
    Public Sub JustNumbersKeepsDigitsAndTheAllowedSigns()
        Assert.Equal("1234", JustNumbers("a1-2.3(4)"))
        Assert.Equal("12.34", JustNumbers("a1-2.3(4)", AllowPeriods:=True))
        Assert.Equal("1-23(4)", JustNumbers("a1-23(4)", AllowMathOperators:=True))
        Assert.Equal("", JustNumbers(DBNull.Value))
    End Sub

    <Fact>
    Public Sub JustNumbersKeepsAMinusOnlyBeforeAnythingElseIsKept()
        Assert.Equal("-12", JustNumbers("x-12", AllowNegatives:=True))
        Assert.Equal("12", JustNumbers("1-2", AllowNegatives:=True))
        Assert.Equal("-1-2", JustNumbers("-1-2", AllowNegatives:=True, AllowMathOperators:=True))
    End Sub

    <Fact>
    Public Sub JustNumbersGivesALeadingPeriodAZero()
        Assert.Equal("0.5", JustNumbers("abc.5", AllowPeriods:=True))
    End Sub

    <Fact>
    Public Sub JustNumbersFastGivesAWholeNumberOrZero()
        Assert.Equal("13", JustNumbersFast("12.6"))
        Assert.Equal("0", JustNumbersFast("twelve"))
    End Sub

    <Fact>
    Public Sub JustLettersKeepsLetters()
        Assert.Equal("abC", JustLetters("a1 b-C!"))
    End Sub

    Private Shared Function Fields(ByVal line As String, ByVal delimiter As String) As String()
        Return SplitDelimitedLine(line, delimiter, """").Cast(Of MySection)().Select(Function(f) f.Text).ToArray()
    End Function

    <Fact>
    Public Sub SplitDelimitedLineSplitsAtEachDelimiter()
        Assert.Equal({"aaa", "bbb", "", "ddd"}, Fields("aaa" & vbTab & "bbb" & vbTab & vbTab & "ddd", vbTab))
    End Sub

    <Fact>
    Public Sub SplitDelimitedLineKeepsADelimiterInsideQualifiers()
        Assert.Equal({"aaa", "ab, c", "ddd"}, Fields("aaa,""ab, c"",ddd", ","))
    End Sub

    <Fact>
    Public Sub SplitDelimitedLineLeavesOutTheFieldOfAnOpenQualifier()
        Assert.Equal({"aaa"}, Fields("aaa,""bb", ","))
    End Sub

    <Fact>
    Public Sub StringToByteArrayGivesTheDefaultEncodingsBytes()
        Assert.Equal(Text.Encoding.Default.GetBytes("Aé"), StringToByteArray("Aé"))
    End Sub

    <Fact>
    Public Sub DeleteFilesFromFolderDeletesTheFolderWithAllItHolds()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "inner"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "inner", "a.txt"), "a")
        IO.File.WriteAllText(IO.Path.Combine(folder, "b.txt"), "b")

        DeleteFilesFromFolder(folder)

        Assert.False(IO.Directory.Exists(folder))
        DeleteFilesFromFolder(folder, Silent:=True)
    End Sub

    <Fact>
    Public Sub GetLongFilenameGivesTheNameOfAnExistingFileAlone()
        Dim file As String = IO.Path.GetTempFileName()
        Try
            Assert.Equal(file, GetLongFilename(file))
            Assert.Equal("", GetLongFilename(file & ".missing"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
