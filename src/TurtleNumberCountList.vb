' Searches the tag_all table of an SQLite file and keeps the distinct turtle number and count
' pairs whose chosen columns match a wildcard pattern, optionally within an encounter date range.
' The IncludeColumn flags decide which columns take part. The search text is upper-cased and
' compared with upper-cased column values, so case is ignored. As in TagRecordList, the wrapper
' tolerates a Nothing list, and each load replaces the list it holds instead of adding to it.
Imports System.Data.SQLite
Public Class TurtleNumberCountList

#Region "Instance Fields"
    ''' <summary>
    ''' Can be set to Nothing through List; the members below check for that and stay quiet instead
    ''' of throwing.
    ''' </summary>
    Private moTurtleNumberCountList As New List(Of TurtleNumberCount)
#End Region

#Region "Constructors"
#End Region

#Region "Properties"
    Public Property List() As List(Of TurtleNumberCount)
        Get
            Return moTurtleNumberCountList
        End Get
        Set(ByVal value As List(Of TurtleNumberCount))
            moTurtleNumberCountList = value
        End Set
    End Property
#End Region

#Region "Methods"
    Public Sub Add(ByVal item As TurtleNumberCount)
        If moTurtleNumberCountList IsNot Nothing Then
            moTurtleNumberCountList.Add(item)
        End If
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Dim iCount As Integer = 0
            If moTurtleNumberCountList IsNot Nothing Then
                iCount = moTurtleNumberCountList.Count
            End If
            Return iCount
        End Get
    End Property
    Default Public Property Item(ByVal index As Integer) As TurtleNumberCount
        Get
            ' Valid indexes run from 0 to Count - 1; with 2 entries, index 2 returns Nothing.
            If (moTurtleNumberCountList IsNot Nothing) AndAlso (0 <= index) AndAlso (index <= moTurtleNumberCountList.Count - 1) Then
                Return moTurtleNumberCountList.Item(index)
            Else
                Return Nothing ' Do not throw an exception.
            End If
        End Get
        Set(ByVal value As TurtleNumberCount)
            ' An index out of range is ignored and nothing is stored.
            If (moTurtleNumberCountList IsNot Nothing) AndAlso (0 <= index) AndAlso (index <= moTurtleNumberCountList.Count - 1) Then
                moTurtleNumberCountList.Item(index) = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' An index out of range still reaches List.RemoveAt, which throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub RemoveAt(ByVal index As Integer)
        If moTurtleNumberCountList IsNot Nothing Then
            moTurtleNumberCountList.RemoveAt(index)
        End If
    End Sub
    Sub Clear()
        ' Works from the end so each index is still valid when it is removed.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Me.RemoveAt(i)
        Next
    End Sub
    Public Sub LoadTurtleNumberCountsFromSqliteFile( _
        ByVal sTagAllDataSqliteFileName As String, _
        ByVal oIncludeColumn As IncludeColumn, _
        ByVal sSearchString As String, _
        ByVal dtSearchDateFrom As DateTime, _
        ByVal dtSearchDateThru As DateTime _
        )
        Dim iTurtleNumberCount As Integer = 0
        Dim sSql As String = String.Empty
        Dim sSearchString_glob As String = String.Empty
        Dim sTurtleNumber As String = String.Empty
        Dim oTurtleNumberCount As TurtleNumberCount
        moTurtleNumberCountList = New List(Of TurtleNumberCount)

        ' Convert sSearchString to sSearchString_glob:
        If String.IsNullOrEmpty(sSearchString) Then
            ' Empty or Nothing becomes "*", which GLOB matches against any non-null value, so
            ' every row passes on each chosen column.
            sSearchString = "*"
        End If
        ' Upper-cased to pair with UPPER() on the columns, so "ab" and "AB" match the same rows.
        sSearchString = sSearchString.ToUpper()
        ' Without * or ?, only the AdditionalRemarks match is widened: "AB" must equal a whole
        ' TurtleNumber, LFF, RFF, PIT or Species value, but only needs to appear somewhere in
        ' AdditionalRemarks as "*AB*". With a wildcard present, both parameters carry the same
        ' pattern.
        If (sSearchString.IndexOf("*") = -1) AndAlso (sSearchString.IndexOf("?") = -1) Then
            ' Treat as if it were the SQL LIKE operator:
            sSearchString_glob = "*" + sSearchString + "*"
        Else
            sSearchString_glob = sSearchString
        End If

        Using oSQLiteConnection As SQLiteConnection = New SQLiteConnection("Data Source = " & sTagAllDataSqliteFileName)
            oSQLiteConnection.Open()
            Using oSQLiteCommand As SQLiteCommand = oSQLiteConnection.CreateCommand()
                ' The always-false (1=2) lets each flag append its test as "OR ..."; with no flag
                ' set the WHERE stays false and no rows come back. DISTINCT collapses repeated
                ' rows for a turtle to one entry per distinct count.
                sSql = "SELECT DISTINCT TurtleNumber, TurtleNumberCount FROM tag_all WHERE ((1=2) "
                If oIncludeColumn.TurtleNumber Then
                    sSql &= "OR (UPPER(TurtleNumber) GLOB @SearchString) "
                End If
                If oIncludeColumn.AdditionalRemarks Then
                    sSql &= "OR (UPPER(AdditionalRemarks) GLOB @SearchStringGlob) "
                End If
                If oIncludeColumn.LFF Then
                    sSql &= "OR (UPPER(LFF) GLOB @SearchString) "
                End If
                If oIncludeColumn.RFF Then
                    sSql &= "OR (UPPER(RFF) GLOB @SearchString) "
                End If
                If oIncludeColumn.PIT Then
                    sSql &= "OR (UPPER(PIT) GLOB @SearchString) "
                End If
                If oIncludeColumn.Species Then
                    sSql &= "OR (UPPER(Species) GLOB @SearchString) "
                End If
                sSql &= ") "
                ' The range applies only when both ends are set; either one equal to MinValue
                ' drops the date filter entirely. Both bounds are inclusive and compared as
                ' yyyy-MM-dd text, which follows date order only for EncounterDate values in the
                ' same form.
                If (Not dtSearchDateFrom.Equals(DateTime.MinValue)) AndAlso (Not dtSearchDateThru.Equals(DateTime.MinValue)) Then
                    sSql &= " AND (('" & dtSearchDateFrom.ToString("yyyy-MM-dd") & "' <= EncounterDate) AND (EncounterDate <= '" & dtSearchDateThru.ToString("yyyy-MM-dd") & "')) "
                End If
                sSql &= "ORDER BY TurtleNumber "
                oSQLiteCommand.CommandText = sSql
                ' Both parameters are always added, whichever column tests the flags put into the
                ' SQL.
                oSQLiteCommand.Parameters.AddWithValue("@SearchString", sSearchString)
                oSQLiteCommand.Parameters.AddWithValue("@SearchStringGlob", sSearchString_glob)
                Using oSQLiteDataReader As SQLiteDataReader = oSQLiteCommand.ExecuteReader()
                    While oSQLiteDataReader.Read()
                        ' Columns are read by position, in the SELECT list order: 0 is
                        ' TurtleNumber and 1 is TurtleNumberCount.
                        sTurtleNumber = oSQLiteDataReader.GetString(0)
                        iTurtleNumberCount = oSQLiteDataReader.GetInt32(1)
                        oTurtleNumberCount = New TurtleNumberCount(sTurtleNumber, iTurtleNumberCount)
                        moTurtleNumberCountList.Add(oTurtleNumberCount)
                    End While
                End Using
            End Using
            oSQLiteConnection.Close()
        End Using
    End Sub
#End Region

End Class
