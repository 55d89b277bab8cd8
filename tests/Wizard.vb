<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host's part, as the example does it: a shown form holding the wizard with the stand-in
''' kernel on a fresh project folder. Files written beside the test executable through AddLib
''' and AddFile are deleted again on Dispose.
''' </summary>
Public Class Wizard
    Implements IDisposable

    Public Shared ReadOnly AppPath As String = Path.GetDirectoryName(Application.ExecutablePath) + Path.DirectorySeparatorChar
    Public Kernel As New LMHypKernelWrp9.CLMKernel
    Public Form As New Form
    Public UC As New UCCreatePage
    Private m_added As New List(Of String)

    Public Sub New()
        Kernel.ScnPath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) + Path.DirectorySeparatorChar
        Directory.CreateDirectory(Kernel.ScnPath)
        UC.Dock = DockStyle.Fill
        Form.Controls.Add(UC)
        Form.Show()
    End Sub

    ''' <summary>Writes a project library like Lib\default.lml, with another style description.</summary>
    Public Sub AddLib(ByVal filename As String, ByVal description As String)
        Dim lines = File.ReadAllLines(AppPath + "Lib/default.lml")
        lines(6) = description
        AddFile("Lib/" + filename, String.Join(vbLf, lines))
    End Sub

    Public Sub AddFile(ByVal filename As String, ByVal content As String)
        Directory.CreateDirectory(Path.GetDirectoryName(AppPath + filename))
        File.WriteAllText(AppPath + filename, content)
        m_added.Add(AppPath + filename)
    End Sub

    Public Function Init(Optional ByVal newpage As Boolean = False) As Wizard
        UC.Init(Kernel)
        If newpage Then UC.SetForNewPage() Else UC.SetForNewProject()
        Return Me
    End Function

    Public Sub GoToStep(ByVal tab As Integer)
        While UC.TabControl.SelectedIndex < tab
            UC.ButNext.PerformClick()
        End While
    End Sub

    Public Function ProjectFile(ByVal name As String) As String
        Return Kernel.ScnPath + name
    End Function

    ''' <summary>
    ''' Answers the next modal box the wizard opens: action gets the box, and the button whose text
    ''' contains button is clicked. Stopping the returned timer cancels the answer.
    ''' </summary>
    Public Shared Function Answer(ByVal button As String, Optional ByVal action As Action(Of Form) = Nothing) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Modal Then
                        t.Stop()
                        If action IsNot Nothing Then action(f)
                        f.Controls.OfType(Of Button).First(Function(b) b.Text.Contains(button)).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        t.Start()
        Return t
    End Function

    Public Shared Function Texts(ByVal lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Raises a control's event as the control itself does, through its On... method.</summary>
    Public Shared Sub Raise(ByVal ctrl As Control, ByVal method As String, ByVal e As EventArgs)
        ctrl.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(ctrl, {e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UC.UCDispose()
        Form.Dispose()
        For Each f In m_added
            File.Delete(f)
        Next
        Directory.Delete(Kernel.ScnPath, True)
    End Sub
End Class
