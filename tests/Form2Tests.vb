Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The main window's jobs, through Form2's default instance as the program uses it, in a
''' temporary working directory whose icons/ folder each test makes.
''' </summary>
Public Class Form2Tests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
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

    Friend Shared Sub MakeImage(ByVal name As String, ByVal width As Integer, ByVal height As Integer)
        Using bmp As New Bitmap(width, height)
            bmp.Save(Path.Combine("icons", name), Imaging.ImageFormat.Png)
        End Using
    End Sub

    Friend Shared Function Shown() As Form2
        Dim form As Form2 = Global.WindowsApplication16.My.Forms.Form2
        form.Show()
        Return form
    End Function

    Friend Shared Sub Handle(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, e})
    End Sub

    ''' <summary>Double-clicks the file selected in Listbox1 and returns the stamp it opens.</summary>
    Friend Shared Function OpenStamp(ByVal form As Form2) As Form3
        Handle(form, "ListBox1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Return Application.OpenForms.OfType(Of Form3).Last()
    End Function

    <Fact>
    Public Sub StartListsEveryFileUnderIcons()
        MakeImage("a.png", 10, 10)
        MakeImage(Path.Combine("sub", "b.png"), 10, 10)

        Dim form = Shown()

        Assert.Equal({"./icons/a.png", "./icons/sub/b.png"}, form.Listbox1.Items.Cast(Of String).Select(Function(s) s.Replace("\", "/")).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub StartWithoutIconsFolderOpensWithEmptyList()
        Directory.Delete("icons", True)

        Dim form = Shown()

        Assert.True(form.Visible)
        Assert.Empty(form.Listbox1.Items)
    End Sub

    <Fact>
    Public Sub PickingAFileShowsItInThePreview()
        MakeImage("a.png", 10, 10)
        MakeImage("b.png", 10, 10)
        Dim form = Shown()

        form.Listbox1.SelectedIndex = 1

        Assert.Equal(form.Listbox1.Items(1), form.PictureBox1.ImageLocation)
    End Sub

    <Fact>
    Public Sub ReloadListsAFileAddedAfterTheStart()
        MakeImage("a.png", 10, 10)
        Dim form = Shown()
        MakeImage("new.png", 10, 10)

        form.Button1.PerformClick()

        Assert.Equal(2, form.Listbox1.Items.Count)
        Assert.Contains(form.Listbox1.Items.Cast(Of String), Function(s) s.EndsWith("new.png"))
    End Sub

    <Fact>
    Public Sub ListToggleWidensAndNarrowsTheWindow()
        Dim form = Shown()

        form.Button2.PerformClick()
        Assert.Equal(542, form.Width)
        Assert.Equal("リスト非表示", form.Button2.Text)

        form.Button2.PerformClick()
        Assert.Equal(343, form.Width)
        Assert.Equal("リスト表示", form.Button2.Text)
    End Sub

    <Fact>
    Public Sub DraggingAStampMovesItByTheMouseOffset()
        MakeImage("a.png", 30, 20)
        Dim form = Shown()
        form.Listbox1.SelectedIndex = 0
        Dim stamp = OpenStamp(form)
        Dim start = stamp.Location
        Dim raise = Sub(name As String, e As MouseEventArgs) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(stamp, {e})

        raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        raise("OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 25, 17, 0))

        Assert.Equal(New Point(start.X + 15, start.Y + 7), stamp.Location)
    End Sub
End Class
