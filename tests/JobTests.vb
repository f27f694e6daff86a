''' <summary>
''' One test a job, through the main form as the program joins it.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Main runs the message loop and returns only when the form closes, so the form's state is
    ''' read from an Application.Idle handler that runs once the loop is waiting and the form is on
    ''' screen.
    ''' </summary>
    <Fact>
    Public Sub StartOpensTheSearchScreenWithItsDefaults()
        Dim sTitle As String = Nothing
        Dim bSearchScreen, bDetailsScreen, bFilterByDate As Boolean
        Dim dtFrom, dtThru As DateTime
        Dim aTicked As New List(Of Boolean)
        Dim oIdle As EventHandler =
            Sub(sender, e)
                ' Idle can fire again before the close takes effect, and before the form is open;
                ' a non-Nothing title marks the values as already taken, so each is recorded once.
                If sTitle IsNot Nothing OrElse Application.OpenForms.Count = 0 Then Return
                Dim oForm As Form = Application.OpenForms(0)
                sTitle = oForm.Text
                bSearchScreen = Find(Of Panel)(oForm, "pnlScreen01").Visible
                bDetailsScreen = Find(Of Panel)(oForm, "pnlScreen02").Visible
                bFilterByDate = Find(Of CheckBox)(oForm, "chkFilterByDateRange").Checked
                dtFrom = Find(Of DateTimePicker)(oForm, "dtpDateFrom").Value
                dtThru = Find(Of DateTimePicker)(oForm, "dtpDateThru").Value
                For Each sName As String In ColumnBoxes
                    aTicked.Add(Find(Of CheckBox)(oForm, sName).Checked)
                Next
                ' Closing the form ends Main, which lets the asserts below run.
                oForm.Close()
            End Sub
        AddHandler Application.Idle, oIdle
        Try
            frmMainForm.Main()
        Finally
            ' Application.Idle is a shared event, so leaving the handler attached would keep it
            ' running during later tests in the same process.
            RemoveHandler Application.Idle, oIdle
        End Try

        Assert.Equal("TagFinderInHand", sTitle)
        Assert.True(bSearchScreen)
        Assert.False(bDetailsScreen)
        Assert.False(bFilterByDate)
        ' Only the date part of the "thru" value is compared, since it may carry the time of day;
        ' the "from" value is expected at midnight on 1 January of this year.
        Assert.Equal(New DateTime(DateTime.Now.Year, 1, 1), dtFrom)
        Assert.Equal(DateTime.Today, dtThru.Date)
        Assert.Equal({True, True, True, True, True, True}, aTicked.ToArray())
    End Sub

    <Fact>
    Public Sub PictureButtonsClearAndTickAllColumnBoxes()
        Using oForm As frmMainForm = OpenForm()
            ' Click raises the control's Click event through its protected OnClick, since a
            ' PictureBox has no method that does that itself.
            Click(Find(Of PictureBox)(oForm, "picClearAllIncludeColumns"))
            For Each sName As String In ColumnBoxes
                Assert.False(Find(Of CheckBox)(oForm, sName).Checked, sName)
            Next
            Click(Find(Of PictureBox)(oForm, "picSelectAllIncludeColumns"))
            For Each sName As String In ColumnBoxes
                Assert.True(Find(Of CheckBox)(oForm, sName).Checked, sName)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SearchByStringListsTurtlesWithCountsWithinTheDateRange()
        Using oForm As frmMainForm = OpenForm()
            ' With only species ticked, "c?" matches Cc (T100, both rows) and Cm (T200) but not Dc
            ' (T300); the range 2015-06-03 to 2016-07-02 keeps both T100 rows and the T200 row
            ' that fall exactly on its ends.
            Click(Find(Of PictureBox)(oForm, "picClearAllIncludeColumns"))
            Find(Of CheckBox)(oForm, "chkIncludeSpecies").Checked = True
            Find(Of CheckBox)(oForm, "chkFilterByDateRange").Checked = True
            Find(Of DateTimePicker)(oForm, "dtpDateFrom").Value = New DateTime(2015, 6, 3)
            Find(Of DateTimePicker)(oForm, "dtpDateThru").Value = New DateTime(2016, 7, 2)
            Search(oForm, "c?")

            Assert.Equal({"T100 (2 records)", "T200 (1 record)"}, ResultTexts(oForm))
            ' The label counts turtle numbers, not records: two links here, for three records.
            Assert.Equal("Matching turtle numbers (2)", Find(Of Label)(oForm, "lblMatchingTurtleNumberCount").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SearchWarnsWhenNoColumnIsTickedOrTheDatabaseFails()
        Using oForm As frmMainForm = OpenForm()
            ' This search leaves one result on screen, so the next steps can show what each kind
            ' of failure does to an existing list.
            Search(oForm, "T100")
            Assert.Equal(1, ResultLinks(oForm).Count)

            Click(Find(Of PictureBox)(oForm, "picClearAllIncludeColumns"))
            Assert.Equal({"TagFinder", "Select one or more columns to include in the search."}, SearchAndReadMessage(oForm, "T200"))
            ' With no column ticked the warning comes before any search, so the previous results
            ' stay listed.
            Assert.Equal({"T100 (2 records)"}, ResultTexts(oForm))

            Click(Find(Of PictureBox)(oForm, "picSelectAllIncludeColumns"))
            File.Move(DatabaseFile, DatabaseFile & ".away")
            Try
                Dim aMessage() As String = SearchAndReadMessage(oForm, "T200")
                Assert.Equal("TagFinder", aMessage(0))
                Assert.StartsWith("The search failed: ", aMessage(1))
            Finally
                ' File.Move won't overwrite an existing file, so whatever the failed search left
                ' at the path is deleted before the real database goes back.
                File.Delete(DatabaseFile)
                File.Move(DatabaseFile & ".away", DatabaseFile)
            End Try
            ' A search that fails at the database leaves the list empty, unlike the no-column case
            ' above.
            Assert.Empty(ResultLinks(oForm))
        End Using
    End Sub

    <Fact>
    Public Sub ResultClickShowsTheTurtlesRecordsNewestFirstWithMatchesHighlighted()
        Using oForm As frmMainForm = OpenForm()
            ' "la1" matches LFF value LA1, case ignored; both rows with that value belong to T100,
            ' so there is a single link.
            Search(oForm, "la1")
            Click(ResultLinks(oForm)(0))

            Assert.Equal("Details - Turtle #T100 (2 records)", Find(Of Label)(oForm, "lblDetailsForTurtleNumber").Text)
            Assert.True(Find(Of Panel)(oForm, "pnlScreen02").Visible)
            Assert.False(Find(Of Panel)(oForm, "pnlScreen01").Visible)
            Dim sPage As String = DetailsPage(oForm)
            ' Newest first: the 2016-07-01 record comes before the 2015-06-03 one.
            Assert.True(sPage.IndexOf("Date: 2016-07-01<BR>") < sPage.IndexOf("Date: 2015-06-03<BR>"))
            ' The search text was lowercase, yet the stored LA1 is highlighted; RFF RA2, which
            ' didn't match, stays plain, and that value places this block in the 2016-07-01
            ' record.
            Assert.Contains("LFF: <FONT COLOR=""red""><B>LA1</B></FONT><BR>RFF: RA2<BR>", sPage)
        End Using
    End Sub

    <Fact>
    Public Sub ReturnGoesBackToTheSameSearchResults()
        Using oForm As frmMainForm = OpenForm()
            ' "T?00" matches all three turtle numbers, so clicking the second link opens T200.
            Search(oForm, "T?00")
            Dim aResults() As String = ResultTexts(oForm)
            Click(ResultLinks(oForm)(1))
            Click(Find(Of LinkLabel)(oForm, "lnkReturnToSearchResults"))

            Assert.True(Find(Of Panel)(oForm, "pnlScreen01").Visible)
            Assert.False(Find(Of Panel)(oForm, "pnlScreen02").Visible)
            Assert.Equal({"T100 (2 records)", "T200 (1 record)", "T300 (1 record)"}, aResults)
            ' After going back, the list has the same three links in the same order as before the
            ' details were opened.
            Assert.Equal(aResults, ResultTexts(oForm))
        End Using
    End Sub

    ''' <summary>
    ''' The details page as the click handler builds it from the loaded records; Mono's WebBrowser
    ''' drops what it is given.
    ''' </summary>
    Private Function DetailsPage(ByVal oForm As frmMainForm) As String
        ' Reads the private record list that the result click filled, then calls the private item
        ' builder for each record in list order and joins the results, giving the same page the
        ' click produced.
        Dim oRecords As TagRecordList = CType(GetType(frmMainForm).GetField("moTagRecordList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oForm), TagRecordList)
        Dim sPage As String = String.Empty
        For i As Integer = 0 To oRecords.Count - 1
            sPage &= CStr(CallPrivate(oForm, "AddExistingTagRecordItem", oRecords(i)))
        Next
        Return sPage
    End Function

End Class
