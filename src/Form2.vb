' Lists every file under the icons folder beside a preview and opens a new Form3 window for the
' selected file on each double-click. Each window is stored in f at index i, and ListBox2 gets an
' "index-path" entry so the menu handlers can find the window again. Windows are also named "f"
' plus index plus path, which lets the bulk routines match them by file. Every handler swallows
' exceptions in an empty Catch.
Imports System.IO

Public Class Form2

    ''' <summary>
    ''' Next free slot in f and the number shown in ListBox2; it only increases, and only after a
    ''' window is fully set up.
    ''' </summary>
    Dim i As Integer = 0
    ''' <summary>
    ''' Holds indices 0 to 10000; once i passes 10000 the assignment throws and the Catch skips
    ''' opening.
    ''' </summary>
    Dim f(10000) As Form3
    Private Sub ListBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Listbox1.MouseDoubleClick

        ' Shift is tested before Ctrl, so a Shift+Ctrl double-click runs All_Del only.
        If My.Computer.Keyboard.ShiftKeyDown Then
            All_Del()
            Exit Sub
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            disp()
            Exit Sub
        End If

        Try
            f(i) = New Form3

            ListBox2.Items.Add(i & "-" & Listbox1.Text)
            f(i).Show()
            ' With i = 3 and selection "./icons/a.png", Name becomes "f3./icons/a.png" and
            ' ListBox2 shows "3-./icons/a.png".
            f(i).Name = "f" & i & Listbox1.Text
            f(i).TextBox1.Text = Listbox1.Text
            f(i).TextBox2.Text = i
            i = i + 1
        Catch

        End Try

    End Sub
    Public Property listBoxText() As String
        Get
            Return Me.Listbox1.Text
        End Get
        Set(ByVal Value As String)
            Me.Listbox1.Text = Value
        End Set
    End Property


    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim files() As String

            files = System.IO.Directory.GetFiles("./icons/", "*", SearchOption.AllDirectories)

            ' listBox 追加 
            Listbox1.Items.AddRange(files)
            ' Selects the second entry, which triggers the preview; with fewer than two files this
            ' throws and the list stays unselected.
            Listbox1.SelectedItem = Listbox1.Items.Item(1)

        Catch

        End Try


    End Sub

    Private Sub Listbox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Listbox1.SelectedIndexChanged
        PictureBox1.ImageLocation = Listbox1.Text

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            Dim files() As String
            files = System.IO.Directory.GetFiles("./icons", "*", SearchOption.AllDirectories)
            ' Clearing first keeps a reload from duplicating entries; nothing is reselected
            ' afterwards.
            Listbox1.Items.Clear()
            Listbox1.Items.AddRange(files)
        Catch

        End Try

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        ' The button caption doubles as the toggle state.
        If Button2.Text = "リスト表示" Then
            Me.Width = 542
            Button2.Text = "リスト非表示"
        Else
            Me.Width = 343
            Button2.Text = "リスト表示"
        End If

    End Sub


    Private Sub 閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click

        Try
            Dim l As String = ListBox2.Text
            ' The text before the first hyphen is always the index, so hyphens inside the path do
            ' not matter.
            f(Integer.Parse(l.Split("-"c)(0))).Close()
            ListBox2.Items.Remove(ListBox2.SelectedItem)
        Catch

        End Try

    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged

    End Sub

    Private Sub 標準に戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 標準に戻すToolStripMenuItem.Click
        Try
            Dim l As String = ListBox2.Text
            f(Integer.Parse(l.Split("-"c)(0))).def()
        Catch

        End Try
    End Sub

    Public Sub All_Del()

        ' Runs to i inclusive; slot i is still empty and the Nothing check skips it. Only windows
        ' opened for the file now selected in Listbox1 match.
        For q = 0 To i
            If f(q) Is Nothing Then Continue For

            If f(q).Name = "f" & q & Listbox1.Text Then
                f(q).del()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as All_Del but matches the given path instead of the current selection.
    ''' </summary>
    Public Sub All_Del2(ByVal str As String)

        For q = 0 To i
            If f(q) Is Nothing Then Continue For

            If f(q).Name = "f" & q & str Then
                f(q).del()
            End If
        Next
    End Sub

    Private Sub 一斉に閉じるShiftﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 一斉に閉じるShiftﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem.Click
        All_Del()
    End Sub
    Public Sub disp()

        Try
            ' Sets flg before creating the window; otherwise identical to the plain double-click
            ' path.
            flg = True
            f(i) = New Form3

            ListBox2.Items.Add(i & "-" & Listbox1.Text)
            f(i).Show()
            f(i).Name = "f" & i & Listbox1.Text
            f(i).TextBox1.Text = Listbox1.Text
            f(i).TextBox2.Text = i
            i = i + 1
        Catch

        End Try

    End Sub
    Private Sub 表示CtrlﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示CtrlﾀﾞﾌﾞﾙｸﾘｯｸToolStripMenuItem.Click
        disp()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Unlike All_Del, calls del on every stored window regardless of file.
        For q = 0 To i

            If f(q) Is Nothing Then Continue For
            f(q).del()


        Next
    End Sub
End Class
