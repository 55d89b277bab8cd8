' Replacement for the editor's utility library (LMUtilCom9): the two path helpers the wizard calls.
Namespace LMUtilCom9
    Public Class CLMUtil
        ''' <summary>
        ''' "" stays "", a rooted file is kept, any other is taken relative to basepath. The result
        ''' uses this system's separators.
        ''' </summary>
        Public Function FileToAbsolutePath(ByVal basepath As String, ByVal filename As String) As String
            If filename = "" Then
                Return ""
            End If
            filename = filename.Replace("\"c, Path.DirectorySeparatorChar)
            If Path.IsPathRooted(filename) Then
                Return filename
            End If
            Return Path.GetFullPath(basepath.Replace("\"c, Path.DirectorySeparatorChar) + filename)
        End Function

        ''' <summary>
        ''' Appends name to path with accents removed and every character other than a letter, a
        ''' digit, "-", "_" or "." turned into "_".
        ''' </summary>
        Public Function ValidateNameForFTP(ByVal basepath As String, ByVal name As String) As String
            Dim sb As New System.Text.StringBuilder(basepath)
            For Each c As Char In name.Normalize(System.Text.NormalizationForm.FormD)
                If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) = Globalization.UnicodeCategory.NonSpacingMark Then
                    Continue For
                End If
                sb.Append(If(Char.IsLetterOrDigit(c) OrElse "-_.".Contains(c), c, "_"c))
            Next
            Return sb.ToString()
        End Function
    End Class
End Namespace
