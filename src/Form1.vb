' Crops a rectangle out of a still image or a captured web page and puts it on the clipboard or in
' a file. The source image sits in PictureBox2 inside Panel1. Four bars form the crop frame, and
' Wakumv places them from the move-handle position (mvX, mvY) and the sizes in Yokox and Tatey.
' The crop is read from the frame's inner top-left corner, converted to image pixels. A magnifier
' (Rupe) shows a 20 by 20 pixel box at ten times scale through KdWakumv and Kakudai. The flag wbon
' switches between a still image, a live WebView2 page and a frozen page capture, and Awase must
' run after each new source.
Imports System.Drawing.Imaging
Imports Microsoft.Web.WebView2.Core
Imports System.IO
Imports System.Media

Public Class Form1


    ''' <summary>
    ''' Stays 0 until Awase first lays out a source. Until then the resize handlers and a press on
    ''' the corner handle do nothing.
    ''' </summary>
    Public st As Integer = 0
    Public DX As Integer
    Public DY As Integer
    ''' <summary>
    ''' MX and MY hold the grab point inside a resize handle. Release or leave resets both to 0, and
    ''' the move handlers treat 0 as no drag.
    ''' </summary>
    Public MX As Integer
    Public MY As Integer
    ''' <summary>
    ''' WX and WY hold the grab offset inside the frame's move handle. While either is above 0, the
    ''' MouseMove handlers below move the frame, and every MouseUp and the KeyUp handler clear them.
    ''' </summary>
    Public WX As Integer
    Public WY As Integer
    Public DWX As Integer
    Public DWY As Integer
    ''' <summary>
    ''' RMX and RMY hold the cursor position, in form coordinates, where a drag on the magnifier
    ''' started; 0 in both means no drag. KWX and KWY keep the magnifier box's edges from that
    ''' moment.
    ''' </summary>
    Public RMX As Single
    Public RMY As Single
    Public KWX As Integer
    Public KWY As Integer
    ''' <summary>
    ''' Cursor position at a press on Button1. The magnifier window follows the mouse only while
    ''' both values are above 0.
    ''' </summary>
    Public KDMX As Integer
    Public KDMY As Integer
    Public sax As Integer = 0
    Public say As Integer = 0
    ''' <summary>
    ''' Flips between 0 and 1 on each CheckBox3 click to choose one of the two background color
    ''' sets.
    ''' </summary>
    Public bkcolor As Integer = 0
    ''' <summary>
    ''' Set to 1 while the magnifier is shown. Kakudai returns at once when it is 0, and the
    ''' frame-moving code updates the magnifier box only when it is 1.
    ''' </summary>
    Public rpon As Integer
    ''' <summary>
    ''' When 1, hover hints show in Setumei and the instruction line Setumeia is visible. CheckBox2
    ''' flips it.
    ''' </summary>
    Public stm As Integer = 1
    Public ctrp As Integer
    Public wkck As Integer = 0
    ''' <summary>
    ''' 0 for a still image and 1 for a live page in WebView21. 2 means a captured page is shown in
    ''' front of the web view during a frame move or while Ctrl is held, and the MouseUp and KeyUp
    ''' handlers turn 2 back into 1.
    ''' </summary>
    Public wbon As Integer = 0
    ''' <summary>
    ''' Index of the newest entry in bkurl. The menu items reset it to 0, each completed navigation
    ''' adds 1, and the back button subtracts 2.
    ''' </summary>
    Public bksu As Integer
    ''' <summary>
    ''' Requested form position of the frame's move handle. Wakumv clamps it before placing the
    ''' frame.
    ''' </summary>
    Public mvX As Short
    Public mvY As Short
    ''' <summary>
    ''' Top-left corner of the 20 by 20 magnifier box in form coordinates. KdWakumv clamps it inside
    ''' the frame.
    ''' </summary>
    Public kdmvX As Short
    Public kdmvY As Short
    Public pX As Short
    Public pY As Short

    ''' <summary>
    ''' Web history, with indices 0..300 at first and more as it grows. Slot 0 holds the start
    ''' address set by the menu item, and the first completed navigation writes it again into slot 1.
    ''' </summary>
    Public bkurl(300) As String

    Private player As System.Media.SoundPlayer = Nothing

    ''' <summary>
    ''' Runs when the user confirms a name in the dialog opened by Gsave_Click. It repeats Cbcopy's
    ''' crop: a Yokox by Tatey bitmap is filled from PictureBox2's image, starting at the frame's
    ''' inner top-left, and kept in the hidden PictureBox1. That bitmap is then cloned and written
    ''' in the format named by the file extension.
    ''' </summary>
    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        PictureBox1.Image = Nothing
        PictureBox1.Width = Yokox.Value
        PictureBox1.Height = Tatey.Value

        Dim Simg As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g2 As Graphics = Graphics.FromImage(Simg)
        Dim oImage As New Bitmap(PictureBox2.Image)

        ' Converts the frame's inner left edge from form coordinates to image pixels by removing
        ' Panel1's and PictureBox2's offsets. With Panel1.Left 30, PictureBox2.Left 0 and
        ' Wakuleft.Right 130, the crop starts at image column 100.
        Dim x As Integer = Wakuleft.Right - PictureBox2.Left - Panel1.Left
        ' Wakumv puts Wakutop's bottom at Wakuleft's top, so this is the crop's top row. With mvY
        ' at its minimum 68 and Panel1.Top 83, y is 83 - 0 - 83 = 0.
        Dim y As Integer = Wakutop.Bottom - PictureBox2.Top - Panel1.Top
        Dim trimRect As New Rectangle(x, y, PictureBox1.Width, PictureBox1.Height)
        Dim r As New Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height)
        ' Source and destination rectangles are the same size, so pixels are copied one to one
        ' with no scaling.
        g2.DrawImage(oImage, r, trimRect, GraphicsUnit.Pixel)
        g2.Dispose()
        oImage.Dispose()
        PictureBox1.Image = Simg

        Dim tyoubn As New Bitmap(PictureBox1.Image)

        '切り抜き範囲を指定
        Dim rectRn As New RectangleF(0, 0, Yokox.Value, Tatey.Value)
        '切り抜き範囲
        Dim canvasRn As Bitmap = tyoubn.Clone(rectRn, tyoubn.PixelFormat)
        Dim ext As String = System.IO.Path.GetExtension(SaveFileDialog1.FileName)

        Try
            ' The extension is compared in upper case, so .png and .PNG both match. Any other
            ' extension leaves the file unwritten and shows no message.
            Select Case ext.ToUpper()
                Case ".PNG"
                    canvasRn.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
                Case ".JPEG"
                    canvasRn.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
                Case ".JPG"
                    canvasRn.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Jpeg)
                Case ".GIF"
                    canvasRn.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Gif)
                Case ".BMP"
                    canvasRn.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
            End Select
        Catch ex As Exception
            ' Any exception from Save ends here, and the message asks the user to paste the image
            ' into a paint program instead.
            MessageBox.Show("何らかの理由で保存できません。" & vbCr & "ペイントに貼り付けて保存して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Only the two working bitmaps are released; Simg stays alive as PictureBox1's image.
        tyoubn.Dispose()
        canvasRn.Dispose()

        ButtonEx1.Focus()
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Moved outside the visible area so it can hold keyboard focus unseen. Most handlers hand
        ' focus back to it so that its KeyDown gets the arrow keys and Ctrl shortcuts.
        ButtonEx1.Top = -100
        ' 15 and 68 are the lowest handle coordinates Wakumv accepts.
        mvX = 15
        mvY = 68
        Kdleft.Left = -2
        Kdleft.Top = -2
        rpon = 0
        ' The crop frame starts at 50 by 50 pixels.
        Yokox.Value = 50
        Tatey.Value = 50
        PictureBox2.AllowDrop = True
        Panel1.AllowDrop = True

    End Sub

    ''' <summary>
    ''' Runs after a user resize ends and enforces an 800 by 600 minimum. Panel1 is then made 50
    ''' pixels larger than the form each way, and the web view gets the form size less 50 wide and
    ''' 125 high.
    ''' </summary>
    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If st = 0 Then Exit Sub

        '最小サイズ
        If Width < 800 Then Width = 800
        If Height < 600 Then Height = 600
        Panel1.Width = Width + 50
        Panel1.Height = Height + 50
        If wbon = 1 Then
            WebView21.Width = Width - 50
            WebView21.Height = Height - 125
        End If

    End Sub

    ''' <summary>
    ''' Applies the same sizes on every size change, including maximize, but without the minimum. If
    ''' the magnifier would stick out past the form's right or bottom edge, it goes back to (550,
    ''' 84), with Button1 kept 15 pixels up and left of it.
    ''' </summary>
    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If st = 0 Then Exit Sub

        Panel1.Width = Width + 50
        Panel1.Height = Height + 50
        If wbon = 1 Then
            WebView21.Width = Width - 50
            WebView21.Height = Height - 125
        End If
        If Rupe.Right > Me.Width Or Rupe.Bottom > Me.Height Then
            Rupe.Left = 550
            Rupe.Top = 84
            Button1.Left = Rupe.Left - 15
            Button1.Top = Rupe.Top - 15
        End If
    End Sub

    ''' <summary>
    ''' Continues a frame drag started on Wkmvbtn while the cursor crosses the image. The cursor is
    ''' read in form coordinates rather than from the event, so subtracting the grab offset gives
    ''' the same result whichever control raises the move.
    ''' </summary>
    Private Sub PictureBox2_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove

        Dim CurPos As Point = Me.PointToClient(Cursor.Position)

        If WX > 0 Or WY > 0 Then
            mvX = CurPos.X - WX
            mvY = CurPos.Y - WY
            Wakumv()
            Me.Refresh()
        End If

    End Sub

    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp
        WX = 0
        WY = 0
    End Sub

    ''' <summary>
    ''' Each of the three color buttons recolors all four frame bars; only the color differs.
    ''' </summary>
    Private Sub Wakub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wakub.Click
        Wakuleft.BackColor = Color.Black
        Wakutop.BackColor = Color.Black
        Wakuright.BackColor = Color.Black
        Wakubottom.BackColor = Color.Black
        ButtonEx1.Focus()
    End Sub

    Private Sub Wakur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wakur.Click
        Wakuleft.BackColor = Color.Red
        Wakutop.BackColor = Color.Red
        Wakuright.BackColor = Color.Red
        Wakubottom.BackColor = Color.Red
        ButtonEx1.Focus()

    End Sub

    Private Sub Wakuw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Wakuw.Click
        Wakuleft.BackColor = Color.Yellow
        Wakutop.BackColor = Color.Yellow
        Wakuright.BackColor = Color.Yellow
        Wakubottom.BackColor = Color.Yellow
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Runs on every width change, whether typed or set by code such as the handle drags. The width
    ''' is clamped to the image width. With the square lock (CheckBox1) on, the height is set equal,
    ''' which raises Tatey's handler in turn. The right and bottom bars are then rebuilt around the
    ''' left bar, and the handles and magnifier follow.
    ''' </summary>
    Private Sub Yokox_ValueChanged(sender As Object, e As EventArgs) Handles Yokox.ValueChanged
        If Yokox.Value > PictureBox2.Width Then Yokox.Value = PictureBox2.Width
        If CheckBox1.Checked = True Then Tatey.Value = Yokox.Value
        Wakuleft.Height = Tatey.Value
        Wakutop.Width = Yokox.Value + 4
        ' The right bar starts exactly Yokox pixels past the left bar's inner edge, so the gap
        ' between the two bars is the crop width.
        Wakuright.Left = Wakuleft.Right + Yokox.Value
        Wakuright.Height = Tatey.Value
        ' The bottom bar sits Tatey pixels below the left bar's top, which is the crop's top row,
        ' so the gap is the crop height.
        Wakubottom.Top = Wakuleft.Top + Tatey.Value
        Wakubottom.Width = Yokox.Value + 4
        ' Sikakuhi moves the resize handles onto the new edges. Kakudai redraws the magnifier and
        ' returns at once when the magnifier is off.
        Sikakuhi()
        Kakudai()

        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Mirror of Yokox_ValueChanged for the height, clamped to the image height.
    ''' </summary>
    Private Sub Tatey_ValueChanged(sender As Object, e As EventArgs) Handles Tatey.ValueChanged
        If Tatey.Value > PictureBox2.Height Then Tatey.Value = PictureBox2.Height
        If CheckBox1.Checked = True Then Yokox.Value = Tatey.Value
        Wakuleft.Height = Tatey.Value
        Wakutop.Width = Yokox.Value + 4
        Wakuright.Left = Wakuleft.Right + Yokox.Value
        Wakuright.Height = Tatey.Value
        Wakubottom.Top = Wakuleft.Top + Tatey.Value
        Wakubottom.Width = Yokox.Value + 4
        Sikakuhi()
        Kakudai()
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Pastes a clipboard image as the new source. AutoScroll is off while Awase and Kdz move
    ''' PictureBox2 to the panel's origin and reset the layout, and it is turned back on afterwards.
    ''' </summary>
    Private Sub Gzpast_Click(sender As Object, e As EventArgs) Handles Gzpast.Click
        Panel1.AutoScroll = False
        If Clipboard.ContainsImage = True Then
            'WebView2表示中ならリロード
            If wbon = 1 Then WebView21.Reload()
            wbon = 0
            Dim img As Image
            img = Clipboard.GetImage
            ' A clipboard without an image and a Nothing result both lead to the same warning.
            If img Is Nothing = False Then
                PictureBox2.Visible = True
                PictureBox2.Image = img
                ' Awase lays out the frame for the new image, then Kdz moves the magnifier box to
                ' the frame's handle.
                Awase()
                Kdz()
                TextBox1.Visible = False

            Else
                MessageBox.Show("貼り付ける画像はありません", "画像貼り付け", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Else
            MessageBox.Show("貼り付ける画像はありません", "画像貼り付け", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Panel1.AutoScroll = True

    End Sub

    ''' <summary>
    ''' In web mode the visible page is captured first, because Cbcopy reads only PictureBox2.
    ''' </summary>
    Private Sub Gzcopy_Click(sender As Object, e As EventArgs) Handles Gzcopy.Click
        If wbon = 1 Then
            PictureBox2.Image = webCapture(WebView21)
        End If

        Cbcopy()
        ButtonEx1.Focus()
    End Sub
    ''' <summary>
    ''' Resets the whole layout for a new source, image or web page, and must run after
    ''' PictureBox2.Image or wbon changes. It parks Panel1 and the web view at (30, 83), shows the
    ''' frame and its tools, and clamps the frame size to the image. It also hides the magnifier,
    ''' resets its box and sets st to 1 so the resize handlers start working.
    ''' </summary>
    Sub Awase()
        ' Clears any frame drag still in progress.
        WX = 0
        WY = 0
        Panel1.Left = 30
        Panel1.Top = 83
        WebView21.Left = 30
        WebView21.Top = 83
        PictureBox2.Left = 0
        PictureBox2.Top = 0
        Panel1.Width = Width + 50
        Panel1.Height = Height + 50
        Panel1.Visible = True
        Panel2.Visible = True
        CheckBox2.Visible = True

        TextBox1.Visible = False
        Button2.Visible = False
        Button3.Visible = False

        ' Bars are sized from the current values first. If the clamps below lower a value, they go
        ' through the Value setters, whose change handlers resize the bars again.
        Wakuleft.Height = Tatey.Value
        Wakutop.Width = Yokox.Value + 4
        Wakuright.Height = Tatey.Value
        Wakubottom.Width = Yokox.Value + 4
        If Yokox.Value > PictureBox2.Width Then Yokox.Value = PictureBox2.Width
        If Tatey.Value > PictureBox2.Height Then Tatey.Value = PictureBox2.Height
        Gzsize.Text = Trim(Str(PictureBox2.Width)) & "×" & Trim(Str(PictureBox2.Height))

        ' In web mode PictureBox2 covers the whole form, and the web view gets the same margins as
        ' in the resize handlers.
        If wbon = 1 Then
            PictureBox2.Width = Me.Width
            PictureBox2.Height = Me.Height
            WebView21.Width = Me.Width - 50
            WebView21.Height = Me.Height - 125
        End If


        Wakutop.Visible = True
        Wakuleft.Visible = True
        Wakuright.Visible = True
        Wakubottom.Visible = True
        Wkmvbtn.Visible = True
        Sikaku.Visible = True
        Gzcopy.Visible = True
        Gsave.Visible = True
        Kdkyo.Visible = True
        PictureBox1.Visible = False

        ' The web view is hidden here; the web menu items show it again right after calling Awase.
        WebView21.Visible = False
        ' The single-edge handles appear only when the square lock is off, since each changes one
        ' side alone.
        If CheckBox1.Checked = False Then
            Sikakum.Visible = True
            Sikakud.Visible = True
        End If
        ' Places the frame at the current mvX and mvY, clamped to the new image.
        Wakumv()
        Sikakuhi()
        rpon = 0

        Label4.Visible = True
        Gzsize.Visible = True

        Button1.Visible = False
        Rupe.Visible = False
        Kdleft.Visible = False
        Kdright.Visible = False
        Kdtop.Visible = False
        Kdbottom.Visible = False
        ' Magnifier off and its box reset. KdWakumv's clamp pulls a kdmvX of 0 to the frame's
        ' inner left edge when the magnifier is next shown.
        kdmvX = 0
        kdmvY = 0
        Wkmvbtn.BringToFront()
        Setumeik.Visible = False

        Setumeia.SendToBack()
        ' The instruction line sits 20 pixels above Panel1, just above the image.
        Setumeia.Left = Panel1.Left + 5
        Setumeia.Top = Panel1.Top - 20
        If wbon = 0 Then
            Setumeia.Text = "枠移動(☩ドラッグ or 矢印キー)"
        Else
            Setumeia.Text = "枠移動(☩ドラッグ or 矢印キー)  WEBページ検索可"
        End If

        If stm = 1 Then Setumeia.Visible = True


        st = 1

    End Sub

    ''' <summary>
    ''' Moves the resize handles onto the frame. The corner handle goes where the right and bottom
    ''' bars meet. With the square lock off, the right-edge handle goes halfway down the right bar
    ''' and the bottom-edge handle halfway along the bottom bar.
    ''' </summary>
    Sub Sikakuhi()
        Sikaku.Left = Wakuright.Left
        Sikaku.Top = Wakubottom.Top
        If CheckBox1.Checked = False Then

            Sikakum.Left = Wakuright.Left
            ' The / gives a Double that VB rounds when it is stored as an Integer. With a bar
            ' height of 50, the handle sits 20 pixels below the bar's top.
            Sikakum.Top = Wakuright.Top + (Wakuright.Height / 2) - 5
            Sikakud.Left = Wakubottom.Left + (Wakubottom.Width / 2) - 5
            Sikakud.Top = Wakubottom.Top
        End If
        Sikaku.BringToFront()

        Sikakud.BringToFront()
        Sikakum.BringToFront()
    End Sub

    Private Sub Sikaku_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sikaku.MouseEnter
        Cursor = Cursors.SizeNWSE
    End Sub

    ''' <summary>
    ''' Leaving the handle ends any resize drag, so a mouse that outruns the handle stops resizing.
    ''' </summary>
    Private Sub Sikaku_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sikaku.MouseLeave
        Cursor = Cursors.Default

        Setumei.Visible = False
        MX = 0
        MY = 0
    End Sub

    ''' <summary>
    ''' Records the grab point inside the corner handle; the press is ignored until Awase has set
    ''' st.
    ''' </summary>
    Private Sub Sikaku_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikaku.MouseDown
        If st = 0 Then Exit Sub

        MX = eventArgs.X
        MY = eventArgs.Y

    End Sub

    ''' <summary>
    ''' Corner-handle drag. The handle's new position is its old one plus the mouse's movement
    ''' relative to the grab point, and the crop size is its distance from the frame's inner
    ''' top-left. A press on column 0 or row 0 of the handle leaves MX or MY at 0 and starts no
    ''' drag.
    ''' </summary>
    Private Sub Sikaku_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikaku.MouseMove
        If MX > 0 And MY > 0 Then
            Dim x As Integer
            Dim y As Integer

            x = Sikaku.Left + EventArgs.X - MX
            y = Sikaku.Top + EventArgs.Y - MY
            ' Both sides must stay at least 1 pixel; a move that would make either 0 or negative
            ' is dropped entirely.
            If (x - Wakuleft.Right >= 1) And (y - Wakuleft.Top) >= 1 Then

                If CheckBox1.Checked = False Then

                    Sikaku.Left = x
                    Sikaku.Top = y
                    Yokox.Value = x - Wakuleft.Right
                    Tatey.Value = y - Wakuleft.Top
                Else
                    ' With the square lock the smaller side wins. If the width is smaller, the
                    ' handle follows x and stays on the bottom bar; otherwise it follows y at the
                    ' right bar. For example, dragging to a 40 by 60 box gives 40 by 40.
                    If x - Wakuleft.Right < y - Wakuleft.Top Then
                        Sikaku.Left = x
                        Sikaku.Top = Wakubottom.Bottom

                        Yokox.Value = x - Wakuleft.Right
                        Tatey.Value = Yokox.Value
                    Else

                        Sikaku.Left = Wakuright.Right
                        Sikaku.Top = y
                        Tatey.Value = y - Wakuleft.Top
                        Yokox.Value = Tatey.Value
                    End If
                End If


                Setumei.Visible = False

                ' Repaints at once so the bars keep up with the mouse.
                Me.Refresh()

            End If

        End If

    End Sub

    Private Sub Sikaku_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Sikaku.MouseUp
        MX = 0
        MY = 0
        Setumei.Visible = False
        ButtonEx1.Focus()
    End Sub


    ''' <summary>
    ''' Expands the frame to the whole source: the image size, or the web view's size in web mode.
    ''' It also moves the frame back to the start position, and the ValueChanged handlers still
    ''' clamp the new sizes to PictureBox2.
    ''' </summary>
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        PictureBox2.Left = 0
        PictureBox2.Top = 0
        If wbon = 0 Then
            Yokox.Value = PictureBox2.Width
            Tatey.Value = PictureBox2.Height
        Else
            Yokox.Value = WebView21.Width
            Tatey.Value = WebView21.Height
        End If

        Wakuleft.Height = Tatey.Value
        Wakutop.Width = Yokox.Value + 4
        mvX = 15
        mvY = 68
        Wakumv()
        Sikakuhi()
        CheckBox1.Visible = True
        Setumei.Visible = False
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' The hover handlers below share one label, Setumei. Each places it near its own control with
    ''' its own hint and shows it only when stm is 1, and the matching MouseLeave handlers hide it.
    ''' </summary>
    Private Sub Gzcopy_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Gzcopy.MouseEnter
        Setumei.Left = 292
        Setumei.Top = 27
        Setumei.ForeColor = Color.Black
        Setumei.Text = "切取画像をコピーし、他で貼り付け"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Gzcopy_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Gzcopy.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Gsave_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Gsave.MouseEnter
        Setumei.Left = 236
        Setumei.Top = 27
        Setumei.ForeColor = Color.Black
        Setumei.Text = "切り取り画像の保存"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Gzyomi_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Gzyomi.MouseEnter
        Setumei.Left = 64
        Setumei.Top = 28
        Setumei.ForeColor = Color.Black
        Setumei.Text = "画像の読み込み"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Gzpast_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Gzpast.MouseEnter
        Setumei.Left = 116
        Setumei.Top = 28
        Setumei.ForeColor = Color.Black
        Setumei.Text = "他でコピーした画像を貼り付け"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Gzpast_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Gzpast.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Wakub_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Wakub.MouseEnter
        Setumei.Left = Wakub.Left
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "枠の色を黒に変更"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Wakub_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Wakub.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Wakuw_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Wakuw.MouseEnter
        Setumei.Left = Wakuw.Left
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "枠の色を黄に変更"
        If stm = 1 Then Setumei.Visible = True
    End Sub
    Private Sub Wakuw_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Wakuw.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Wakur_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Wakur.MouseEnter
        Setumei.Left = Wakur.Left
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "枠の色を赤に変更"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Wakur_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Wakur.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub 操作説明表示HToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Setumei.Visible = False

    End Sub

    ''' <summary>
    ''' All keyboard control goes through the hidden ButtonEx1. Ctrl+V asks before replacing the
    ''' image with the clipboard, and Ctrl+C copies the crop. Any other key held with Ctrl freezes a
    ''' live page, and the arrow keys move the frame one pixel.
    ''' </summary>
    Private Sub ButtonEx1_KeyDown(sender As Object, e As KeyEventArgs) Handles ButtonEx1.KeyDown


        If (e.Modifiers And Keys.Control) = Keys.Control Then

            If e.KeyCode = Keys.V AndAlso e.Control Then
                Dim r As DialogResult = MessageBox.Show("編集中の画像と入れ替わりますが、いいですか？", "画像入れ替え", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If r = DialogResult.No Then
                    Exit Sub
                Else
                    Cbpast()
                End If


                Exit Sub
            End If

            If e.KeyCode = Keys.C AndAlso e.Control Then
                Cbcopy()
                Exit Sub

            End If

            ' Pressing Ctrl on its own also arrives here. The page is captured into PictureBox2
            ' and the web view goes behind Panel1, so the frame moves over a still picture until
            ' KeyUp brings the web view back.
            If wbon = 1 Then
                PictureBox2.Image = webCapture(WebView21)

                WebView21.SendToBack()
                wbon = 2

            End If

        End If

        If (e.Modifiers And Keys.Control) = Keys.Control Then
            ctrp = 1
        End If
        ' Arrow keys work with or without Ctrl, because the Ctrl branch above exits only for C and
        ' V.
        Select Case e.KeyCode
            Case Keys.Left
                ' The move handle is shifted and its position fed back through Wakumv, which
                ' clamps it and carries the frame along. The magnifier box is clamped into the
                ' frame and redrawn only while it is shown.
                Wkmvbtn.Left -= 1
                mvX = Wkmvbtn.Left
                mvY = Wkmvbtn.Top
                Wakumv()
                If rpon = 1 Then
                    KdWakumv()
                    Kakudai()
                End If
            Case Keys.Right
                Wkmvbtn.Left += 1
                mvX = Wkmvbtn.Left
                mvY = Wkmvbtn.Top
                Wakumv()
                If rpon = 1 Then
                    KdWakumv()
                    Kakudai()
                End If
            Case Keys.Down
                Wkmvbtn.Top += 1
                mvX = Wkmvbtn.Left
                mvY = Wkmvbtn.Top
                Wakumv()
                If rpon = 1 Then
                    KdWakumv()
                    Kakudai()
                End If
            Case Keys.Up
                Wkmvbtn.Top -= 1
                mvX = Wkmvbtn.Left
                mvY = Wkmvbtn.Top
                Wakumv()
                If rpon = 1 Then
                    KdWakumv()
                    Kakudai()
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Crops the framed area out of PictureBox2 the same way the save does and puts it on the
    ''' clipboard. It then shows a centered notice and plays a sound file. Without a source image it
    ''' does nothing, which includes web mode when the page capture returned Nothing.
    ''' </summary>
    Sub Cbcopy()
        If PictureBox2.Image Is Nothing Then Exit Sub

        PictureBox1.Image = Nothing
        PictureBox1.Width = Yokox.Value
        PictureBox1.Height = Tatey.Value

        Dim Simg As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g2 As Graphics = Graphics.FromImage(Simg)
        Dim oImage As New Bitmap(PictureBox2.Image)

        Dim x As Integer = Wakuleft.Right - PictureBox2.Left - Panel1.Left
        Dim y As Integer = Wakutop.Bottom - PictureBox2.Top - Panel1.Top
        Dim trimRect As New Rectangle(x, y, PictureBox1.Width, PictureBox1.Height)
        Dim r As New Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height)
        g2.DrawImage(oImage, r, trimRect, GraphicsUnit.Pixel)
        g2.Dispose()
        oImage.Dispose()
        PictureBox1.Image = Simg

        Clipboard.SetImage(PictureBox1.Image)


        Setumei.Text = "クリップボードに保存しました。"
        ' Centers the notice horizontally, 50 pixels above the form's vertical middle.
        Setumei.Left = (Me.Width - Setumei.Width) / 2
        Setumei.Top = Me.Height / 2 - 50
        Setumei.Visible = True


        ' The path is built from the process's current directory, not from the program's folder.
        player = New System.Media.SoundPlayer(CurDir() & "\data\prin.wav")
        player.Play()
    End Sub

    ''' <summary>
    ''' Replaces the source with a clipboard image for Ctrl+V, leaves web mode and lets Awase lay
    ''' out the frame.
    ''' </summary>
    Sub Cbpast()
        If Clipboard.ContainsImage = True Then

            Dim img As Image
            img = Clipboard.GetImage
            If img Is Nothing = False Then
                PictureBox2.Visible = True
                PictureBox2.Image = img
                wbon = 0
                Awase()

            Else
                MessageBox.Show("貼り付ける画像はありません", "画像貼り付け", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Else
            MessageBox.Show("貼り付ける画像はありません", "画像貼り付け", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Releasing any key ends a frame drag. If a Ctrl press froze the page, it also puts Panel1
    ''' behind the live web view again.
    ''' </summary>
    Private Sub ButtonEx1_KeyUp(sender As Object, e As KeyEventArgs) Handles ButtonEx1.KeyUp
        ctrp = 0
        WX = 0
        WY = 0
        If wbon = 2 Then
            Panel1.SendToBack()
            wbon = 1
        End If
    End Sub

    ''' <summary>
    ''' Turning the square lock on shrinks the larger side to the smaller, so 80 by 50 becomes 50 by
    ''' 50. It also hides the single-edge handles, which could make the sides unequal again.
    ''' </summary>
    Private Sub CheckBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckBox1.MouseUp
        If CheckBox1.Checked = True Then
            If Yokox.Value < Tatey.Value Then
                Tatey.Value = Yokox.Value

            Else
                Yokox.Value = Tatey.Value

            End If

            Sikakum.Visible = False
            Sikakud.Visible = False
        Else
            Sikakum.Visible = True
            Sikakud.Visible = True
        End If
        Sikakuhi()
    End Sub

    Private Sub Rpido_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Cursor = Cursors.Default

        Setumei.Visible = False
        ButtonEx1.Focus()
    End Sub

    Private Sub Plusbtn_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        Setumei.Visible = False
    End Sub

    Private Sub Minusbtn_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        Setumei.Visible = False
    End Sub

    Private Sub Button1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.MouseEnter
        Setumei.BringToFront()
        Setumei.Left = Button1.Left + 20
        Setumei.Top = Button1.Top - 5
        Setumei.Text = "←ドラッグ 拡大図移動"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    ''' <summary>
    ''' Starts moving the magnifier window. In web mode the page is captured first so that later
    ''' magnifier redraws read the current page.
    ''' </summary>
    Private Sub Button1_MouseDown(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        Dim os As Point = Me.PointToClient(Cursor.Position)
        KDMX = os.X
        KDMY = os.Y
        Setumei.BringToFront()
        Setumei.Left = Button1.Left + 20
        Setumei.Top = Button1.Top + 30
        Setumei.Text = "ドラッグ 拡大図移動"
        If stm = 1 Then Setumei.Visible = True
        If wbon = 1 Then
            PictureBox2.Image = webCapture(WebView21)
        End If

    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.MouseLeave
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Clears every drag coordinate; assigning Nothing to a numeric field stores 0.
    ''' </summary>
    Private Sub Button1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseUp

        RMX = Nothing
        RMY = Nothing
        DX = Nothing
        DY = Nothing
        KDMX = 0
        KDMY = 0

        Setumei.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the drag button 7 pixels up and left of the cursor and the magnifier 15 pixels right
    ''' and down from the button. Cursor positions left of x 7 or above y 67 are ignored, which
    ''' keeps the button at or right of x 0 and at or below y 60.
    ''' </summary>
    Private Sub Button1_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseMove
        Dim os As Point = Me.PointToClient(Cursor.Position)
        If os.X >= 7 And os.Y >= 67 Then

            If KDMX > 0 And KDMY > 0 Then


                Button1.Left = os.X - 7
                Button1.Top = os.Y - 7

                Rupe.Left = Button1.Left + 15
                Rupe.Top = Button1.Top + 15

                Setumei.Visible = False
                Me.Refresh()



            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the whole frame from mvX and mvY, which callers set to the wanted move-handle
    ''' position. The handle is clamped so its position plus 15 stays within the image's right and
    ''' bottom edges and at least (15, 68). The left bar sits 13 right of and 15 below the handle,
    ''' and the other bars, the handles and the coordinate label are laid out from it and the
    ''' current sizes.
    ''' </summary>
    Sub Wakumv()

        ' The lower limits are applied last, so they win when the image is too small for both.
        If (mvX + 15) > (Panel1.Left + PictureBox2.Width) Then mvX = (Panel1.Left + PictureBox2.Width) - 15
        If (mvY + 15) > (Panel1.Top + PictureBox2.Height) Then mvY = (Panel1.Top + PictureBox2.Height) - 15
        If mvX < 15 Then mvX = 15
        If mvY < 68 Then mvY = 68
        Wkmvbtn.Left = mvX
        Wkmvbtn.Top = mvY
        ' With mvY at its minimum of 68, the left bar's top is 83, Panel1's top as set by Awase,
        ' so the crop starts at image row 0.
        Wakuleft.Left = Wkmvbtn.Left + 13
        Wakuleft.Top = Wkmvbtn.Top + 15

        ' Wakutop's bottom therefore equals Wakuleft's top, and the crop code reads Wakutop.Bottom
        ' as the crop's top row.
        Wakutop.Top = Wakuleft.Top - Wakutop.Height
        Wakutop.Left = Wakuleft.Left
        Wakuright.Top = Wakuleft.Top
        Wakuright.Left = Wakuleft.Right + Yokox.Value
        Wakubottom.Top = Wakuleft.Top + Tatey.Value
        Wakubottom.Left = Wakuleft.Left
        Wkmvbtn.BringToFront()
        Sikaku.Left = Wakuright.Left
        Sikaku.Top = Wakubottom.Top
        Sikakum.Left = Wakuright.Left
        Sikakum.Top = Wakuright.Top + (Wakuright.Height / 2) - 5
        Sikakud.Left = Wakubottom.Left + (Wakubottom.Width / 2) - 5
        Sikakud.Top = Wakubottom.Top
        Setumeik.Left = Wakuleft.Left + 4
        Setumeik.Top = Wakuleft.Top - 14
        Dim tmpX As Integer = Wakuleft.Right - Panel1.Left
        Dim tmpY As Integer = Wakutop.Bottom - Panel1.Top

        ' The label shows the crop's top-left in Panel1 coordinates, which equal image pixels
        ' while PictureBox2 sits at the panel's origin.
        Setumeik.Text = "[" & tmpX.ToString & "," & tmpY.ToString & "]"


        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Clamps the magnifier box origin into the frame and draws its four bars around a 20 by 20
    ''' area. The upper limits apply first and the lower limits last, so in a frame narrower or
    ''' shorter than 20 pixels the box sits at the frame's inner left or top edge. Kakudai reads
    ''' Kdleft.Right and Kdtop.Bottom, so these positions decide which pixels are magnified.
    ''' </summary>
    Sub KdWakumv()

        If kdmvX + 20 > Wakuright.Left Then kdmvX = Wakuright.Left - 20
        If kdmvY + 20 > Wakubottom.Top Then kdmvY = Wakubottom.Top - 20
        If kdmvX < Wakuleft.Right Then kdmvX = Wakuleft.Right
        If kdmvY < Wakutop.Bottom Then kdmvY = Wakutop.Bottom
        ' The left and top bars start 2 pixels before the origin, and the right and bottom bars 20
        ' pixels after it.
        Kdleft.Left = kdmvX - 2
        Kdleft.Top = kdmvY
        Kdright.Left = kdmvX + 20
        Kdright.Top = kdmvY
        Kdtop.Left = kdmvX
        Kdtop.Top = kdmvY - 2
        Kdbottom.Left = kdmvX
        Kdbottom.Top = kdmvY + 20

        Kdleft.Visible = True
        Kdright.Visible = True
        Kdtop.Visible = True
        Kdbottom.Visible = True
    End Sub

    ''' <summary>
    ''' Draws the magnified view: up to 20 by 20 source pixels, each painted as a 10 by 10 block
    ''' into a new 200 by 200 bitmap shown in Rupe. The source origin is the box's inner top-left,
    ''' converted to image pixels the same way as the crop.
    ''' </summary>
    Private Sub Kakudai()
        If rpon = 0 OrElse PictureBox2.Image Is Nothing Then Exit Sub
        Dim kotei As Color

        Dim Simg As New Bitmap(200, 200)
        Dim g2 As Graphics = Graphics.FromImage(Simg)
        ' A cast, not a copy; GetPixel below needs a Bitmap.
        Dim oImage As Bitmap = CType(PictureBox2.Image, Bitmap)


        Dim x As Integer = (Kdleft.Right) - (Panel1.Left + PictureBox2.Left)
        Dim y As Integer = (Kdtop.Bottom) - (Panel1.Top + PictureBox2.Top)

        Dim W As Integer = 19
        Dim H As Integer = 19

        ' A crop narrower than 20 pixels limits the sampled columns. Yokox 12 gives W 11, so
        ' columns 0 to 11 fill 120 of the 200 pixels and the rest of the new bitmap stays
        ' transparent.
        If Yokox.Value < W + 1 Then
            W = Yokox.Value - 1
        End If
        If Tatey.Value < H + 1 Then
            H = Tatey.Value - 1
        End If
        For I As Integer = 0 To H
            For J As Integer = 0 To W


                ' Sample points with a negative coordinate, or past PictureBox2's right or bottom
                ' edge, are skipped and their blocks left empty.
                If (x + J >= 0) And (y + I >= 0) And (x + J < PictureBox2.Right) And (y + I < PictureBox2.Bottom) Then

                    kotei = oImage.GetPixel((x + J), (y + I))
                    ' Alpha is forced to 255, so transparent source pixels show their color fully
                    ' opaque.
                    Dim Drour As New SolidBrush(Color.FromArgb(255, kotei))
                    g2.FillRectangle(Drour, 10 * J, 10 * I, 10, 10)
                    Drour.Dispose()
                End If
            Next
        Next
        g2.Dispose()
        Rupe.Image = Simg
    End Sub

    Private Sub Saisyo_Click(sender As Object, e As EventArgs)

        Wakuleft.Left = 30
        Wakuleft.Top = 90

        Wakutop.Top = Wakuleft.Top - 4
        Wakutop.Left = Wakuleft.Left
        Wakuright.Top = Wakuleft.Top
        Wakuright.Left = Wakuleft.Left + Yokox.Value + 4
        Wakubottom.Top = Wakuleft.Top + Tatey.Value
        Wakubottom.Left = Wakuleft.Left
        PictureBox2.Left = Wakuleft.Left + 4
        PictureBox2.Top = Wakuleft.Top

        Sikakuhi()

        CheckBox1.Visible = True
        Rupe.Visible = False

    End Sub

    Private Sub Sikakum_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sikakum.MouseEnter
        Cursor = Cursors.SizeWE
    End Sub

    Private Sub Sikakum_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Sikakum.MouseUp
        MX = 0
        MY = 0
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Right-edge handle drag. Only the width changes; it is the distance from the left bar's inner
    ''' edge to the handle and must stay at least 1.
    ''' </summary>
    Private Sub Sikakum_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikakum.MouseMove
        If MX > 0 And MY > 0 Then
            CheckBox1.Visible = True

            Dim x As Integer = Sikakum.Left + EventArgs.X - MX
            If x - Wakuleft.Right >= 1 Then
                Sikakum.Left = x
                Yokox.Value = x - Wakuleft.Right
                Wakutop.Width = Yokox.Value + 4
                Wakuright.Left = Wakuleft.Right + Yokox.Value
                Wakubottom.Width = Yokox.Value + 4
                Setumei.Visible = False
                Me.Refresh()
            End If
        End If


    End Sub

    Private Sub Sikakum_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikakum.MouseDown
        MX = eventArgs.X
        MY = eventArgs.Y

    End Sub

    Private Sub Sikakud_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sikakud.MouseEnter
        Cursor = Cursors.SizeNS
    End Sub

    Private Sub Sikakud_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Sikakud.MouseUp
        MX = 0
        MY = 0
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Bottom-edge handle drag. Only the height changes; it is measured down from the top bar's
    ''' bottom and must stay at least 1.
    ''' </summary>
    Private Sub Sikakud_MouseMove(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikakud.MouseMove
        If MX > 0 And MY > 0 Then

            CheckBox1.Visible = True
            Dim y As Integer = Sikakud.Top + eventArgs.Y - MY
            If y - Wakutop.Bottom >= 1 Then
                Sikakud.Top = y
                Tatey.Value = y - Wakutop.Bottom
                Wakuleft.Height = Tatey.Value
                Wakuright.Height = Tatey.Value
                Wakubottom.Top = Wakutop.Bottom + Tatey.Value
                Setumei.Visible = False
                Me.Refresh()
            End If
        End If
    End Sub

    Private Sub Sikakud_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sikakud.MouseDown
        MX = eventArgs.X
        MY = eventArgs.Y

    End Sub

    ''' <summary>
    ''' Leaving an edge handle ends its drag, as for the corner handle.
    ''' </summary>
    Private Sub Sikakum_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Sikakum.MouseLeave
        Cursor = Cursors.Default
        Setumei.Visible = False
        MX = 0
        MY = 0
    End Sub

    Private Sub Sikakud_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Sikakud.MouseLeave
        Cursor = Cursors.Default
        Setumei.Visible = False
        MX = 0
        MY = 0
    End Sub

    ''' <summary>
    ''' Shows the magnifier box bars whenever the pointer enters the magnifier.
    ''' </summary>
    Private Sub Rupe_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Rupe.MouseEnter
        Kdleft.Visible = True
        Kdright.Visible = True
        Kdtop.Visible = True
        Kdbottom.Visible = True
        Setumei.BringToFront()
        Setumei.Left = Button1.Left + 20
        Setumei.Top = Button1.Top - 5
        Setumei.Text = "←移動。↓ドラッグ(拡大枠移動)"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Label3_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Label3.MouseEnter
        Setumei.Left = 15
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "切取枠のサイズを最大にする"
        If stm = 1 Then Setumei.Visible = True
        Setumei.BringToFront()
    End Sub
    Private Sub Label3_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Label3.MouseLeave
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Redraws the magnifier after a wheel event over the panel while it is shown, since Kakudai
    ''' reads PictureBox2's current offset.
    ''' </summary>
    Private Sub Panel1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseWheel
        If st = 0 Then Exit Sub
        If rpon = 1 Then


            Kakudai()
        End If
    End Sub

    Private Sub Rpmvbtn_MouseDown(sender As Object, e As MouseEventArgs)
        Cursor = Cursors.SizeAll

        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Loads an image file chosen in the open dialog as the new source. The file passes an
    ''' extension check, is decoded from the dialog's stream and is copied into a new Bitmap, so the
    ''' stream can be closed while the image stays usable. Web mode then ends, the layout is reset
    ''' and the path is shown in TextBox1.
    ''' </summary>
    Private Sub Gzyomi_Click(sender As Object, e As EventArgs) Handles Gzyomi.Click
        Rupe.Visible = False

        Panel1.AutoScroll = False
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Filter = "Ine Files(*.gif; *.bmp; *.jpg; *.jpeg; *.png;)|*.gif; *.bmp ; *.jpg; *.jpeg; *.png"


        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            Dim fileName As String = OpenFileDialog1.FileName
            Dim ext As String = System.IO.Path.GetExtension(fileName).ToLower
            Dim fstream As Stream = OpenFileDialog1.OpenFile


            ' Contains is used rather than equality, so any extension holding one of these names
            ' passes. Other files are closed without a message.
            If ext.Contains("gif") OrElse ext.Contains("bmp") OrElse ext.Contains("jpg") OrElse ext.Contains("jpeg") OrElse ext.Contains("png") Then

                PictureBox2.Visible = True
                ' AutoSize gives PictureBox2 the image's size, which the clamps in Awase, Wakumv
                ' and the ValueChanged handlers read.
                PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
                Using src As Image = System.Drawing.Image.FromStream(fstream)
                    PictureBox2.Image = New Bitmap(src)
                End Using
                If wbon = 1 Then WebView21.Reload()
                wbon = 0
                Awase()
                Kdz()
                TextBox1.Text = fileName
                TextBox1.Visible = True
                Button3.BringToFront()
            End If
            fstream.Close()
        End If

        Panel1.AutoScroll = True
        ButtonEx1.Focus()
    End Sub

    Private Sub SyuryoMenuItem_Click(sender As Object, e As EventArgs) Handles SyuryoMenuItem.Click
        Me.Close()
    End Sub

    Private Sub Gsave_Click(sender As Object, e As EventArgs) Handles Gsave.Click
        ' In web mode the page is captured first, as for copy, since the save reads PictureBox2.
        If wbon = 1 Then PictureBox2.Image = webCapture(WebView21)
        If PictureBox2.Image Is Nothing Then Exit Sub
        ' The extension of the chosen name, not the selected filter, decides the format in
        ' SaveFileDialog1_FileOk.
        SaveFileDialog1.Filter = "PNG形式|*.png|JPEG形式|*.jpeg|JPG形式|*.jpg|GIF形式|*.gif|BMP形式|*.bmp"
        SaveFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shrinks the frame to 20 by 20, or to the image size on a side shorter than 20. It moves the
    ''' frame to the start position and puts the magnifier box at the frame's inner top-left.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        PictureBox2.Left = 0
        PictureBox2.Top = 0
        If PictureBox2.Width < 20 Then
            Yokox.Value = PictureBox2.Width
        Else
            Yokox.Value = 20
        End If
        If PictureBox2.Height < 20 Then
            Tatey.Value = PictureBox2.Height
        Else
            Tatey.Value = 20
        End If

        mvX = 15
        mvY = 68
        Wakumv()
        Wakuleft.Height = Tatey.Value
        Wakutop.Width = Yokox.Value + 4
        kdmvX = 0
        kdmvY = 0
        If rpon = 1 Then
            KdWakumv()
            Kakudai()
        End If

        Sikakuhi()
        If rpon = 1 Then
            Kakudai()
        End If
        CheckBox1.Visible = True
        Setumei.Visible = False
        ButtonEx1.Focus()
    End Sub

    Private Sub Label5_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Label5.MouseEnter
        Setumei.Left = 15
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "切取枠のサイズを小さくする"
        If stm = 1 Then Setumei.Visible = True
        Setumei.BringToFront()
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Label5.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Gzyomi_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Gzyomi.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub Gsave_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Gsave.MouseLeave
        Setumei.Visible = False
    End Sub

    Private Sub HelpMenuItem_Click(sender As Object, e As EventArgs) Handles HelpMenuItem.Click
        System.Diagnostics.Process.Start(CurDir() & "\manualt.html")

    End Sub

    ''' <summary>
    ''' Turning hints off hides both labels at once. Turning them on shows only the instruction
    ''' line, and hover hints return on the next hover.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If stm = 1 Then
            stm = 0
            Setumei.Visible = False
            Setumeia.Visible = False
        Else
            stm = 1
            Setumeia.Visible = True
        End If

        ButtonEx1.Focus()
    End Sub

    Private Sub Rupe_MouseLeave(sender As Object, e As EventArgs) Handles Rupe.MouseLeave
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' After a click on the width control, pulls the width back if the right bar runs past the
    ''' image's right edge in form coordinates.
    ''' </summary>
    Private Sub Yokox_MouseUp(sender As Object, e As MouseEventArgs) Handles Yokox.MouseUp
        If Wakuright.Left > Panel1.Left + PictureBox2.Width Then
            Yokox.Value = (Panel1.Left + PictureBox2.Width) - Wakuleft.Left
        End If

    End Sub
    Private Sub Tatey_MouseUp(sender As Object, e As MouseEventArgs) Handles Tatey.MouseUp
        If Wakubottom.Top > Panel1.Top + PictureBox2.Height Then
            Tatey.Value = (Panel1.Top + PictureBox2.Height) - Wakutop.Top
        End If

    End Sub

    ''' <summary>
    ''' Enter lays out the frame again through Wakumv, which derives every bar from the move handle
    ''' and the current sizes.
    ''' </summary>
    Private Sub Yokox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Yokox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Wakuleft.Left = Panel1.Left - 2
            Wakumv()
        End If

    End Sub
    Private Sub Tatey_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Tatey.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Wakutop.Top = Panel1.Top - 2
            Wakumv()
        End If

    End Sub

    ''' <summary>
    ''' Starts dragging the magnifier box by dragging the magnifier itself. It records the cursor
    ''' and the box's current edges, and in web mode captures the page so the magnified pixels are
    ''' current.
    ''' </summary>
    Private Sub Rupe_MouseDown(sender As Object, e As MouseEventArgs) Handles Rupe.MouseDown
        Dim os As Point = Me.PointToClient(Cursor.Position)
        RMX = os.X
        RMY = os.Y
        KWX = Kdleft.Right
        KWY = Kdtop.Bottom
        Cursor = Cursors.SizeAll
        If wbon = 1 Then
            PictureBox2.Image = webCapture(WebView21)
        End If

    End Sub

    Private Sub Rupe_MouseUp(sender As Object, e As MouseEventArgs) Handles Rupe.MouseUp
        RMX = Nothing
        RMY = Nothing
        Setumei.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The box moves by the same distance as the cursor since the press. A press at (600, 200)
    ''' followed by a move to (610, 205) shifts it 10 right and 5 down before KdWakumv clamps it
    ''' into the frame.
    ''' </summary>
    Private Sub Rupe_MouseMove(sender As Object, e As MouseEventArgs) Handles Rupe.MouseMove
        Dim os As Point = Me.PointToClient(Cursor.Position)
        If (RMX <> Nothing) Or (RMY <> Nothing) Then
            Setumei.Visible = False
            kdmvX = KWX + os.X - RMX
            kdmvY = KWY + os.Y - RMY

            KdWakumv()
            Kakudai()

            ' The hint follows the box, 30 pixels right and 20 down.
            Setumei.Left = kdmvX + 30
            Setumei.Top = kdmvY + 20
            Setumei.Text = "拡大枠移動"
            If stm = 1 Then Setumei.Visible = True
            Me.Refresh()

        End If
    End Sub

    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click
        If bkcolor = 0 Then
            bkcolor = 1
            Panel1.BackColor = Color.LightGray
            Me.BackColor = Color.WhiteSmoke
            Setumeia.BackColor = Color.WhiteSmoke
        Else
            bkcolor = 0
            Panel1.BackColor = Color.White
            Me.BackColor = Color.White
            Setumeia.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' The three DragEnter handlers accept only file drops, and only as a copy.
    ''' </summary>
    Private Sub PictureBox2_DragEnter(sender As Object, e As DragEventArgs) Handles PictureBox2.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy

        End If

    End Sub

    ''' <summary>
    ''' Loads the first dropped file as the new source and ignores any others. The image is decoded
    ''' and copied into a new Bitmap inside the Using block, so the file closes at End Using while
    ''' the copy stays valid. A file that cannot be decoded shows an error and leaves the current
    ''' source in place.
    ''' </summary>
    Private Sub PictureBox2_DragDrop(sender As Object, e As DragEventArgs) Handles PictureBox2.DragDrop
        Panel1.AutoScroll = False
        If wbon = 1 Then WebView21.Reload()
        Dim files As String()
        files = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Using fst As New System.IO.FileStream(files(0), System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim img As Image
            Try
                Using src As Image = Image.FromStream(fst)
                    img = New Bitmap(src)
                End Using
            Catch ex As Exception
                MessageBox.Show("画像を読み込めません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Panel1.AutoScroll = True
                Exit Sub
            End Try
            PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
            PictureBox2.Visible = True
            PictureBox2.Image = img
            wbon = 0
            Awase()
            Kdz()
            files = Nothing
        End Using
        ' The path is read from the drag data again because files was cleared inside the Using
        ' block.
        TextBox1.Text = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
        TextBox1.Visible = True
        Panel1.AutoScroll = True
        ButtonEx1.Focus()
    End Sub

    Private Sub Panel1_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy

        End If

    End Sub

    ''' <summary>
    ''' Same load as PictureBox2_DragDrop for drops on the panel, except that AutoScroll is not
    ''' switched off.
    ''' </summary>
    Private Sub Panel1_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop
        If wbon = 1 Then WebView21.Reload()

        Dim files As String()
        files = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Using fst As New System.IO.FileStream(files(0), System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim img As Image
            Try
                Using src As Image = Image.FromStream(fst)
                    img = New Bitmap(src)
                End Using
            Catch ex As Exception
                MessageBox.Show("画像を読み込めません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
            PictureBox2.Visible = True
            PictureBox2.Image = img
            wbon = 0
            Awase()
            Kdz()
            files = Nothing
        End Using
        TextBox1.Text = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
        TextBox1.Visible = True
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Resets the magnifier after a new source. The frame is placed first so that mvX and mvY are
    ''' clamped, then the box origin copies the handle position, which KdWakumv later pulls inside
    ''' the frame. The magnifier returns to (550, 85), with its drag button 15 pixels up and left.
    ''' </summary>
    Sub Kdz()

        Wakumv()
        kdmvX = mvX
        kdmvY = mvY
        Kdleft.Left = mvX - 2
        Kdtop.Top = mvY - 2
        Rupe.Left = 550
        Rupe.Top = 85
        Button1.Left = Rupe.Left - 15
        Button1.Top = Rupe.Top - 15
        Kakudai()

    End Sub

    Private Sub Kdkyo_MouseEnter(sender As Object, e As EventArgs) Handles Kdkyo.MouseEnter
        Setumei.Left = Kdkyo.Left
        Setumei.Top = 63
        Setumei.ForeColor = Color.Black
        Setumei.Text = "拡大鏡の表示・非表示"
        If stm = 1 Then Setumei.Visible = True
    End Sub

    Private Sub Kdkyo_MouseLeave(sender As Object, e As EventArgs) Handles Kdkyo.MouseLeave
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Shows or hides the magnifier depending on whether Rupe is visible. Turning it on captures
    ''' the page in web mode, sets rpon, clamps the box into the frame and draws the first view.
    ''' </summary>
    Private Sub Kdkyo_Click(sender As Object, e As EventArgs) Handles Kdkyo.Click
        If Rupe.Visible = True Then
            Button1.Visible = False
            Rupe.Visible = False
            rpon = 0
            Kdleft.Visible = False
            Kdright.Visible = False
            Kdtop.Visible = False
            Kdbottom.Visible = False

        Else
            Button1.Visible = True
            Rupe.Visible = True
            Rupe.BringToFront()
            Button1.BringToFront()
            If wbon = 1 Then
                PictureBox2.Image = webCapture(WebView21)
            End If
            rpon = 1
            KdWakumv()
            Kakudai()
        End If
        Setumei.Visible = False
        ButtonEx1.Focus()
    End Sub

    Private Sub Webmenu_MouseEnter(sender As Object, e As EventArgs) Handles Webmenu.MouseEnter
        Setumei.Left = 174
        Setumei.Top = 28
        Setumei.ForeColor = Color.Black
        Setumei.Text = "WEBページを表示"
        If stm = 1 Then Setumei.Visible = True
    End Sub
    Private Sub Webmenu_MouseLeave(sender As Object, e As EventArgs) Handles Webmenu.MouseLeave
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Grabs the visible page of the WebView2 as a PNG image. Any exception returns Nothing, and
    ''' every caller stores the result straight into PictureBox2.Image, where copy, save and the
    ''' magnifier then do nothing. The stream is not disposed here, because Image.FromStream needs
    ''' its stream to stay open for as long as the image lives.
    ''' </summary>
    Public Function webCapture(ByVal WebView2 As Microsoft.Web.WebView2.WinForms.WebView2) As Image
        ' CapturePreviewAsync is started without being awaited; the loop below waits for bytes to
        ' appear in the stream instead.
        Try
            Dim imgStream = New MemoryStream()
            WebView2.CoreWebView2.CapturePreviewAsync(CoreWebView2CapturePreviewImageFormat.Png, imgStream)

            ' Sleep blocks the UI thread for 100 ms at a time, then DoEvents lets the message loop
            ' run so the WebView2 operation, which runs on this thread, can finish. The loop ends
            ' only once the stream is non-empty.
            While imgStream.Length = 0
                Threading.Thread.Sleep(100)
                Application.DoEvents()
            End While

            Return Image.FromStream(imgStream)
        Catch ex As Exception
        End Try

        Return Nothing
    End Function


    Private Sub WebView21_KeyDown(sender As Object, e As KeyEventArgs) Handles WebView21.KeyDown
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' While the pointer is on the move handle, shows the crop origin in Panel1 coordinates above
    ''' the frame.
    ''' </summary>
    Private Sub Wkmvbtn_MouseEnter(sender As Object, e As EventArgs) Handles Wkmvbtn.MouseEnter
        Setumeik.Left = Wakuleft.Left + 4
        Setumeik.Top = Wakuleft.Top - 14
        Dim tmpX As Integer = Wakuleft.Right - Panel1.Left
        Dim tmpY As Integer = Wakutop.Bottom - Panel1.Top

        Setumeik.Text = "[" & tmpX.ToString & "," & tmpY.ToString & "]"
        Setumeik.Visible = True
    End Sub
    ''' <summary>
    ''' Starts a frame drag by storing the grab offset. In web mode the page is captured and the web
    ''' view sent behind Panel1, so the frame moves over the still capture. Focus returns to
    ''' ButtonEx1 so the arrow keys work afterwards.
    ''' </summary>
    Private Sub Wkmvbtn_MouseDown(sender As Object, eventArgs As MouseEventArgs) Handles Wkmvbtn.MouseDown
        WX = eventArgs.X
        WY = eventArgs.Y
        If wbon = 1 Then
            PictureBox2.Image = webCapture(WebView21)

            WebView21.SendToBack()
            wbon = 2

        End If
        Setumeik.Left = Wakuleft.Left + 4
        Setumeik.Top = Wakuleft.Top - 14
        Dim tmpX As Integer = Wakuleft.Right - Panel1.Left
        Dim tmpY As Integer = Wakutop.Bottom - Panel1.Top

        Setumeik.Text = "[" & tmpX.ToString & "," & tmpY.ToString & "]"
        Setumeik.Visible = True
        Setumeia.Visible = False

        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' The handle follows the cursor minus the grab offset. The same code in the Form, Panel1,
    ''' PictureBox2 and Setumeik MouseMove handlers keeps the drag going whichever of them reports
    ''' the move, since all read the cursor in form coordinates.
    ''' </summary>
    Private Sub Wkmvbtn_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles Wkmvbtn.MouseMove
        Dim CurPos As Point = Me.PointToClient(Cursor.Position)

        If WX > 0 Or WY > 0 Then

            mvX = CurPos.X - WX
            mvY = CurPos.Y - WY
            Wakumv()
        End If

    End Sub
    ''' <summary>
    ''' Ends the drag and brings the live page back in front of Panel1 if it was frozen. Of the
    ''' MouseUp handlers, only this one refits and redraws the magnifier box.
    ''' </summary>
    Private Sub Wkmvbtn_MouseUp(sender As Object, e As MouseEventArgs) Handles Wkmvbtn.MouseUp
        WX = 0
        WY = 0
        If wbon = 2 Then
            Panel1.SendToBack()
            wbon = 1
        End If
        If rpon = 1 Then
            KdWakumv()
            Kakudai()
        End If
        Setumeik.Visible = False
    End Sub

    ''' <summary>
    ''' The Form and Panel1 MouseUp handlers end a frame drag the same way, without the magnifier
    ''' update.
    ''' </summary>
    Private Sub Form1_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        WX = 0
        WY = 0
        If wbon = 2 Then
            Panel1.SendToBack()
            wbon = 1
        End If
        Setumeik.Visible = False
    End Sub

    Private Sub Form1_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim CurPos As Point = Me.PointToClient(Cursor.Position)

        If WX > 0 Or WY > 0 Then

            mvX = CurPos.X - WX
            mvY = CurPos.Y - WY
            Wakumv()
        End If
    End Sub

    Private Sub Panel1_MouseUp(sender As Object, e As MouseEventArgs) Handles Panel1.MouseUp
        WX = 0
        WY = 0
        If wbon = 2 Then
            Panel1.SendToBack()
            wbon = 1
        End If
        Setumeik.Visible = False
    End Sub

    Private Sub Panel1_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel1.MouseMove
        Dim CurPos As Point = Me.PointToClient(Cursor.Position)

        If WX > 0 Or WY > 0 Then

            mvX = CurPos.X - WX
            mvY = CurPos.Y - WY
            Wakumv()
        End If
    End Sub

    Private Sub Setumeik_MouseMove(sender As Object, e As MouseEventArgs) Handles Setumeik.MouseMove
        Dim CurPos As Point = Me.PointToClient(Cursor.Position)

        If WX > 0 Or WY > 0 Then

            mvX = CurPos.X - WX
            mvY = CurPos.Y - WY
            Wakumv()
        End If
    End Sub

    Private Sub Form1_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        Cursor = Cursors.Default
    End Sub

    Private Sub Form1_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            e.Effect = DragDropEffects.Copy

        End If
    End Sub

    Private Sub Form1_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        If wbon = 1 Then WebView21.Reload()
        Panel1.AutoScroll = False
        Dim files As String()
        files = CType(e.Data.GetData(DataFormats.FileDrop), String())
        Using fst As New System.IO.FileStream(files(0), System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim img As Image
            Try
                Using src As Image = Image.FromStream(fst)
                    img = New Bitmap(src)
                End Using
            Catch ex As Exception
                MessageBox.Show("画像を読み込めません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Panel1.AutoScroll = True
                Exit Sub
            End Try
            PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize
            PictureBox2.Visible = True
            PictureBox2.Image = img
            wbon = 0
            Awase()
            Kdz()
            files = Nothing
        End Using
        TextBox1.Text = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
        TextBox1.Visible = True
        Setumei.Visible = False
        Panel1.AutoScroll = True
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Enters web mode with a fixed start page. Awase lays out the frame with wbon 1, the old image
    ''' is dropped and the magnifier is hidden. The start address is loaded and stored in history
    ''' slot 0 with bksu reset. The wait cursor stays until NavigationCompleted restores it.
    ''' </summary>
    Private Sub YahooToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YahooToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        wbon = 1
        Awase()
        PictureBox2.Image = Nothing
        WebView21.Visible = True
        ' Sending Panel1 to the back after the web view leaves the web view in front of the panel.
        WebView21.SendToBack()
        Panel1.SendToBack()
        rpon = 0
        Label4.Visible = False
        Gzsize.Visible = False

        Button1.Visible = False
        Button3.Visible = True
        Button3.BringToFront()
        Rupe.Visible = False
        Kdleft.Visible = False
        Kdright.Visible = False
        Kdtop.Visible = False
        Kdbottom.Visible = False
        kdmvX = 0
        kdmvY = 0
        Dim uri As New System.Uri("https://www.yahoo.co.jp")
        WebView21.Source = uri
        TextBox1.Text = uri.ToString
        TextBox1.Visible = True
        bksu = 0
        bkurl(bksu) = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Same steps as the previous menu item, with a different start page.
    ''' </summary>
    Private Sub GoogleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoogleToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        wbon = 1
        Awase()
        PictureBox2.Image = Nothing
        WebView21.Visible = True
        WebView21.SendToBack()
        Panel1.SendToBack()
        rpon = 0
        Label4.Visible = False
        Gzsize.Visible = False
        Button1.Visible = False
        Rupe.Visible = False
        Kdleft.Visible = False
        Kdright.Visible = False
        Kdtop.Visible = False
        Kdbottom.Visible = False
        Button3.Visible = True
        Button3.BringToFront()
        kdmvX = 0
        kdmvY = 0
        Dim uri As New System.Uri("https://www.google.co.jp/")
        WebView21.Source = uri
        TextBox1.Text = uri.ToString
        TextBox1.Visible = True
        bksu = 0
        bkurl(bksu) = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Same steps again, with a third start page.
    ''' </summary>
    Private Sub BingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BingToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        wbon = 1
        Awase()
        WebView21.Visible = True
        PictureBox2.Image = Nothing
        WebView21.SendToBack()
        Panel1.SendToBack()

        rpon = 0
        Label4.Visible = False
        Gzsize.Visible = False
        Button1.Visible = False

        Rupe.Visible = False
        Kdleft.Visible = False
        Kdright.Visible = False
        Kdtop.Visible = False
        Kdbottom.Visible = False
        Button3.Visible = True
        Button3.BringToFront()
        kdmvX = 0
        kdmvY = 0
        Dim uri As New System.Uri("https://www.bing.com/")
        WebView21.Source = uri
        TextBox1.Text = uri.ToString
        TextBox1.Visible = True
        bksu = 0
        bkurl(bksu) = TextBox1.Text

    End Sub

    ''' <summary>
    ''' Records each completed navigation in web mode as the next history entry and shows its
    ''' address. When the index passes the upper bound, the array grows by one slot and keeps its
    ''' entries; at bksu 301 it becomes 0..301. The back button appears once bksu exceeds 1.
    ''' </summary>
    Private Sub WebView21_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView21.NavigationCompleted
        If wbon = 0 Then
            Exit Sub
        End If
        bksu += 1
        TextBox1.Text = WebView21.Source.ToString
        If bksu > UBound(bkurl) Then ReDim Preserve bkurl(bksu)
        bkurl(bksu) = TextBox1.Text
        If bksu > 1 Then
            Button2.Visible = True
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Goes back one page by loading the entry before the newest and subtracting 2, because the
    ''' navigation's completion then adds 1 and rewrites that same slot. With entries up to bksu 3,
    ''' slot 2 is loaded, bksu becomes 1, and completion sets it to 2 and stores the page in slot 2
    ''' again. At bksu 2 the button hides.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If wbon = 0 Then Exit Sub
        If bksu < 0 Then Exit Sub
        TextBox1.Text = bkurl(bksu - 1)

        bksu -= 2

        Dim uri As New Uri(TextBox1.Text)
        WebView21.Source = uri
        If bksu <= 0 Then
            Button2.Visible = False
        End If
    End Sub
    Private Sub PictureBox2_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox2.MouseEnter
        Setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Navigates to the address in TextBox1, only in live web mode. An address that is not a valid
    ''' absolute URI makes the Uri constructor throw, and the exception is ignored.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If wbon <> 1 Then Exit Sub
        Try
            Dim uri As New Uri(TextBox1.Text)
            WebView21.Source = uri
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter in the address box does the same as Button3.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If wbon <> 1 Then Exit Sub
            Try
                Dim uri As New Uri(TextBox1.Text)
                WebView21.Source = uri
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Cursor = Cursors.Default
    End Sub
End Class
