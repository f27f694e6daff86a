''' <summary>
''' The rules that the search and details jobs rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Calls the loader directly on the test database and returns "number/count" per turtle;
    ''' omitted dates stay DateTime.MinValue, which sets no limit on that end.
    ''' </summary>
    Private Shared Function Found(ByVal oIncludeColumn As IncludeColumn, ByVal sSearchString As String, Optional ByVal dtFrom As DateTime = Nothing, Optional ByVal dtThru As DateTime = Nothing) As String()
        Dim oList As New TurtleNumberCountList()
        oList.LoadTurtleNumberCountsFromSqliteFile(DatabaseFile, oIncludeColumn, sSearchString, dtFrom, dtThru)
        Return oList.List.ConvertAll(Function(o) o.TurtleNumber & "/" & o.TurtleNumberCount).ToArray()
    End Function

    <Fact>
    Public Sub SearchSqlMatchesGlobsIgnoringCaseOnTheTickedColumnsOnly()
        ' "t?00" matches T100, T200 and T300 with case ignored; T100 appears once with its count
        ' of 2, though it has two rows.
        Assert.Equal({"T100/2", "T200/1", "T300/1"}, Found(New IncludeColumn() With {.TurtleNumber = True}, "t?00"))
        Assert.Equal({"T100/2"}, Found(New IncludeColumn() With {.TurtleNumber = True}, "T1*"))
        ' Without wildcards a plain column must match whole, while the remarks match anywhere.
        Assert.Empty(Found(New IncludeColumn() With {.LFF = True}, "la"))
        Assert.Equal({"T100/2"}, Found(New IncludeColumn() With {.LFF = True}, "la1"))
        ' FLIPPER is found inside "Nicked flipper" (T100) and "flipper tag" (T300), case ignored.
        Assert.Equal({"T100/2", "T300/1"}, Found(New IncludeColumn() With {.AdditionalRemarks = True}, "FLIPPER"))
        ' Ticked columns are joined with OR: "p2" matches T200's PIT value P2, although its RFF
        ' value RB1 doesn't match.
        Assert.Equal({"T200/1"}, Found(New IncludeColumn() With {.RFF = True, .PIT = True}, "p2"))
        ' With no column ticked nothing matches, not even "*".
        Assert.Empty(Found(New IncludeColumn(), "*"))
    End Sub

    <Fact>
    Public Sub SearchSqlKeepsBothEndsOfTheDateRange()
        Dim oAll As New IncludeColumn() With {.TurtleNumber = True}
        ' Records dated exactly 2016-07-01 (T100) and 2016-07-02 (T200) are both kept; T100 still
        ' shows 2, because the count comes from the stored TurtleNumberCount, not from the rows
        ' inside the range.
        Assert.Equal({"T100/2", "T200/1"}, Found(oAll, "", New DateTime(2016, 7, 1), New DateTime(2016, 7, 2)))
        ' A MinValue "thru" date leaves the top open, so T300's 2017 record is kept as well.
        Assert.Equal({"T100/2", "T200/1", "T300/1"}, Found(oAll, "", New DateTime(2015, 6, 3), DateTime.MinValue))
    End Sub

    <Fact>
    Public Sub TagRecordsLoadNewestFirstForTheTrimmedNumber()
        Dim oList As New TagRecordList()
        ' Surrounding spaces are trimmed from the number before the lookup.
        oList.LoadTagRecordsFromSqliteFile(DatabaseFile, " T100 ")
        Assert.Equal(2, oList.Count)
        Assert.Equal("2016-07-01", oList(0).EncounterDate)
        ' The newest record's NULL zone comes back as an empty string; the older record's numeric
        ' zone 3 comes back as the text "3".
        Assert.Equal(String.Empty, oList(0).ZoneNumber)
        Assert.Equal("3", oList(1).ZoneNumber)
        Assert.Equal("P1", oList(1).PitTag)
    End Sub

    <Fact>
    Public Sub WildcardToRegexEscapesAllButWildcards()
        ' "*" becomes ".*", "?" becomes ".", and the pattern is anchored at both ends, so it has
        ' to match the whole value.
        Assert.Equal("^A.*1.$", AppCommon.WildcardToRegex("A*1?"))
        Assert.Equal("^a\.b\+$", AppCommon.WildcardToRegex("a.b+"))
        ' A backslash before a wildcard makes it literal, and a trailing lone backslash is
        ' dropped.
        Assert.Equal("^\*x\?$", AppCommon.WildcardToRegex("\*x\?"))
        Assert.Equal("^ab$", AppCommon.WildcardToRegex("ab\"))
    End Sub

    <Fact>
    Public Sub FormatDetailValueHighlightsWholeMatchingValues()
        Using oForm As New frmMainForm()
            ' Wraps the private FormatDetailValue; its third argument marks a free-text field that
            ' may match anywhere in the value.
            Dim Format = Function(sValue As String, sSearch As String, bFreeText As Boolean) CStr(CallPrivate(oForm, "FormatDetailValue", sValue, sSearch, bFreeText))
            Assert.Equal("<FONT COLOR=""red""><B>Cc</B></FONT><BR>", Format("Cc", "c?", False))
            ' "cc" must match the whole value, so Cm stays plain.
            Assert.Equal("Cm<BR>", Format("Cm", "cc", False))
            Assert.Equal("<FONT COLOR=""red""><B>Nicked flipper</B></FONT><BR>", Format("Nicked flipper", "FLIPPER", True))
            ' The same text that is highlighted as free text stays plain when the value has to
            ' match whole.
            Assert.Equal("Nicked flipper<BR>", Format("Nicked flipper", "flipper", False))
            ' "*" leaves the value plain, so a search that matches every value marks none of them.
            Assert.Equal("Cc<BR>", Format("Cc", "*", False))
            Assert.Equal("<BR>", Format(String.Empty, "cc", False))
        End Using
    End Sub

End Class
