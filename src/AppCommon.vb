Imports System.Text
Imports System.Text.RegularExpressions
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
        Dim oStringBuilder As New StringBuilder(sWildcard.Length + 8)
        oStringBuilder.Append("^")

        For i = 0 To sWildcard.Length() - 1
            cWildcard = sWildcard.Chars(i)
            Select Case cWildcard
                Case "*"c
                    oStringBuilder.Append(".*")
                Case "?"c
                    oStringBuilder.Append(".")
                ' A backslash makes the next character literal, and i is moved past it so the
                ' loop skips it. A trailing backslash adds nothing.
                Case "\"c
                    If i < sWildcard.Length() - 1 Then
                        i += 1
                        oStringBuilder.Append(Regex.Escape(sWildcard.Chars(i).ToString()))
                    End If
                Case Else
                    oStringBuilder.Append(Regex.Escape(sWildcard.Chars(i).ToString()))
            End Select
        Next
        oStringBuilder.Append("$")

        Return oStringBuilder.ToString()
    End Function
End Class
