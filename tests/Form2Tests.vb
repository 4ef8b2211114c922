Imports System.IO

''' <summary>The main window's jobs, through Form2's default instance as the program uses it.</summary>
Public Class Form2Tests
    Inherits IconsFolder

    <Fact>
    Public Sub StartListsEveryFileUnderIcons()
        ' One file sits in icons/ and one in its sub folder, so the listing must take in sub
        ' folders too.
        MakeImage("a.png", 10, 10)
        MakeImage(Path.Combine("sub", "b.png"), 10, 10)

        Dim form = Shown()

        ' Backslashes become slashes and the items are sorted before the compare, so the test
        ' holds whatever separator and order the listing gives; each item keeps the ./icons/
        ' prefix.
        Assert.Equal({"./icons/a.png", "./icons/sub/b.png"}, form.Listbox1.Items.Cast(Of String).Select(Function(s) s.Replace("\", "/")).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub StartWithoutIconsFolderOpensWithEmptyList()
        ' The base class made icons/, so it is removed here so that the form starts with no folder
        ' at all.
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

        Pick(form, "b.png")

        ' The preview loads the selected item's text as its path, so ImageLocation equals
        ' Listbox1.Text.
        Assert.Equal(form.Listbox1.Text, form.PictureBox1.ImageLocation)
        Assert.EndsWith("b.png", form.PictureBox1.ImageLocation)
    End Sub

    <Fact>
    Public Sub ReloadListsAFileAddedAfterTheStart()
        MakeImage("a.png", 10, 10)
        Dim form = Shown()
        MakeImage("new.png", 10, 10)

        ' Button1 reads the folder again: a.png from the start plus new.png added later gives two
        ' items.
        form.Button1.PerformClick()

        Assert.Equal(2, form.Listbox1.Items.Count)
        Assert.Contains(form.Listbox1.Items.Cast(Of String), Function(s) s.EndsWith("new.png"))

        ' With the folder gone, a second reload must leave the window open.
        Directory.Delete("icons", True)
        form.Button1.PerformClick()
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub ListToggleWidensAndNarrowsTheWindow()
        Dim form = Shown()

        ' Each click flips between the two widths and the two captions, and the first click goes
        ' to 542.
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
        Dim stamp = OpenStamp(Shown(), "a.png")
        Dim start = stamp.Location

        ' Pressing at (10, 10) and moving to (25, 17) is an offset of 15 by 7, which the stamp's
        ' location takes on.
        Raise(stamp, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Raise(stamp, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 25, 17, 0))

        Assert.Equal(New Point(start.X + 15, start.Y + 7), stamp.Location)
    End Sub
End Class
