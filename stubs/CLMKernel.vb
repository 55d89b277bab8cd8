' Stand-in for the editor's page engine (LMHypKernelWrp9), which renders and edits pages and is
' not rebuilt here. It keeps what the wizard hands it, copies templates to pages and writes the
' loaded page's colours as a palette, so that the wizard's own code can run.
Namespace LMHypKernelWrp9
    Public Class CLMKernel
        Public Property ScnPath As String = ""
        Public LoadedFile As String = ""
        Public GlobalHn(6) As String

        ''' <summary>
        ''' Application values are read from the environment variable of the same name.
        ''' </summary>
        Public Sub GetApplicationData(ByVal name As String, ByRef value As String)
            value = If(Environment.GetEnvironmentVariable(name), "")
        End Sub

        Public Function CreatePageFromTemplate(ByVal kernel As CLMKernel, ByVal pagename As String, ByVal template As String, ByVal title As String, ByVal n As Integer) As Boolean
            If Not File.Exists(template) Then
                Return False
            End If
            File.Copy(template, pagename, True)
            Return True
        End Function

        Public Sub Initialise(ByVal handle As IntPtr, ByVal s1 As String, ByVal s2 As String, ByVal s3 As String, ByVal s4 As String, ByVal s5 As String, ByVal s6 As String, ByVal s7 As String, ByVal s8 As String, ByVal n As Integer)
        End Sub

        Public Sub setGlobalHn(ByVal level As Integer, ByVal value As String)
            GlobalHn(level) = value
        End Sub

        Public Sub SetSilent(ByVal silent As Boolean)
        End Sub

        Public Sub LoadFile(ByVal filename As String)
            LoadedFile = filename
        End Sub

        ''' <summary>
        ''' The stand-in has no layout, so every page has the same size.
        ''' </summary>
        Public Sub GetWH(ByRef width As Integer, ByRef height As Integer)
            width = 800
            height = 600
        End Sub

        Public Sub SetExtent(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        End Sub

        Public Sub SetFocus()
        End Sub

        Public Sub DeactivateEvent()
        End Sub

        Public Sub UnSelectAll()
        End Sub

        Public Sub Dispose()
        End Sub

        ''' <summary>
        ''' Writes ScnPath + name holding the "ARGB:" colour lines of the loaded page.
        ''' </summary>
        Public Sub SaveTemplateColors(ByVal name As String)
            Dim colors = File.ReadAllLines(LoadedFile).Where(Function(l) l.Trim().StartsWith("ARGB:"))
            File.WriteAllLines(ScnPath + name, colors.ToArray())
        End Sub
    End Class
End Namespace
