' Searches a SQLite tag database kept beside the executable for turtle records and shows the
' results on two panels that take turns in front under the header. A search copies the chosen
' columns and the search text into form fields. It then asks a TurtleNumberCountList for the
' matching turtle numbers with their record counts and builds one LinkLabel per number in the
' result panel. Clicking a link loads that turtle's records through a TagRecordList, renders them
' as HTML in the browser control on the details panel, and highlights the included fields that
' match the remembered text. Load must run before any search, since it creates the lists and
' builds the database path.
Imports PrivoDex.Dalvovio.TagFinderInHand.AppCommon
Imports System.Text.RegularExpressions
''' <summary>
''' This is the main form for the TagFinderInHand application.
''' </summary>
Public Class frmMainForm

#Region "Declarations"

  ''' <summary>
  ''' Only a bare file name; Load joins it to the executable's folder to form
  ''' msTagAllDataSqliteFileName, which both loaders are given.
  ''' </summary>
  Private Const TAG_ALL_DATA_SQLITE_FILE As String = "TagAll.db3"
  Private msAppDir As String = String.Empty
  Private msTagAllDataSqliteFileName As String = String.Empty
  Private moTagRecordList As TagRecordList
  Private moTurtleNumberCountList As TurtleNumberCountList
  ''' <summary>
  ''' Created once with the form and overwritten field by field at each search, so the details view
  ''' sees the columns of the latest search and not the live checkboxes.
  ''' </summary>
  Private moIncludeColumn As IncludeColumn = New IncludeColumn()
  ''' <summary>
  ''' Holds the result links in display order. The form owns them: ClearTurtleNumberCountList
  ''' disposes each one before a new search builds the next set.
  ''' </summary>
  Private moMatchingTurtleNumberCountLinkLabelList As List(Of LinkLabel)
  Private msSearchString As String = String.Empty

#End Region '--------------------------------------------------------------------------------------

#Region "Main"

  ''' <summary>
  ''' The application starts with this sub.  It opens the app's first stand-alone window.
  ''' </summary>
  ''' <remarks></remarks>
  Public Shared Sub Main()

    ' The Application.Run statement opens the first stand-alone "window": the main form.
    Application.Run(My.Forms.frmMainForm)

  End Sub 'Main'

#End Region '--------------------------------------------------------------------------------------

#Region "Form Load"

  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    ' These lists are created here rather than at declaration, so every handler below relies on
    ' Load having run.
    Me.moTagRecordList = New TagRecordList()
    Me.moTurtleNumberCountList = New TurtleNumberCountList()
    Me.moMatchingTurtleNumberCountLinkLabelList = New List(Of LinkLabel)()

    ' The database file is expected beside the executable. The trailing directory separator is
    ' added so the file name can be appended directly.
    Me.msAppDir = System.IO.Path.GetDirectoryName( _
      System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName) _
        & System.IO.Path.DirectorySeparatorChar
    Me.msTagAllDataSqliteFileName = Me.msAppDir & TAG_ALL_DATA_SQLITE_FILE

    ' The date range defaults to the first day of the current year through the present moment; it
    ' applies only when chkFilterByDateRange is checked.
    Me.dtpDateFrom.Value = New DateTime(DateTime.Now.Year, 1, 1)
    Me.dtpDateThru.Value = DateTime.Now

    Me.ControlBox = True
    Me.MinimizeBox = False 'Closes the Minimize box so that users don't minimize the app (no way to re-start, w/o rebooting).

  End Sub 'MainForm_Load'

#End Region '--------------------------------------------------------------------------------------

#Region "Set Columns to Include"

  ''' <summary>
  ''' The two picture boxes act as "select all" and "clear all" buttons for the column checkboxes.
  ''' </summary>
  Private Sub picSelectAllIncludeColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picSelectAllIncludeColumns.Click

    Call SetColumnsToInclude(True)

  End Sub 'picSelectAllIncludeColumns_Click'

  Private Sub picClearAllIncludeColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picClearAllIncludeColumns.Click

    Call Me.SetColumnsToInclude(False)

  End Sub 'picClearAllIncludeColumns_Click'

  ''' <summary>
  ''' Set the checked status for the "column include" checkboxes.
  ''' </summary>
  ''' <param name="bIsSelected">
  '''   True = Check all.
  '''   False = Uncheck all.
  ''' </param>
  ''' <remarks></remarks>
  Private Sub SetColumnsToInclude(ByVal bIsSelected As Boolean)

    ' Only the checkboxes change here; moIncludeColumn takes their values at the next search.
    Me.chkIncludeTurtleNumber.Checked = bIsSelected
    Me.chkIncludeAdditionalRemarks.Checked = bIsSelected
    Me.chkIncludeLFF.Checked = bIsSelected
    Me.chkIncludeRFF.Checked = bIsSelected
    Me.chkIncludePIT.Checked = bIsSelected
    Me.chkIncludeSpecies.Checked = bIsSelected

  End Sub 'SetColumnsToInclude'

#End Region '--------------------------------------------------------------------------------------

#Region "Search By String"

  Private Sub lnkSearchByString_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkSearchByString.Click

    Call Me.SearchByString()

  End Sub 'lnkSearchByString_Click'

  Private Sub SearchByString()

    Dim sSearchString As String = String.Empty
    Dim nLoop As Integer
    Dim sDisplayText As String = String.Empty
    Dim sTurtleNumber As String = String.Empty
    Dim dtDateFrom As DateTime = DateTime.MinValue
    Dim dtDateThru As DateTime = DateTime.MinValue
    Dim oLinkLabel As LinkLabel
    Dim oLinkLabelEnumerator As List(Of LinkLabel).Enumerator

    Try

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      Application.DoEvents()
      ' With no column chosen there is nothing to match against, so the search stops before any
      ' state is cleared. The Finally block still restores the cursor.
      If Not Me.chkIncludeTurtleNumber.Checked _
      AndAlso Not Me.chkIncludeAdditionalRemarks.Checked _
      AndAlso Not Me.chkIncludeLFF.Checked _
      AndAlso Not Me.chkIncludeRFF.Checked _
      AndAlso Not Me.chkIncludePIT.Checked _
      AndAlso Not Me.chkIncludeSpecies.Checked Then
        MessageBox.Show("Select one or more columns to include in the search.", "TagFinder", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Exit Sub
      End If

      ' The checkbox states are copied into moIncludeColumn, and the search text into
      ' msSearchString, because the details view reads them later. Highlighting follows the last
      ' search, even if the boxes or the text change before a turtle is opened.
      Me.moIncludeColumn.TurtleNumber = Me.chkIncludeTurtleNumber.Checked
      Me.moIncludeColumn.AdditionalRemarks = Me.chkIncludeAdditionalRemarks.Checked
      Me.moIncludeColumn.LFF = Me.chkIncludeLFF.Checked
      Me.moIncludeColumn.RFF = Me.chkIncludeRFF.Checked
      Me.moIncludeColumn.PIT = Me.chkIncludePIT.Checked
      Me.moIncludeColumn.Species = Me.chkIncludeSpecies.Checked
      ' Old result links and old details are cleared before loading, so a failed load leaves an
      ' empty list rather than stale results.
      Call Me.ClearTurtleNumberCountList()
      Call Me.ClearTagRecordList()

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      Application.DoEvents()
      sSearchString = Me.txtSearchString.Text.Trim()
      Me.msSearchString = sSearchString

      ' When the filter is off, both bounds keep DateTime.MinValue and are passed to the loader
      ' that way.
      If Me.chkFilterByDateRange.Checked Then
        dtDateFrom = Me.dtpDateFrom.Value
        dtDateThru = Me.dtpDateThru.Value
      End If

      Call Me.moTurtleNumberCountList.LoadTurtleNumberCountsFromSqliteFile(Me.msTagAllDataSqliteFileName, Me.moIncludeColumn, sSearchString, dtDateFrom, dtDateThru)

      For nLoop = 0 To Me.moTurtleNumberCountList.Count - 1

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()

        sDisplayText = Me.moTurtleNumberCountList.Item(nLoop).TurtleNumber
        ' The count picks the wording: 1 gives "ABC1 (1 record)", and 3 gives "ABC1 (3 records)".
        ' The bare turtle number goes separately into the link's Tag, because this text is for
        ' display only.
        If Me.moTurtleNumberCountList.Item(nLoop).TurtleNumberCount = 1 Then
          sDisplayText = sDisplayText & " (1 record)"
        Else
          sDisplayText = sDisplayText & " (" & Me.moTurtleNumberCountList.Item(nLoop).TurtleNumberCount & " records)"
        End If

        sTurtleNumber = Me.moTurtleNumberCountList.Item(nLoop).TurtleNumber

        Call AddExistingTurtleNumberCountItem(sDisplayText, sTurtleNumber)

      Next nLoop

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      Application.DoEvents()

      ' The links are built first and then added to the panel in one pass, after all positions
      ' have been set.
      oLinkLabelEnumerator = Me.moMatchingTurtleNumberCountLinkLabelList.GetEnumerator()
      While oLinkLabelEnumerator.MoveNext()
        oLinkLabel = oLinkLabelEnumerator.Current
        Me.pnlSearchResultList.Controls.Add(oLinkLabel)
      End While 'oLinkLabelEnumerator.MoveNext()

      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
      Application.DoEvents()
      ' The heading shows the number of links created, which is one per row of
      ' moTurtleNumberCountList.
      Me.lblMatchingTurtleNumberCount.Text = String.Format("Matching turtle numbers ({0})", Me.moMatchingTurtleNumberCountLinkLabelList.Count)

    Catch oException As System.Exception
      'Keep running the application, but say that the search failed rather than show an empty or
      'partial list as its result.
      MessageBox.Show("The search failed: " & oException.Message, "TagFinder", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    Finally
      ' The Finally block puts the cursor back whether the search ends normally, exits early or
      ' throws; the Catch reports every exception.
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      Application.DoEvents()

    End Try

  End Sub 'SearchByString'

  Private Sub AddExistingTurtleNumberCountItem(ByVal sDisplayText As String _
    , ByVal sRecordKey As String)

    ' Taken before the new label is added, this count is also the index of the previous label,
    ' which the placement below needs.
    Dim nTurtleNumberCount As Integer = Me.moMatchingTurtleNumberCountLinkLabelList.Count

    Dim oLinkLabel As LinkLabel = New LinkLabel()

    If String.IsNullOrEmpty(sDisplayText) Then
      sDisplayText = "<no turtle #>"
    End If 'String.IsNullOrEmpty(sDisplayText)

    ' Each link is 16 pixels high, so the links stack at Top 3, 19, 35 and so on. Each one sits
    ' directly under the one before, inside the scrolling result panel.
    oLinkLabel.Size = New System.Drawing.Size(160, 16)
    oLinkLabel.Text = sDisplayText
    ' The Tag carries the record key that the click handler passes to
    ' LoadTagRecordsFromSqliteFile.
    oLinkLabel.Tag = sRecordKey
    oLinkLabel.TabStop = False

    ' The handler is attached in code because the links are created at run time. Every link shares
    ' lnkMatchingTurtleNumberCountLinkLabel_Click and tells itself apart through sender.
    AddHandler oLinkLabel.Click, AddressOf lnkMatchingTurtleNumberCountLinkLabel_Click

    If nTurtleNumberCount = 0 Then
      oLinkLabel.Top = 3
    Else
      oLinkLabel.Top = Me.moMatchingTurtleNumberCountLinkLabelList(nTurtleNumberCount - 1).Top + Me.moMatchingTurtleNumberCountLinkLabelList(nTurtleNumberCount - 1).Height
    End If 'nTurtleNumberCount = 0

    Me.moMatchingTurtleNumberCountLinkLabelList.Add(oLinkLabel)

  End Sub 'AddExistingTurtleNumberCountItem'

  ''' <summary>
  ''' Returns to the search screen and removes and disposes the old result links. pnlScreen01 is
  ''' placed just under the header, at y = header height (13 in the designer), and screen 02 is
  ''' hidden behind it.
  ''' </summary>
  Private Sub ClearTurtleNumberCountList()

    Me.pnlScreen01.Location = New Point(0, Me.lblHeader01.Height)
    Me.pnlScreen01.Show()
    Me.pnlScreen01.BringToFront()
    Application.DoEvents()
    Application.DoEvents()
    Me.pnlScreen02.SendToBack()
    Me.pnlScreen02.Hide()
    Application.DoEvents()
    Application.DoEvents()
    Me.lblMatchingTurtleNumberCount.Text = "Matching turtle numbers (0)"
    ' Removing the links from the panel first means no disposed control is still parented when the
    ' list is emptied.
    Me.pnlSearchResultList.Controls.Clear()
    For Each oLinkLabel As LinkLabel In Me.moMatchingTurtleNumberCountLinkLabelList
      oLinkLabel.Dispose()
    Next oLinkLabel
    Me.moMatchingTurtleNumberCountLinkLabelList.Clear()
    Me.moMatchingTurtleNumberCountLinkLabelList = New List(Of LinkLabel)()
    Application.DoEvents()
    Application.DoEvents()

  End Sub 'ClearTurtleNumberCountList'

  ''' <summary>
  ''' Returns one record as an HTML fragment, with each field on its own line and a dashed rule at
  ''' the end. Only the fields chosen at search time go through FormatDetailValue for highlighting.
  ''' Date, Nest, Verified, Beach, Zone and the coordinates are always written plain. Any exception
  ''' yields an empty string, so that record is simply left out of the page.
  ''' </summary>
  Private Function AddExistingTagRecordItem(ByVal oTagRecord As TagRecord) As String

    Dim sSearchString As String = String.Empty
    Dim sSearchResult As String = String.Empty
    Dim sSearchResultDetail As String = String.Empty

    Try
      ' The search text is the one kept from the search that produced the list.
      sSearchString = Me.msSearchString

      If Me.moIncludeColumn.TurtleNumber Then
        sSearchResult = sSearchResult & "Turtle Number: " & Me.FormatDetailValue(oTagRecord.TurtleNumber, sSearchString, False)
      Else
        sSearchResult = sSearchResult & "Turtle Number: " & oTagRecord.TurtleNumber & "<BR>"
      End If
      sSearchResult = sSearchResult & "Date: " & oTagRecord.EncounterDate & "<BR>"
      If Me.moIncludeColumn.LFF Then
        sSearchResult = sSearchResult & "LFF: " & Me.FormatDetailValue(oTagRecord.LFF, sSearchString, False)
      Else
        sSearchResult = sSearchResult & "LFF: " & oTagRecord.LFF & "<BR>"
      End If
      If Me.moIncludeColumn.RFF Then
        sSearchResult = sSearchResult & "RFF: " & Me.FormatDetailValue(oTagRecord.RFF, sSearchString, False)
      Else
        sSearchResult = sSearchResult & "RFF: " & oTagRecord.RFF & "<BR>"
      End If
      If Me.moIncludeColumn.PIT Then
        sSearchResult = sSearchResult & "PIT: " & Me.FormatDetailValue(oTagRecord.PitTag, sSearchString, False)
      Else
        sSearchResult = sSearchResult & "PIT: " & oTagRecord.PitTag & "<BR>"
      End If
      If Me.moIncludeColumn.Species Then
        sSearchResult = sSearchResult & "Species: " & Me.FormatDetailValue(oTagRecord.Species, sSearchString, False)
      Else
        sSearchResult = sSearchResult & "Species: " & oTagRecord.Species & "<BR>"
      End If
      sSearchResult = sSearchResult & "Nest: " & oTagRecord.IsNest & "<BR>"
      sSearchResult = sSearchResult & "Verified: " & oTagRecord.IsVerified & "<BR>"
      sSearchResult = sSearchResult & "Beach: " & oTagRecord.Beach & "<BR>"
      sSearchResult = sSearchResult & "Zone #: " & oTagRecord.ZoneNumber & "<BR>"
      sSearchResult = sSearchResult & "Latitude DD: " & oTagRecord.LatitudeDD & "<BR>"
      sSearchResult = sSearchResult & "Longitude DD: " & oTagRecord.LongitudeDD & "<BR>"
      If Me.moIncludeColumn.AdditionalRemarks Then
        ' Additional Remarks is the only field passed as free text. This lets a bare search word
        ' be wrapped in wildcards for it.
        sSearchResult = sSearchResult & "Additional Remarks: " & Me.FormatDetailValue(oTagRecord.AdditionalRemarks, sSearchString, True)
      Else
        sSearchResult = sSearchResult & "Additional Remarks: " & oTagRecord.AdditionalRemarks & "<BR>"
      End If
      sSearchResult = sSearchResult & "---------------------------------------------------<BR>"
      Return sSearchResult

    Catch oException As System.Exception
      'Forget trying to display a dialog box - something went wrong.
      Return String.Empty

    End Try

  End Function 'AddExistingTagRecordItem'

  ''' <summary>
  ''' Returns sValue followed by "&lt;BR&gt;", and wraps it in red bold when the search pattern
  ''' matches it, ignoring case. The whole value is highlighted, not just the matching part. An
  ''' empty value gives a bare "&lt;BR&gt;". An empty search, or "*" alone, never highlights
  ''' anything.
  ''' </summary>
  Private Function FormatDetailValue(ByVal sValue As String, ByVal sSearchString As String, ByVal bIsFreeTextField As Boolean) As String

    If String.IsNullOrEmpty(sValue) Then
      Return "<BR>"
    ElseIf String.IsNullOrEmpty(sSearchString) Then
      Return sValue & "<BR>"
    ElseIf sSearchString = "*" Then
      Return sValue & "<BR>"
    End If 'String.IsNullOrEmpty(sSearchString)

    Dim nCount As Integer = 0
    Dim oRegex As System.Text.RegularExpressions.Regex
    Dim sReturnString As String = sValue
    Dim sFind As String = String.Empty

    ' The wildcard wrapping happens only when the user typed no wildcard of their own. For
    ' example, "green" becomes "*green*", while "gr?en" is left as typed.
    If bIsFreeTextField _
    AndAlso sSearchString.IndexOf("*") = -1 _
    AndAlso sSearchString.IndexOf("?") = -1 _
    Then
      sSearchString = "*" & sSearchString & "*"
    End If 'bIsFreeTextField...

    ' The search text is turned into a regular expression by WildcardToRegex, and its result
    ' decides whether the value is highlighted.
    oRegex = _
        New Regex(WildcardToRegex(sSearchString), RegexOptions.IgnoreCase)

    If oRegex.IsMatch(sValue) _
    Then
      sReturnString = "<FONT COLOR=""red""><B>" & sValue & "</B></FONT>"
    End If

    sReturnString = sReturnString & "<BR>"

    Return sReturnString

  End Function 'FormatDetailValue'

  Private Sub ClearTagRecordList()

    ' Resets the details panel to its empty state: a plain heading and a blank browser document.
    Me.lblDetailsForTurtleNumber.Text = "Details"
    Me.webSearchResultsDetails.DocumentText = String.Empty
    Application.DoEvents()
    Application.DoEvents()

  End Sub 'ClearTagRecordList'

#End Region '--------------------------------------------------------------------------------------

#Region "Show Details of Search Results"

  Private Sub lnkMatchingTurtleNumberCountLinkLabel_Click(ByVal sender As Object, ByVal e As EventArgs)

    Dim nLoop As Integer
    Dim oLinkLabel As LinkLabel
    Dim sSearchResults As String = String.Empty
    Dim sRecordKey As String = String.Empty

    sSearchResults = String.Empty
    ' The sender is always one of the links made in AddExistingTurtleNumberCountItem, because that
    ' is the only place this handler is attached.
    oLinkLabel = CType(sender, LinkLabel)

    ' The heading reuses the link text, count included, for example "Details - Turtle #ABC1 (3
    ' records)".
    Me.lblDetailsForTurtleNumber.Text = "Details - Turtle #" & oLinkLabel.Text
    Application.DoEvents()
    Application.DoEvents()

    ' This is the same panel swap as ClearTurtleNumberCountList, reversed. The details panel is
    ' placed under the header and brought forward, then the search panel is sent back and hidden.
    Me.pnlScreen02.Location = New Point(0, Me.lblHeader01.Height)
    Me.pnlScreen02.Show()
    Me.pnlScreen02.BringToFront()
    Application.DoEvents()
    Application.DoEvents()
    Me.pnlScreen01.SendToBack()
    Me.pnlScreen01.Hide()
    Application.DoEvents()
    Application.DoEvents()

    sSearchResults = "<HTML><BODY><SPAN STYLE=""font-size:x-small;font-family:Arial"">"

    ' The key comes from Tag rather than Text, because Text carries the " (n records)" suffix.
    sRecordKey = System.Convert.ToString(oLinkLabel.Tag)
    Call Me.moTagRecordList.LoadTagRecordsFromSqliteFile(Me.msTagAllDataSqliteFileName, sRecordKey)

    ' Every loaded record adds its fragment inside one SPAN, so all records share the small Arial
    ' styling.
    For nLoop = 0 To Me.moTagRecordList.Count - 1
      sSearchResults = sSearchResults & Me.AddExistingTagRecordItem(Me.moTagRecordList.Item(nLoop))
    Next nLoop

    sSearchResults = sSearchResults & "</SPAN></BODY></HTML>"
    ' Setting DocumentText replaces whatever page was shown before, so each click shows only the
    ' chosen turtle.
    Me.webSearchResultsDetails.DocumentText = sSearchResults
    Me.webSearchResultsDetails.Update()
    Application.DoEvents()
    Application.DoEvents()

  End Sub 'lnkMatchingTurtleNumberCountLinkLabel_Click'

  Private Sub lnkReturnToSearchResults_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkReturnToSearchResults.Click

    ' Returns to the search screen without rerunning the search. The existing links and the last
    ' search state stay as they were.
    Me.pnlScreen01.Location = New Point(0, Me.lblHeader01.Height)
    Me.pnlScreen01.Show()
    Me.pnlScreen01.BringToFront()
    Application.DoEvents()
    Application.DoEvents()
    Me.pnlScreen02.SendToBack()
    Me.pnlScreen02.Hide()
    Application.DoEvents()
    Application.DoEvents()

  End Sub 'lnkReturnToSearchResults_Click'

#End Region '--------------------------------------------------------------------------------------

End Class 'frmMainForm'
