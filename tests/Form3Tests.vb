''' <summary>
''' The stamp window's jobs, on real Form3 windows opened from Form2's default instance. They need
''' the user32.dll/gdi32.dll stand-in of stubs/ installed.
''' </summary>
Public Class Form3Tests
    Inherits IconsFolder

    ''' <summary>
    ''' The stamps are checked against these sizes, 300 by 200 and 40 by 30.
    ''' </summary>
    Public Sub New()
        MakeImage("a.png", 300, 200)
        MakeImage("b.png", 40, 30)
    End Sub

    Private Shared Function Entries(ByVal form As Form2) As String()
        Return form.ListBox2.Items.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub OpeningAStampTakesTheImageSizeAndListsIt()
        Dim form = Shown()
        Dim first = OpenStamp(form, "a.png")
        Dim second = OpenStamp(form, "b.png")

        Assert.Equal(New Size(300, 200), first.Size)
        Assert.Equal(New Size(40, 30), second.Size)
        ' Each ListBox2 entry is a running number, a hyphen and the stamp's TextBox1 text, which
        ' holds the file path.
        Assert.Equal({"0-" & first.TextBox1.Text, "1-" & second.TextBox1.Text}, Entries(form))
        Assert.EndsWith("a.png", first.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub OpenSmallerShrinksOnlyTheNextStamp()
        Dim form = Shown()
        Pick(form, "a.png")

        ' This item opens the picked file at 70 percent, so 300 by 200 becomes 210 by 140; the
        ' next ordinary open is back at full size.
        form.表示CtrlﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem.PerformClick()
        Dim smaller = Application.OpenForms.OfType(Of Form3).Last()
        Dim after = OpenStamp(form, "a.png")

        Assert.Equal(New Size(210, 140), smaller.Size)
        Assert.Equal(New Size(300, 200), after.Size)
        Assert.Equal(2, Entries(form).Length)
    End Sub

    <Fact>
    Public Sub ZoomStepsByTenPercentAndResetBringsBackTheFileSize()
        Dim form = Shown()
        Dim stamp = OpenStamp(form, "a.png")

        ' Steps scale the current size: 300 by 200 grows to 330 by 220, and ten percent less of
        ' that is 297 by 198, not 300 by 200.
        stamp.拡大ToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(330, 220), stamp.Size)
        stamp.縮小ToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(297, 198), stamp.Size)
        stamp.標準に戻すToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(300, 200), stamp.Size)

        ' A wheel delta of 120 zooms in and -120 zooms out, by the same steps as the menu.
        Raise(stamp, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        Assert.Equal(New Size(330, 220), stamp.Size)
        Raise(stamp, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal(New Size(297, 198), stamp.Size)

        ' With nothing selected in ListBox2, the main window's reset changes nothing; once entry 0
        ' is selected, it resets that stamp.
        form.標準に戻すToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(297, 198), stamp.Size)
        form.ListBox2.SelectedIndex = 0
        form.標準に戻すToolStripMenuItem.PerformClick()
        Assert.Equal(New Size(300, 200), stamp.Size)
    End Sub

    <Fact>
    Public Sub ClosingOneStampRemovesOnlyItsEntry()
        Dim form = Shown()
        Dim byMenu = OpenStamp(form, "a.png")
        Dim byDoubleClick = OpenStamp(form, "a.png")
        Dim byList = OpenStamp(form, "b.png")
        Dim kept = OpenStamp(form, "b.png")

        ' Stamps close from their own menu, by a double-click on the stamp, and from the main
        ' window's menu on the selected entry.
        byMenu.閉じるToolStripMenuItem.PerformClick()
        Raise(byDoubleClick, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        form.ListBox2.SelectedIndex = 0
        form.閉じるToolStripMenuItem.PerformClick()

        Assert.True(byMenu.IsDisposed And byDoubleClick.IsDisposed And byList.IsDisposed)
        ' Numbers are not reused after a close, so the last stamp keeps 3.
        Assert.Equal({"3-" & kept.TextBox1.Text}, Entries(form))

        ' With CheckBox1 cleared, a double-click no longer closes a stamp.
        form.CheckBox1.Checked = False
        Raise(kept, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.False(kept.IsDisposed)
    End Sub

    <Fact>
    Public Sub ClosingAnImageClosesEveryStampOfItAndNoOther()
        Dim form = Shown()
        Dim a1 = OpenStamp(form, "a.png")
        Dim b1 = OpenStamp(form, "b.png")
        Dim a2 = OpenStamp(form, "a.png")
        Dim b2 = OpenStamp(form, "b.png")

        a1.同じ画像を閉じるToolStripMenuItem.PerformClick()
        Assert.True(a1.IsDisposed And a2.IsDisposed)
        Assert.Equal({"1-" & b1.TextBox1.Text, "3-" & b2.TextBox1.Text}, Entries(form))

        Dim a3 = OpenStamp(form, "a.png")
        Pick(form, "b.png")
        ' This closes every stamp of the file picked in Listbox1; a3 got number 4 because the
        ' counter kept counting past the closed stamps.
        form.一斉に閉じるShiftﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem.PerformClick()
        Assert.True(b1.IsDisposed And b2.IsDisposed)
        Assert.False(a3.IsDisposed)
        Assert.Equal({"4-" & a3.TextBox1.Text}, Entries(form))
    End Sub

    <Fact>
    Public Sub DeleteAllClosesEveryStamp()
        Dim form = Shown()
        Dim stamps = {OpenStamp(form, "a.png"), OpenStamp(form, "b.png")}

        ' Button3 closes every open stamp and empties ListBox2.
        form.Button3.PerformClick()

        Assert.All(stamps, Sub(stamp) Assert.True(stamp.IsDisposed))
        Assert.Empty(Entries(form))
    End Sub
End Class
