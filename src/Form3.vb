' Shows an image file as a borderless, per-pixel-alpha layered window that the user can drag, zoom
' and close. On load it copies the path selected in Form2.Listbox1, decodes the file and pushes it
' to the screen through SetLayeredWindow, which draws with UpdateLayeredWindow instead of normal
' painting. H and W hold the current display size that Load, def and every zoom handler share, and
' each zoom reopens the file at str and rescales the original to the new size. Closing removes the
' matching entry from Form2.ListBox2 before the window closes.
Imports System
Imports System.Runtime.InteropServices
Public Class Form3

    ''' <summary>
    ''' Current displayed height and width in pixels; zoom steps multiply the previous value, and
    ''' assigning the Double result to Integer rounds it.
    ''' </summary>
    Dim H As Integer = 1
    Dim W As Integer = 1
    ''' <summary>
    ''' Image file path copied from Form2 at load; every rescale decodes this file again.
    ''' </summary>
    Dim str As String


    ' SourceConstantAlpha 透明度下限(0ならすべてが透明となる)
    ' BlendOp             ALWAYS 0 (デフォルト値)
    ' BlendFlags          0 (通常の指定値)
    ' AlphaFormat         1 アルファを使うときは、1を指定する。指定しないときは 0
    Public Const AC_SRC_OVER As Byte = &H0
    Public Const AC_SRC_ALPHA As Byte = &H1
    ''' <summary>
    ''' Tells UpdateLayeredWindow to use the BLENDFUNCTION rather than a color key, so the crKey
    ''' argument of 0 has no effect.
    ''' </summary>
    Public Const ULW_ALPHA As Integer = &H2

    Public Sub New()
        InitializeComponent()
        ' MouseDown is wired here rather than with Handles; it records the grab point that
        ' MouseMove needs.
        AddHandler MyBase.MouseDown, AddressOf Form3_MouseDown
    End Sub

#Region "DllImport"
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr

    End Function

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function CreateCompatibleDC(ByVal hdc As IntPtr) As IntPtr

    End Function

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function SelectObject(ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr

    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer

    End Function

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function DeleteObject(ByVal hobject As IntPtr) As Integer

    End Function

    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function DeleteDC(ByVal hdc As IntPtr) As Integer

    End Function


    ''' <param name="pptDst">新しい画面上のビットマップ元の固定座標を指定</param>
    ''' <param name="psize">新しいビットマップサイズを指定</param>
    ''' <param name="hdcSrc">ビットマップの取得元のデバイスコンテキストを指定</param>
    ''' <param name="pptSrc">ビットマップの取得元の座標を指定</param>
    ''' <param name="crKey">キーを指定</param>
    ''' <param name="pblend">レイヤードウィンドウの透明度を指定</param>
    ''' <param name="dwFlags">透明にする方法を指定</param>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function UpdateLayeredWindow( _
    ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, _
    <[In]()> ByRef pptDst As Point, <[In]()> ByRef psize As Size, _
    ByVal hdcSrc As IntPtr, _
    <[In]()> ByRef pptSrc As Point, _
    ByVal crKey As Integer, <[In]()> ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer _
  ) As Integer

    End Function
#End Region

    Private mousePoint As Point

    ''' <summary>
    ''' Makes srcBitmap the window's entire contents: the bitmap is selected into a memory DC
    ''' compatible with the screen, and UpdateLayeredWindow copies it with per-pixel alpha. The form
    ''' is resized to the bitmap first, so pptDst keeps the current top-left corner and psize equals
    ''' the bitmap size.
    ''' </summary>
    Sub SetLayeredWindow(ByVal srcBitmap As Bitmap)
        ' 変数宣言
        Dim screenDc As IntPtr = IntPtr.Zero
        Dim memDc As IntPtr = IntPtr.Zero
        Dim hBitmap As IntPtr = IntPtr.Zero
        Dim oldBitmap As IntPtr = IntPtr.Zero

        Try
            ' 描画先デバイスコンテキスト取得
            screenDc = GetDC(IntPtr.Zero)
            ' デバイスコンテキストと互換性があるデバイスコンテキストを作成する
            memDc = CreateCompatibleDC(screenDc)
            ' ビットマップから GDI+ オブジェクトハンドルを取得
            hBitmap = srcBitmap.GetHbitmap(Color.FromArgb(0))
            ' ビットマップを、メモリ デバイス コンテキストに選択
            oldBitmap = SelectObject(memDc, hBitmap)

            Dim bf As New BLENDFUNCTION()
            bf.BlendOp = AC_SRC_OVER
            bf.BlendFlags = 0
            bf.SourceConstantAlpha = 255
            ' Per-pixel alpha from the bitmap combined with a constant alpha of 255, so the
            ' image's own transparency decides what shows through.
            bf.AlphaFormat = AC_SRC_ALPHA
            ' ビットマップのサイズを更新
            Me.Size = New Size(srcBitmap.Width, srcBitmap.Height)

            Dim pptDst As New Point(Me.Left, Me.Top)
            Dim psize As New Size(Me.Width, Me.Height)
            Dim pptSrc As New Point(0, 0)
            ' Relies on the WS_EX_LAYERED style that CreateParams adds when the window is created.
            UpdateLayeredWindow(Me.Handle, screenDc, pptDst, psize, memDc, pptSrc, 0, bf, ULW_ALPHA)
        Finally
            ' 描画終了に伴うリソースを全て解放する
            If screenDc <> IntPtr.Zero Then
                ReleaseDC(IntPtr.Zero, screenDc)
            End If

            ' The original bitmap must be selected back into memDc before hBitmap is deleted,
            ' because a GDI bitmap still selected into a DC cannot be deleted; memDc itself is
            ' deleted only after that.
            If hBitmap <> IntPtr.Zero Then
                SelectObject(memDc, oldBitmap)
                DeleteObject(hBitmap)
            End If

            If memDc <> IntPtr.Zero Then
                DeleteDC(memDc)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Adds the layered extended style at window creation and strips the border, dialog-frame and
    ''' sizing-frame bits, so the image window has no frame even when a border style is set.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_LAYEREDスタイルを追加
            cp.ExStyle = cp.ExStyle Or &H80000
            ' 枠がある場合
            If Me.FormBorderStyle <> Windows.Forms.FormBorderStyle.None Then
                ' WS_BORDER スタイルがある場合は削除
                cp.Style = cp.Style And (Not &H800000)
                ' WS_DLGFRAME スタイルがある場合は削除
                cp.Style = cp.Style And (Not &H400000)
                ' WS_THICKFRAME スタイルがある場合は削除
                cp.Style = cp.Style And (Not &H40000)
            End If

            Return cp
        End Get
    End Property

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        str = Form2.Listbox1.Text

        ' When the shared flag is set, this window shows the image at 70% and clears the flag, so
        ' windows opened afterwards start at full size. Example: a 1000x800 image gives W=700,
        ' H=560.
        If flg = True Then
            Try
                Dim Bmp As New Bitmap(str)
                H = Bmp.Height * 0.7
                W = Bmp.Width * 0.7

                Dim Bmp2 As New Bitmap(Bmp, W, H)
                SetLayeredWindow(Bmp2)
                flg = False
            Catch
                MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Else

            Try
                Dim Bmp As New Bitmap(str)
                H = Bmp.Height
                W = Bmp.Width
                SetLayeredWindow(Bmp)
            Catch ex As Exception
                MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Double-click closing works only while Form2.CheckBox1 is checked; with Shift held it asks
    ''' Form2 to close everything for TextBox1's value, otherwise only this window's entry is
    ''' removed.
    ''' </summary>
    Private Sub Form3_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDoubleClick

        If Form2.CheckBox1.Checked = True Then
            If My.Computer.Keyboard.ShiftKeyDown Then
                Form2.All_Del2(TextBox1.Text)

            Else
                Call del()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the cursor position, in client coordinates, when the left button goes down.
    ''' </summary>
    Private Sub Form3_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Because the form moves with the cursor, the client-space offset from the grab point is how
    ''' far to shift it. Example: grabbed at (10,10) with the cursor now at (15,12), the form moves
    ''' 5 right and 2 down.
    ''' </summary>
    Private Sub Form3_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            '左ボタンが押されているか確認する

            'フォームの位置を移動する

            Me.Left += e.X - mousePoint.X

            Me.Top += e.Y - mousePoint.Y

        End If

    End Sub

    ''' <summary>
    ''' Opens an empty plain Form titled like this window when the clicked item is named
    ''' newWindowMenuItem; any other item does nothing.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        Dim newForm As Form

        Select Case e.ClickedItem.Name
            Case "newWindowMenuItem"

                newForm = New Form

                newForm.Text = Me.Text

                newForm.Show()

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Looks for the Form2.ListBox2 entry equal to TextBox2.Text, a hyphen and this window's path,
    ''' e.g. 3-C:\a.png. The loop bound comes from a string snapshot of the items. The first match
    ''' is removed and the window closes with 0 returned; otherwise 1 is returned and the window
    ''' stays open.
    ''' </summary>
    Public Function del()
        Dim entries() As String
        entries = DirectCast(ArrayList.Adapter(Form2.ListBox2.Items).ToArray(GetType(String)), String())

        For i As Integer = 0 To entries.Length - 1
            If Form2.ListBox2.Items(i) = TextBox2.Text & "-" & Me.str And Form2.ListBox2.Items.Count > 0 Then
                Form2.ListBox2.Items.RemoveAt(i)

                Me.Close()
                Return 0
            End If
        Next i

        Return 1
    End Function

    ''' <summary>
    ''' Goes through del, so a window whose entry is not found in Form2.ListBox2 stays open.
    ''' </summary>
    Private Sub 閉じるToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 閉じるToolStripMenuItem.Click
        Call del()
    End Sub

    Private Sub 拡大ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大ToolStripMenuItem.Click
        Try
            Dim Bmp As New Bitmap(str)

            ' Grows 10% from the current size, not from the original: a width of 700 becomes 770.
            H = H * 1.1
            W = W * 1.1

            Dim Bmp2 As New Bitmap(Bmp, W, H)
            SetLayeredWindow(Bmp2)
            Bmp2.Dispose()
            Bmp.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub 縮小ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 縮小ToolStripMenuItem.Click
        Try
            Dim Bmp As New Bitmap(str)

            ' Shrinks 10% from the current size, so zooming in and back out does not return
            ' exactly, e.g. 700 to 770 to 693.
            H = H * 0.9
            W = W * 0.9
            Dim Bmp2 As New Bitmap(Bmp, W, H)
            SetLayeredWindow(Bmp2)
            Bmp2.Dispose()
            Bmp.Dispose()
        Catch ex As Exception
            MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub 標準に戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 標準に戻すToolStripMenuItem.Click
        def()
    End Sub

    ''' <summary>
    ''' Restores the file's native pixel size by resetting H and W from the decoded image; returns 0
    ''' whether or not loading succeeds.
    ''' </summary>
    Public Function def()
        Try
            Dim Bmp As New Bitmap(str)
            H = Bmp.Height
            W = Bmp.Width
            Dim Bmp2 As New Bitmap(Bmp, W, H)
            SetLayeredWindow(Bmp2)
        Catch ex As Exception
            MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Wheel down shrinks by 10% and wheel up grows by 10%, each rescaling the reopened original
    ''' file; a delta of zero changes nothing.
    ''' </summary>
    Private Sub Form3_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If e.Delta < 0 Then
            Try
                Dim Bmp As New Bitmap(str)
                H = H * 0.9
                W = W * 0.9
                Dim Bmp2 As New Bitmap(Bmp, W, H)
                SetLayeredWindow(Bmp2)
                Bmp2.Dispose()
                Bmp.Dispose()
            Catch EX1 As Exception
                MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        If e.Delta > 0 Then
            Try
                Dim Bmp3 As New Bitmap(str)
                H = H * 1.1
                W = W * 1.1
                Dim Bmp4 As New Bitmap(Bmp3, W, H)
                SetLayeredWindow(Bmp4)
                Bmp4.Dispose()
                Bmp3.Dispose()
            Catch EX2 As Exception
                MessageBox.Show("画像がない" & vbNewLine & vbNewLine & "かな", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub 同じ画像を閉じるToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 同じ画像を閉じるToolStripMenuItem.Click
        ' Same as a Shift double-click, but without requiring Form2.CheckBox1 to be checked.
        Form2.All_Del2(TextBox1.Text)
    End Sub

#Region "構造体"
    ''' <summary>
    ''' Sequential layout packed to one byte so the four fields match the native four-byte structure
    ''' passed by reference to UpdateLayeredWindow.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
  Public Structure BLENDFUNCTION
        ''' <summary>ソースの描画方法を指定する</summary>
        Public BlendOp As Byte
        ''' <summary>常に0を指定</summary>
        Public BlendFlags As Byte
        ''' <summary>透明度を指定(0 で完全透明～255 で完全不透明)</summary>
        Public SourceConstantAlpha As Byte
        ''' <summary>ビットマップにアルファチャンネルを持っている場合にのみAC_SRC_ALPHAを指定</summary>
        Public AlphaFormat As Byte
    End Structure
#End Region

End Class
