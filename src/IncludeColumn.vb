''' <summary>
''' Flags for a search: each true field adds that column to the match in TurtleNumberCountList.
''' </summary>
Public Class IncludeColumn
    Public TurtleNumber As Boolean = False
    Public AdditionalRemarks As Boolean = False
    Public LFF As Boolean = False
    Public RFF As Boolean = False
    Public PIT As Boolean = False
    Public Species As Boolean = False

End Class
