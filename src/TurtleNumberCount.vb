''' <summary>
''' Pairs a turtle number with an integer count; TurtleNumberCountList builds one per row it reads.
''' The parameterless constructor leaves an empty number and a count of 1, the two-argument
''' constructor sets both, and the properties read and replace the values without any checks.
''' </summary>
Public Class TurtleNumberCount

#Region "Instance Fields"
    Private msTurtleNumber As String = String.Empty
    Private miTurtleNumberCount As Integer = 1
#End Region

#Region "Constructors"
    Public Sub New()
        ' Do nothing for now.
    End Sub
    Public Sub New(ByVal sTurtleNumber As String, ByVal iTurtleNumberCount As Integer)
        msTurtleNumber = sTurtleNumber
        miTurtleNumberCount = iTurtleNumberCount
    End Sub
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
    Public Property TurtleNumberCount() As Integer
        Get
            Return miTurtleNumberCount
        End Get
        Set(ByVal value As Integer)
            miTurtleNumberCount = value
        End Set
    End Property
#End Region

End Class
