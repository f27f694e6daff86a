Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Public Class AppCommon

    ''' <summary>
    ''' Converts a wildcard pattern to an anchored regex. A * becomes .* and a ? becomes . while any
    ''' other character is escaped. For example, "A*1?" becomes "^A.*1.$".
    ''' </summary>
    Public Shared Function WildcardToRegex(ByVal sWildcard As String) As String
        Dim cWildcard As Char
        Dim i As Integer

        ' We'll assume that we're dealing with a short string, so we'll let the
        ' strinbuilder's auto growth manage the buffer for now.
        Dim oStringBuilder As New StringBuilder(CInt(sWildcard.Length + 8))
        oStringBuilder.Append("^")

        For i = 0 To sWildcard.Length() - 1
            cWildcard = sWildcard.Chars(i)
            Select Case cWildcard
                Case "*"c
                    oStringBuilder.Append(".*")
                    Exit Select
                Case "?"c
                    oStringBuilder.Append(".")
                    Exit Select
                ' A backslash makes the next character literal, and Interlocked.Increment moves i
                ' past it so the loop skips it. A trailing backslash adds nothing.
                Case "\"c
                    If i < sWildcard.Length() - 1 Then
                        oStringBuilder.Append(Regex.Escape(sWildcard.Chars(Interlocked.Increment(i)).ToString()))
                    End If
                    Exit Select
                Case Else
                    oStringBuilder.Append(Regex.Escape(sWildcard.Chars(i).ToString()))
                    Exit Select
            End Select
        Next
        oStringBuilder.Append("$")

        Return oStringBuilder.ToString()
    End Function
End Class
