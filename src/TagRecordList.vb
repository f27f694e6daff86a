' Holds TagRecord rows and fills them from the tag_all table of an SQLite file for one turtle
' number. The wrapper tolerates a Nothing list: Add and RemoveAt then do nothing, Count gives 0,
' and the indexer returns Nothing instead of throwing. LoadTagRecordsFromSqliteFile swaps in a new
' list on every call, so records from an earlier load, or a list set through List, are dropped
' rather than merged.
Imports System.Data.SQLite
Public Class TagRecordList

#Region "Instance Fields"
    ''' <summary>
    ''' Starts empty but can be set to Nothing through List, which is why each member below checks
    ''' it first.
    ''' </summary>
    Private moTagRecordList As New List(Of TagRecord)
#End Region

#Region "Constructors"
#End Region

#Region "Properties"
    ''' <summary>
    ''' Hands out and replaces the underlying list itself, so edits made through it show up in Count
    ''' and the indexer.
    ''' </summary>
    Public Property List() As List(Of TagRecord)
        Get
            Return moTagRecordList
        End Get
        Set(ByVal value As List(Of TagRecord))
            moTagRecordList = value
        End Set
    End Property
#End Region

#Region "Methods"
    Public Sub Add(ByVal item As TagRecord)
        If moTagRecordList IsNot Nothing Then
            moTagRecordList.Add(item)
        End If
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Dim iCount As Integer = 0
            If moTagRecordList IsNot Nothing Then
                iCount = moTagRecordList.Count
            End If
            Return iCount
        End Get
    End Property
    Default Public Property Item(ByVal index As Integer) As TagRecord
        Get
            ' Valid indexes run from 0 to Count - 1; with 3 records, index 3 or -1 returns
            ' Nothing.
            If (moTagRecordList IsNot Nothing) AndAlso (0 <= index) AndAlso (index <= moTagRecordList.Count - 1) Then
                Return moTagRecordList.Item(index)
            Else
                Return Nothing ' Do not throw an exception.
            End If
        End Get
        Set(ByVal value As TagRecord)
            ' An index outside 0 to Count - 1 is ignored, so nothing is stored and no error is
            ' raised.
            If (moTagRecordList IsNot Nothing) AndAlso (0 <= index) AndAlso (index <= moTagRecordList.Count - 1) Then
                moTagRecordList.Item(index) = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only the Nothing check happens here; an index out of range goes on to List.RemoveAt, which
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub RemoveAt(ByVal index As Integer)
        If moTagRecordList IsNot Nothing Then
            moTagRecordList.RemoveAt(index)
        End If
    End Sub
    Sub Clear()
        ' Removing from the last index down keeps each remaining index valid; with a Nothing list
        ' Count is 0 and the loop does not run.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Me.RemoveAt(i)
        Next
    End Sub
    Public Sub LoadTagRecordsFromSqliteFile(ByVal sTagAllDataSqliteFileName As String, ByVal sTurtleNumber As String)
        Dim sSql As String = String.Empty
        Dim oTagRecord As TagRecord
        ' A fresh list for each load, so results never pile up across calls.
        moTagRecordList = New List(Of TagRecord)
        Using oSQLiteConnection As SQLiteConnection = New SQLiteConnection("Data Source = " & sTagAllDataSqliteFileName)
            oSQLiteConnection.Open()
            Using oSQLiteCommand As SQLiteCommand = oSQLiteConnection.CreateCommand()
                ' Only rows whose TurtleNumber equals the trimmed argument are returned, newest
                ' first by EncounterDateTime.
                sSql = "SELECT * FROM tag_all "
                sSql &= "WHERE TurtleNumber = @TurtleNumber "
                sSql &= "ORDER BY EncounterDateTime DESC "
                oSQLiteCommand.CommandText = sSql
                ' The turtle number is passed as a parameter rather than joined into the SQL text,
                ' and surrounding spaces are trimmed first.
                oSQLiteCommand.Parameters.AddWithValue("@TurtleNumber", sTurtleNumber.Trim())
                Using oSQLiteDataReader As SQLiteDataReader = oSQLiteCommand.ExecuteReader()
                    While oSQLiteDataReader.Read()
                        oTagRecord = New TagRecord()
                        ' Each column is located by name through GetOrdinal, so the table's column
                        ' order does not matter.
                        oTagRecord.TurtleNumber = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("TurtleNumber"))
                        oTagRecord.TurtleNumberCount = oSQLiteDataReader.GetInt32(oSQLiteDataReader.GetOrdinal("TurtleNumberCount"))
                        oTagRecord.EncounterDate = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("EncounterDate"))
                        oTagRecord.EncounterDateTime = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("EncounterDateTime"))
                        oTagRecord.RFF = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("RFF"))
                        oTagRecord.LFF = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("LFF"))
                        oTagRecord.PitTag = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("PIT"))
                        oTagRecord.Species = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("Species"))
                        oTagRecord.IsNest = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("Nest"))
                        oTagRecord.IsVerified = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("Verified"))
                        oTagRecord.Beach = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("Beach"))
                        ' ZoneNumber is read through the indexer and Convert.ToString, so a
                        ' non-text stored value is converted to text, unlike the GetString calls
                        ' around it.
                        oTagRecord.ZoneNumber = Convert.ToString(oSQLiteDataReader("ZoneNumber"))
                        oTagRecord.LatitudeDD = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("LatitudeDD"))
                        oTagRecord.LongitudeDD = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("LongitudeDD"))
                        oTagRecord.AdditionalRemarks = oSQLiteDataReader.GetString(oSQLiteDataReader.GetOrdinal("AdditionalRemarks"))
                        moTagRecordList.Add(oTagRecord)
                    End While
                End Using
            End Using
            oSQLiteConnection.Close()
        End Using
    End Sub

#End Region

End Class
