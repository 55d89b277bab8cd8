''' <summary>
''' Localizes project files. A localizable text is written {{nl|en|fr|de|es|vi}}: six alternatives
''' separated by "|", in LM_LANG order. Each is replaced by the alternative for the chosen language.
''' </summary>
Public Class ClassLocalizeProject
    Public Enum LM_LANG
        DUTCH
        ENGLISH
        FRENCH
        GERMAN
        SPANISH
        VIETNAMESE
    End Enum

    Private Const LOCALIZABLE As String = "\{\{([^{}|]*)\|([^{}|]*)\|([^{}|]*)\|([^{}|]*)\|([^{}|]*)\|([^{}|]*)\}\}"

    ''' <summary>
    ''' Rewrites the UTF-8 file in place; everything but the localizable texts is left as it is.
    ''' </summary>
    Public Sub LocalizeFile(ByVal filename As String, ByVal lang As LM_LANG)
        Dim content As String = File.ReadAllText(filename, System.Text.Encoding.UTF8)
        File.WriteAllText(filename, System.Text.RegularExpressions.Regex.Replace(content, LOCALIZABLE, "$" & (lang + 1)), System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Localizes every file matching pattern in folder and its subfolders.
    ''' </summary>
    Public Sub LocalizeBranch(ByVal folder As String, ByVal pattern As String, ByVal lang As LM_LANG)
        For Each filename As String In Directory.GetFiles(folder, pattern, SearchOption.AllDirectories)
            LocalizeFile(filename, lang)
        Next
    End Sub
End Class
