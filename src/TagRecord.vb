''' <summary>
''' Holds one tag_all row with every value kept as a string. Fields that are never set read as empty
''' strings, and the count reads as 1.
''' </summary>
Public Class TagRecord

#Region "Instance Fields"
    ''' <summary>
    ''' Setters throughout the class store the value exactly as given, with no trimming or
    ''' validation, so a Nothing passed to a setter comes back as Nothing rather than an empty
    ''' string.
    ''' </summary>
    Private msTurtleNumber As String = String.Empty
    ''' <summary>
    ''' Defaults to 1, the same default TurtleNumberCount uses.
    ''' </summary>
    Private miTurtleNumberCount As Integer = 1
    ''' <summary>
    ''' EncounterDateString reads only this field, so changing EncounterDate changes what
    ''' EncounterDateString returns on its next read.
    ''' </summary>
    Private msEncounterDate As String = String.Empty
    ''' <summary>
    ''' Kept separately from msEncounterDate, and nothing in the class keeps the two consistent.
    ''' </summary>
    Private msEncounterDateTime As String = String.Empty
    Private msRFF As String = String.Empty
    Private msLFF As String = String.Empty
    Private msPitTag As String = String.Empty
    Private msSpecies As String = String.Empty
    Private msIsNest As String = String.Empty
    Private msIsVerified As String = String.Empty
    Private msBeach As String = String.Empty
    Private msZoneNumber As String = String.Empty
    Private msLatitudeDD As String = String.Empty
    Private msLongitudeDD As String = String.Empty
    Private msAdditionalRemarks As String = String.Empty
#End Region

#Region "Constructors"
#End Region

#Region "Properties"
    Public Property TurtleNumber() As String
        Get
            Return msTurtleNumber
        End Get
        Set(ByVal value As String)
            msTurtleNumber = value
        End Set
    End Property
    ''' <summary>
    ''' The setter takes any Integer, including zero or negative values, so only the initial value
    ''' of 1 is guaranteed.
    ''' </summary>
    Public Property TurtleNumberCount() As Integer
        Get
            Return miTurtleNumberCount
        End Get
        Set(ByVal value As Integer)
            miTurtleNumberCount = value
        End Set
    End Property
    ''' <summary>
    ''' This is the raw text that EncounterDateString parses again on every read, so setting text
    ''' that cannot be parsed only fails later, when EncounterDateString is read.
    ''' </summary>
    Public Property EncounterDate() As String
        Get
            Return msEncounterDate
        End Get
        Set(ByVal value As String)
            msEncounterDate = value
        End Set
    End Property
    ''' <summary>
    ''' Reformats the stored date as M/d/yyyy, so "2015-06-03" becomes "6/3/2015". An empty date
    ''' stays empty and is never parsed.
    ''' </summary>
    ReadOnly Property EncounterDateString() As String
        Get
            ' A Nothing stored through the setter is also caught here, but whitespace-only text is
            ' not and goes on to be parsed.
            If String.IsNullOrEmpty(msEncounterDate) Then
                Return String.Empty
            Else
                ' Convert.ToDateTime parses with the current culture and throws FormatException on
                ' text it cannot read, so this getter can throw.
                Dim dtEncounterDate As DateTime = Convert.ToDateTime(msEncounterDate)
                ' The time part is dropped, so "2015-06-03 14:30" also gives "6/3/2015"; "/" in a
                ' custom format is the current culture's date separator, so under a culture that
                ' uses "." the result is "6.3.2015".
                Return dtEncounterDate.ToString("M/d/yyyy")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returned as stored, never parsed or reformatted, and setting it leaves EncounterDate
    ''' unchanged.
    ''' </summary>
    Public Property EncounterDateTime() As String
        Get
            Return msEncounterDateTime
        End Get
        Set(ByVal value As String)
            msEncounterDateTime = value
        End Set
    End Property
    Public Property RFF() As String
        Get
            Return msRFF
        End Get
        Set(ByVal value As String)
            msRFF = value
        End Set
    End Property
    Public Property LFF() As String
        Get
            Return msLFF
        End Get
        Set(ByVal value As String)
            msLFF = value
        End Set
    End Property
    Public Property PitTag() As String
        Get
            Return msPitTag
        End Get
        Set(ByVal value As String)
            msPitTag = value
        End Set
    End Property
    Public Property Species() As String
        Get
            Return msSpecies
        End Get
        Set(ByVal value As String)
            msSpecies = value
        End Set
    End Property
    ''' <summary>
    ''' Held as text rather than Boolean, so callers must compare the string itself.
    ''' </summary>
    Public Property IsNest() As String
        Get
            Return msIsNest
        End Get
        Set(ByVal value As String)
            msIsNest = value
        End Set
    End Property
    ''' <summary>
    ''' Like IsNest, this is held as text rather than Boolean.
    ''' </summary>
    Public Property IsVerified() As String
        Get
            Return msIsVerified
        End Get
        Set(ByVal value As String)
            msIsVerified = value
        End Set
    End Property
    Public Property Beach() As String
        Get
            Return msBeach
        End Get
        Set(ByVal value As String)
            msBeach = value
        End Set
    End Property
    Public Property ZoneNumber() As String
        Get
            Return msZoneNumber
        End Get
        Set(ByVal value As String)
            msZoneNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Coordinates are held as text with no numeric parse or range check, so callers must parse
    ''' them before doing arithmetic.
    ''' </summary>
    Public Property LatitudeDD() As String
        Get
            Return msLatitudeDD
        End Get
        Set(ByVal value As String)
            msLatitudeDD = value
        End Set
    End Property
    Public Property LongitudeDD() As String
        Get
            Return msLongitudeDD
        End Get
        Set(ByVal value As String)
            msLongitudeDD = value
        End Set
    End Property
    ''' <summary>
    ''' Holds free text unchanged and has no length limit in this class.
    ''' </summary>
    Public Property AdditionalRemarks() As String
        Get
            Return msAdditionalRemarks
        End Get
        Set(ByVal value As String)
            msAdditionalRemarks = value
        End Set
    End Property
#End Region

End Class
