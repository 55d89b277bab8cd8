''' <summary>
''' The palette panel of the Colour step: the name the preview's colours are saved under, and the
''' host editor's property grid, which shows the preview kernel while one is bound.
''' </summary>
Public Class UCPalette
    Public m_progridpalette As PropertyGrid
    Friend m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub Init(ByVal kern As LMHypKernelWrp9.CLMKernel)
        m_kernel = kern
        If m_progridpalette IsNot Nothing Then
            m_progridpalette.SelectedObject = kern
        End If
    End Sub

    Public Sub Clean()
        m_kernel = Nothing
        If m_progridpalette IsNot Nothing Then
            m_progridpalette.SelectedObject = Nothing
        End If
    End Sub
End Class
