''' <summary>
''' Shown while the Colour step builds its preview.
''' </summary>
Public Class FormGeneratePage
End Class
