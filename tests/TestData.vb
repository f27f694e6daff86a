' Builds the SQLite test database once, beside the program's assembly, from the shipped
' tag_all.sql script plus four records, and gives the tests helpers that work the main form as a
' user would. Controls are found by name anywhere in the form, and clicks are raised through the
' protected OnClick. Private form methods are reached by reflection. A search fills the text box
' and clicks the search link; its results are read back as the LinkLabels in the result panel.
' Tests run one at a time because they all share the one database file and the application's open
' forms.
Imports System.Data.SQLite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Makes TagAll.db3 beside the program's exe from the shipped schema, with a few rows, and drives
''' the main form the way a user does.
''' </summary>
Friend Module TestData

    ''' <summary>
    ''' The initializer runs MakeDatabase, so the database is built fresh when the module is first
    ''' used in a test run.
    ''' </summary>
    Friend ReadOnly DatabaseFile As String = MakeDatabase()
    ''' <summary>
    ''' The six column tick boxes, in the order that the start-up test expects their ticks.
    ''' </summary>
    Friend ReadOnly ColumnBoxes() As String = {"chkIncludeTurtleNumber", "chkIncludeAdditionalRemarks", "chkIncludeLFF", "chkIncludeRFF", "chkIncludePIT", "chkIncludeSpecies"}

    Private Function MakeDatabase() As String
        Dim sFolder As String = Path.GetDirectoryName(GetType(frmMainForm).Assembly.Location)
        Dim sFile As String = Path.Combine(sFolder, "TagAll.db3")
        ' Removing the old file keeps rows from an earlier run from being added twice.
        File.Delete(sFile)
        Using oConnection As New SQLiteConnection("Data Source = " & sFile)
            oConnection.Open()
            Using oCommand As SQLiteCommand = oConnection.CreateCommand()
                ' The whole schema script is run as one command.
                oCommand.CommandText = File.ReadAllText(Path.Combine(sFolder, "tag_all.sql"))
                oCommand.ExecuteNonQuery()
                ' T100 has two records, one with a NULL zone; T200 has empty remarks; T300 is
                ' dated 2017, after the ranges the tests use.
                oCommand.CommandText = "INSERT INTO tag_all (TurtleNumber, TurtleNumberCount, EncounterDate, EncounterDateTime, RFF, LFF, PIT, Species, ZoneNumber, AdditionalRemarks) VALUES " &
                    "('T100', 2, '2015-06-03', '2015-06-03 08:00', 'RA1', 'LA1', 'P1', 'Cc', 3, 'Nicked flipper'), " &
                    "('T100', 2, '2016-07-01', '2016-07-01 09:00', 'RA2', 'LA1', 'P1', 'Cc', NULL, 'tag replaced'), " &
                    "('T200', 1, '2016-07-02', '2016-07-02 10:00', 'RB1', 'LB1', 'P2', 'Cm', 4, ''), " &
                    "('T300', 1, '2017-01-01', '2017-01-01 07:00', 'RC1', 'LC1', 'P3', 'Dc', 5, 'flipper tag')"
                oCommand.ExecuteNonQuery()
            End Using
        End Using
        Return sFile
    End Function

    Friend Function OpenForm() As frmMainForm
        ' Using DatabaseFile makes sure the database exists before the form can read it.
        Assert.True(File.Exists(DatabaseFile))
        Dim oForm As New frmMainForm()
        ' Showing the form matters because a child control reports Visible as False while its form
        ' is hidden.
        oForm.Show()
        Return oForm
    End Function

    Friend Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        ' Searches nested containers too; the first match is taken, and no match or a control of
        ' the wrong type throws.
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    Friend Sub Click(ByVal oControl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oControl, New Object() {EventArgs.Empty})
    End Sub

    Friend Function CallPrivate(ByVal oForm As Form, ByVal sName As String, ByVal ParamArray aArgs() As Object) As Object
        ' Finds a non-public instance method of frmMainForm by name and calls it with the given
        ' arguments.
        Return GetType(frmMainForm).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, aArgs)
    End Function

    Friend Sub Search(ByVal oForm As Form, ByVal sText As String)
        Find(Of TextBox)(oForm, "txtSearchString").Text = sText
        Click(Find(Of LinkLabel)(oForm, "lnkSearchByString"))
    End Sub

    ''' <summary>
    ''' Searches and returns the caption and text of the message box that the search shows, or
    ''' Nothing. The box is modal: a timer on this thread reads and closes Mono's message box.
    ''' </summary>
    Friend Function SearchAndReadMessage(ByVal oForm As Form, ByVal sText As String) As String()
        ' Stays Nothing if no other form opens during the search.
        Dim aMessage() As String = Nothing
        ' A Windows Forms timer ticks on this thread, and the modal box's own message loop keeps
        ' dispatching its ticks while Search is blocked.
        Using oTimer As New Timer() With {.Interval = 100}
            AddHandler oTimer.Tick,
                Sub(sender, e)
                    For Each oOpen As Form In Application.OpenForms
                        ' Any open form other than the main form is taken to be the message box.
                        If oOpen IsNot oForm Then
                            aMessage = {oOpen.Text, CStr(oOpen.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oOpen))}
                            ' The timer is stopped before the box closes, so only one message is
                            ' read.
                            oTimer.Stop()
                            oOpen.Close()
                            Exit For
                        End If
                    Next
                End Sub
            oTimer.Start()
            Search(oForm, sText)
        End Using
        Return aMessage
    End Function

    Friend Function ResultLinks(ByVal oForm As Form) As List(Of LinkLabel)
        Dim oLinks As New List(Of LinkLabel)
        ' Every child of the result panel is cast to LinkLabel, and they are listed in the panel's
        ' control order.
        For Each oControl As Control In Find(Of Panel)(oForm, "pnlSearchResultList").Controls
            oLinks.Add(CType(oControl, LinkLabel))
        Next
        Return oLinks
    End Function

    Friend Function ResultTexts(ByVal oForm As Form) As String()
        Return ResultLinks(oForm).ConvertAll(Function(o) o.Text).ToArray()
    End Function

End Module
