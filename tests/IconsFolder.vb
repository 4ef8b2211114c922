Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test in a new temporary working directory with an empty icons/ folder, and closes
''' every window afterwards, so that the next test gets a new default instance of Form2.
''' </summary>
Public MustInherit Class IconsFolder
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(Path.Combine(dir, "icons", "sub"))
        Directory.SetCurrentDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(dir, True)
    End Sub

    Protected Shared Sub MakeImage(ByVal name As String, ByVal width As Integer, ByVal height As Integer)
        Using bmp As New Bitmap(width, height)
            bmp.Save(Path.Combine("icons", name), Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Shows Form2's default instance, as the program's start does. Mono's PictureBox loads an
    ''' ImageLocation in the background and throws when the next one comes before a message loop
    ''' has ended that load, so the preview loads at once here.
    ''' </summary>
    Protected Shared Function Shown() As Form2
        Dim form As Form2 = Global.WindowsApplication16.My.Forms.Form2
        form.PictureBox1.WaitOnLoad = True
        form.Show()
        Return form
    End Function

    ''' <summary>Calls a form's private event handler, or a control's protected On... method.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        Dim method = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        method.Invoke(target, If(method.GetParameters().Length = 1, {e}, {Nothing, e}))
    End Sub

    ''' <summary>Selects the file whose path ends with name in Listbox1.</summary>
    Protected Shared Sub Pick(ByVal form As Form2, ByVal name As String)
        form.Listbox1.SelectedItem = form.Listbox1.Items.Cast(Of String).Single(Function(s) s.EndsWith(name))
    End Sub

    ''' <summary>Double-clicks the file in Listbox1 and returns the stamp it opens.</summary>
    Protected Shared Function OpenStamp(ByVal form As Form2, ByVal name As String) As Form3
        Pick(form, name)
        Raise(form, "ListBox1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Return Application.OpenForms.OfType(Of Form3).Last()
    End Function
End Class
