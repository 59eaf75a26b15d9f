' Lets the user load answer-sheet images, fix their orientation, and then drag rectangles on the
' last sheet to record crop areas. Each area is saved as one "x,y,w,h" line in ini/zahyou.txt
' under MyPath. The mouse handlers draw a dashed drag box, convert it from PictureBox coordinates
' to image pixels, and pad it with GetMargin. They then preview the crop in PictureBox2 and shade
' the area on img. When CallfromForm4 is set, the form instead edits one existing line: the new
' area is held in ChangeAxis and Button1 writes it back into the file. MukiKetteiZumi blocks
' drawing until the orientation is decided, and img must be loaded before a release can shade an
' area.
Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class Form2
    ''' <summary>
    ''' Number of sheets copied, which is also the number of the last file; that last sheet is the
    ''' one shown and cut. In the Form4 path the value comes from Form3.GetNinzu instead.
    ''' </summary>
    Dim LastFileNo As Integer = 0
    ''' <summary>
    ''' Every touan and ini path in this form is built from this base, which combines the
    ''' application folder with Form1.nt.
    ''' </summary>
    Dim MyPath As String = My.Application.Info.DirectoryPath & "/" & Form1.nt
    ''' <summary>
    ''' Untyped; it holds a Bitmap of the last sheet on which the shaded areas accumulate. It stays
    ''' Nothing until the orientation is decided or Button3_Click runs.
    ''' </summary>
    Dim img
    Dim message As String
    ''' <summary>
    ''' Goes up by one with each rotate click and wraps back to 0 after 3, so four clicks undo each
    ''' other.
    ''' </summary>
    Dim rotatecount As Integer '1:時計回り90 2:時計回り180 3:時計回り270
    ''' <summary>
    ''' 1 enables the three mouse handlers; any other value makes them do nothing.
    ''' </summary>
    Dim MukiKetteiZumi As Integer
    ''' <summary>
    ''' The drag's start point and its latest point in PictureBox coordinates. Both are set to the
    ''' press point, so the first move draws a zero-size box.
    ''' </summary>
    Dim sPos As MouseEventArgs
    Dim ePos As MouseEventArgs

    ''' <summary>
    ''' Set by the caller before the form is shown, and cleared again on close.
    ''' </summary>
    Public CallfromForm4 As Boolean
    ''' <summary>
    ''' Replacement "x,y,w,h" text for line RightClickNumber, written to the file only by Button1.
    ''' </summary>
    Dim ChangeAxis As String

    Public Sub New()
        InitializeComponent()
        ' These two handlers have no Handles clause, so they are wired here; the load handler also
        ' calls Button3_Click directly.
        AddHandler Load, AddressOf Form2_Load
        AddHandler Button3.Click, AddressOf Button3_Click
    End Sub

    ''' <summary>
    ''' From Form1, copies the chosen sheets in name order to touan/001.png and up and starts
    ''' zahyou.txt afresh. From Form4, shows the area of question RightClickNumber to be redrawn.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As EventArgs)
        If CallfromForm4 = True Then
            LastFileNo = Form3.GetNinzu()
            GroupBox1.Visible = False
            Button1.Visible = True
            MukiKetteiZumi = 1
            Button3_Click(sender, e)
            Exit Sub
        End If

        Dim ofd As New OpenFileDialog
        ofd.Title = "答案の画像ファイルを選んでください"
        ofd.Filter = "画像ファイル|*.png;*.jpg;*.jpeg;*.bmp;*.gif;*.tif;*.tiff|すべてのファイル|*.*"
        ofd.Multiselect = True
        If ofd.ShowDialog() <> DialogResult.OK Then
            Close()
            Exit Sub
        End If
        Dim files() As String = ofd.FileNames
        ' The copies are numbered in sorted order, so the first name becomes 001.png.
        Array.Sort(files)
        Directory.CreateDirectory(MyPath & "/touan")
        Directory.CreateDirectory(MyPath & "/ini")
        For i As Integer = 0 To files.Length - 1
            ' The bytes are copied unchanged, so a JPEG keeps its JPEG content under the .png
            ' name; Bitmap detects the format from the data. Existing numbered files are
            ' overwritten.
            File.Copy(files(i), MyPath & "/touan/" & String.Format("{0:D3}", i + 1) & ".png", True)
        Next
        ' Removes areas from an earlier session. File.Delete does not throw when the file is
        ' absent.
        File.Delete(MyPath & "/ini/zahyou.txt")
        LastFileNo = files.Length
        PictureBox1.Image = Form1.CreateImage(MyPath & "/touan/" & String.Format("{0:D3}", LastFileNo) & ".png")
        GroupBox1.Visible = True
        Button1.Visible = False
        Button3.Visible = False
        ' Drawing stays off until ButtonDecideOrientation is clicked.
        MukiKetteiZumi = 0
        rotatecount = 0
    End Sub

    ''' <summary>
    ''' Takes back the last area: from Form1 the last line of zahyou.txt, from Form4 the new area,
    ''' then shows the sheet with the areas that remain shaded.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim zahyou() As String = {}
        If File.Exists(MyPath & "/ini/zahyou.txt") Then
            zahyou = File.ReadAllLines(MyPath & "/ini/zahyou.txt", Encoding.GetEncoding("shift_jis"))
        End If
        Dim first As Integer = 0
        If CallfromForm4 = True Then
            first = Form4.RightClickNumber
            ' Keeps the current line so that Button1 rewrites it unchanged if no new area is
            ' drawn.
            ChangeAxis = zahyou(first)
            ' Keeps indices 0 to first, so the loop below runs only for q = first. For example,
            ' with 5 lines and RightClickNumber 2, only area 2 is shaded.
            ReDim Preserve zahyou(first)
        ElseIf zahyou.Length > 0 Then
            ' Drops the last line: 4 lines leave 3, and 1 line leaves an empty array. The file is
            ' still rewritten, as an empty file.
            ReDim Preserve zahyou(zahyou.Length - 2)
            File.WriteAllLines(MyPath & "/ini/zahyou.txt", zahyou, Encoding.GetEncoding("shift_jis"))
        End If
        ' A fresh copy from disk, so the shading of removed areas disappears and only the
        ' remaining areas are painted again.
        img = New Bitmap(MyPath & "/touan/" & String.Format("{0:D3}", LastFileNo) & ".png")
        Dim g3 As Graphics = Graphics.FromImage(img)
        Dim br As New SolidBrush(Color.FromArgb(32, Color.Red))
        For q As Integer = first To zahyou.Length - 1
            ' The coordinates come from the file, not from zahyou; in the Form1 path the file was
            ' just rewritten, so the two agree.
            Dim a() As Integer = GetPicPosition(q)
            g3.FillRectangle(br, a(0), a(1), a(2), a(3))
        Next
        g3.Dispose()
        br.Dispose()
        DisposePictureBoxImage()
        PictureBox1.Image = img
    End Sub

    ''' <summary>
    ''' Reopens the file and reads q+1 lines on every call, then returns the four integers of line
    ''' q. Digits and commas have the same bytes in the default encoding and in shift_jis.
    ''' </summary>
    Private Function GetPicPosition(ByVal q As Integer)
        Dim st As New IO.StreamReader(MyPath & "/ini/zahyou.txt")
        Dim j As Integer
        Dim line As String = "0,0,0,0"
        For j = 0 To q
            line = st.ReadLine
        Next
        Dim strAry = Split(line, ",")
        Dim intAry(3) As Integer
        Dim i As Integer
        For i = 0 To 3
            ' The line must have at least four comma-separated fields.
            intAry(i) = Int(strAry(i))
        Next
        st.Close()
        st.Dispose()
        Return intAry
    End Function

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown
        If MukiKetteiZumi = 1 Then
            If e.Button = MouseButtons.Left Then
                sPos = e
                ePos = e
            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove
        If MukiKetteiZumi = 1 Then
            Dim g As System.Drawing.Graphics
            Dim p As Pen

            If e.Button = MouseButtons.Left Then
                g = PictureBox1.CreateGraphics()
                p = New Pen(Color.Black, 1)
                p.DashStyle = DashStyle.Dash
                ' Refresh repaints the box and erases the previous dashed box, because drawing
                ' through CreateGraphics is not kept.
                PictureBox1.Refresh()
                g.DrawRectangle(p, _
                                sPos.X, _
                                sPos.Y, _
                                ePos.X - sPos.X, _
                                ePos.Y - sPos.Y)
                ' The box is drawn to the previous ePos before it is updated, so it trails the
                ' cursor by one event.
                ePos = e
                g.Dispose()
                p.Dispose()

            End If
        End If
    End Sub
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseUp
        Dim s As Integer, t As Integer, u As Integer, v As Integer
        If MukiKetteiZumi = 1 And e.Button = MouseButtons.Left Then
            If e.Button = MouseButtons.Left Then
                Dim g As System.Drawing.Graphics
                Dim p As System.Drawing.Pen

                PictureBox1.Refresh()
                g = PictureBox1.CreateGraphics()
                p = New Pen(Color.Black, 1)
                p.DashStyle = DashStyle.Dash

                ' Redraws the final drag box after the refresh.
                g.DrawRectangle(p, _
                                sPos.X, _
                                sPos.Y, _
                                ePos.X - sPos.X, _
                                ePos.Y - sPos.Y)
                g.Dispose()
                p.Dispose()


                '座標はPictureBoxのｗ・ｈでではなく、オリジナルの画像における数字を指してほしい
                Dim boxWidth As Integer = PictureBox1.Size.Width     '例）2000
                Dim boxHeight As Integer = PictureBox1.Size.Height   '例）2000
                Dim boxRatio As Double = boxWidth / boxHeight          '比は1
                Dim ImagePath As String = MyPath & "/touan/" & String.Format("{0:D3}", LastFileNo) & ".png"
                Dim sheet As Image = Image.FromFile(ImagePath)
                Dim imgWidth As Integer = sheet.Width   '例）4567
                Dim imgHeight As Integer = sheet.Height  '例）3124
                sheet.Dispose()
                ImagePath = Nothing
                Dim imgRatio As Double = imgWidth / imgHeight    '比は1.46
                '縦で行く場合、画像縦/箱縦では、
                '100%の描画で行く場合、box縦 x 「もともとの画像の縦の真ん中」で切り取りはじめるべき
                'それが縦に行くか横に行くか　縦に行くとき、
                Dim zoomrate As Double
                ' Image proportionally taller than the box (or equal): the height fills the box
                ' and the image is centred horizontally. For example, a 3124×4567 image in a
                ' 2000×2000 box gives zoomrate 2.2835, and s = (sPos.X−1000)×2.2835+1562.
                If boxRatio >= imgRatio Then
                    zoomrate = imgHeight / boxHeight '縦のzoom%を求める 1.561
                    s = ((sPos.X - boxWidth / 2) * zoomrate + imgWidth / 2)
                    t = sPos.Y * zoomrate
                    u = (ePos.X - sPos.X) * zoomrate
                    v = (ePos.Y - sPos.Y) * zoomrate
                    ' Output (1) depends only on y and h, (2) only on w, and (3) only on h, none
                    ' of which has changed yet, so these four calls give the same result as one
                    ' call.
                    s = GetMargin(s, t, u, v)(0)
                    t = GetMargin(s, t, u, v)(1)
                    u = GetMargin(s, t, u, v)(2)
                    v = GetMargin(s, t, u, v)(3)
                Else '横で行く場合、     1    /   1.46
                    ' Wider image, such as 4567×3124 in 2000×2000: the width fills the box and
                    ' zoomrate is 2.2835. A press at (200,1000) gives s = 456.7, rounded to 457
                    ' when stored as an Integer, and t = (1000−1000)×2.2835+1562 = 1562.
                    zoomrate = imgWidth / boxWidth
                    s = sPos.X * zoomrate
                    t = (sPos.Y - boxHeight / 2) * zoomrate + imgHeight / 2
                    u = (ePos.X - sPos.X) * zoomrate
                    v = (ePos.Y - sPos.Y) * zoomrate
                    s = GetMargin(s, t, u, v)(0)
                    t = GetMargin(s, t, u, v)(1)
                    u = GetMargin(s, t, u, v)(2)
                    v = GetMargin(s, t, u, v)(3)
                End If

                boxWidth = 0
                boxHeight = 0
                boxRatio = 0
                imgWidth = 0
                imgHeight = 0
                imgRatio = 0
                zoomrate = 0

                Dim myRectangle As Rectangle
                myRectangle = New Rectangle(s, t, u, v)

                ' Leaves before anything is saved or shaded when the area is tiny, or when the
                ' drag went left or up (GetMargin then returns 0 for u or v).
                If u < 2 Or v < 2 Then Exit Sub

                Dim g2 As Graphics
                ' A copy of the displayed sheet; myRectangle is in the sheet's own pixels.
                Dim bitmap As New Bitmap(PictureBox1.Image)
                With PictureBox2
                    If .Image IsNot Nothing Then .Image.Dispose()
                    .Image = New Bitmap(u, v)
                    .SizeMode = PictureBoxSizeMode.Zoom
                    g2 = Graphics.FromImage(.Image)
                End With
                ' Draws only the source rectangle at the preview's origin, so PictureBox2 shows
                ' the u×v crop.
                g2.DrawImage(bitmap, 0, 0, myRectangle, GraphicsUnit.Pixel)
                bitmap.Dispose()
                g2.Dispose()
                myRectangle = Nothing

            End If

            ' From Form4, each new drag replaces the held coordinates. From Form1, the area is
            ' appended to the file at once.
            If CallfromForm4 = True Then
                ChangeAxis = s & "," & t & "," & u & "," & v
            Else
                Dim st1 As New IO.StreamWriter(MyPath & "/ini/zahyou.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
                st1.WriteLine(s & "," & t & "," & u & "," & v)
                st1.Dispose()
            End If

            Try
                ' If img cannot be drawn on, for example while it is still Nothing, the catch
                ' shows the message and Button3 stays hidden.
                Dim g3 As Graphics = Graphics.FromImage(img)
                Dim br As New SolidBrush(Color.FromArgb(32, Color.Red))
                g3.FillRectangle(br, s, t, u, v)
                g3.Dispose()
                br.Dispose()
                s = 0
                t = 0
                u = 0
                v = 0
                ' Assigning the same img again makes the box show the new shading.
                PictureBox1.Image = img
            Catch ex As Exception
                MsgBox("先に画像の向きを確定してください。")
                Exit Sub
            End Try
            Button3.Visible = True

        End If

    End Sub

    Private Function GetMargin(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        Dim s As Integer, t As Integer, u As Integer, v As Integer
        Dim ary(3) As Integer

        ' Padding is 10% of the size, capped at 30. For w = 500: wq = 30, s = x−30 and u = 590, so
        ' 60 pixels are added beyond the right edge. For w = 100: wq = 10 and u = 130.
        Dim wq As Integer = Math.Min(Math.Floor(w * 0.1), 30)
        Dim hq As Integer = Math.Min(Math.Floor(h * 0.1), 30)

        ' Only the left and top are clamped to 0; the right and bottom may extend past the image.
        s = Math.Max(0, x - wq)
        t = Math.Max(0, y - hq)
        u = Math.Max(0, w + wq * 3)
        v = Math.Max(0, h + hq * 3)
        ary(0) = s
        ary(1) = t
        ary(2) = u
        ary(3) = v
        Return ary
    End Function

    'フォーム上にボタンがあるときの方法

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If CallfromForm4 = True Then
            '所定の座標を特定して書き換える
            Dim st As New IO.StreamReader(MyPath & "/ini/zahyou.txt", System.Text.Encoding.GetEncoding("shift_jis"))
            Dim allzahyou As String = ""
            Dim qq As Integer = 0

            ' Rebuilds the whole file, swapping in ChangeAxis only at index RightClickNumber.
            Do While st.Peek > -1
                If qq = Form4.RightClickNumber Then
                    allzahyou = allzahyou & ChangeAxis & Environment.NewLine
                    st.ReadLine()
                Else
                    allzahyou = allzahyou & st.ReadLine() & Environment.NewLine
                End If
                qq = qq + 1
            Loop
            st.Dispose()
            Dim st2 As New IO.StreamWriter(MyPath & "/ini/zahyou.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
            st2.Write(allzahyou)
            allzahyou = Nothing
            st2.Dispose()
            Me.Close()
        Else
            Form1.HyoujiSettei()

            ' Closing also clears the flag; it is cleared here before the close as well.
            CallfromForm4 = False
            DisposePictureBoxImage()
            Me.Close()

        End If
    End Sub
    Private Sub Form2_Closing() Handles MyBase.Closing
        ' The same instance opens next from Form1's Button1, which doesn't set the flag.
        CallfromForm4 = False
        ' Windows accepts the backslash separator used here as well as "/". An emptied file still
        ' exists, so the first message is shown.
        If File.Exists(MyPath & "\ini\zahyou.txt") Then
            MsgBox("切り取り作業を終了して元の画面に戻ります。")

            DisposePictureBoxImage()
            Me.Refresh()
        Else
            MsgBox("切り取り作業をせずに終了します。もう一度はじめからお願いします。")
        End If
    End Sub
    Private Sub ButtonDecideOrientation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDecideOrientation.Click
        'ラベル表示動く処理中の間だけ
        Label1.Visible = True
        Me.Refresh()

        ' Every sheet from 1 to ninzu is rotated, not only the one displayed.
        Dim ninzu = Form3.GetNinzu
        System.Diagnostics.Debug.Print("RotateCount" & rotatecount)
        ' With 0 the files are left untouched.
        If rotatecount = 0 Then '0なら通過
        Else
            Dim i As Integer
            For i = 1 To ninzu
                DisposePictureBoxImage()

                Dim Imagefilename As String = String.Format("{0:D3}", i) & ".png"
                System.Diagnostics.Debug.Print(MyPath & "\touan\" & Imagefilename)
                Dim srcBmp As New Bitmap(MyPath & "/touan/" & Imagefilename)
                ' Copying into a new Bitmap and disposing the source releases the file lock, so
                ' the same file can be overwritten by the save below.
                Dim bmp As New Bitmap(srcBmp)
                srcBmp.Dispose()
                '1, 2, 3
                Select Case rotatecount
                    Case 1
                        bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 2
                        bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 3
                        bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select
                PictureBox1.Image = bmp
                ' Writes JPEG data under the .png name; later loads detect the format from the
                ' content.
                PictureBox1.Image.Save(MyPath & "/touan/" & Imagefilename, ImageFormat.Jpeg)
            Next
        End If
        ' Loads the last sheet after rotation, so shading and crops use the rotated pixels.
        img = New Bitmap(MyPath & "/touan/" & String.Format("{0:D3}", LastFileNo) & ".png")
        Label1.Visible = False
        Me.Refresh()
        MsgBox("一番はじめに名前欄を切り取って下さい。")
        GroupBox1.Visible = False
        Button3.Visible = True
        Button1.Visible = True
        MukiKetteiZumi = 1
    End Sub

    ''' <summary>
    ''' Rotates only the preview; the files are rotated when the orientation is decided, using the
    ''' count.
    ''' </summary>
    Private Sub ButtonRotatePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRotatePic.Click
        'ボタンを押した時に画像を時計回りに90°回転する(1)
        'まずは一時保管として新しい命名法を作って保存
        SaveTempPicfromPictureBox()
        'pictureboxの画像を破棄して、一時キャッシュファイルを新しいbitmapとしてpictureboxに読み込む
        RotateandShowImage()
        Countuprotatecount()
    End Sub
    Private Sub Countuprotatecount()
        '1回押すごとにカウントが上がる、fromは0
        If rotatecount < 3 Then
            rotatecount = rotatecount + 1
        Else
            rotatecount = 0
        End If
    End Sub
    ''' <summary>
    ''' Called before every replacement so the old bitmap is freed and nothing keeps a reference to
    ''' a disposed image.
    ''' </summary>
    Private Sub DisposePictureBoxImage()
        '既存のpictureboxの画像のメモリを開放してセットを外す
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Must run before RotateandShowImage, which disposes the displayed image.
    ''' </summary>
    Private Sub SaveTempPicfromPictureBox()
        '初期化前のPictureBox画像を一時プッシュ
        PictureBox1.Image.Save(MyPath & "/ini/temppic.png", Imaging.ImageFormat.Png)
    End Sub
    Private Sub RotateandShowImage()
        'Imageからのコンバートをはずしてから、ビットマップの有無を確認してから、イメージアクセスを行う

        DisposePictureBoxImage()
        Dim srcBmp As New Bitmap(MyPath & "/ini/temppic.png")
        Dim bmp As New Bitmap(srcBmp)
        srcBmp.Dispose()
        bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PictureBox1.Image = bmp
        ' Clearing the local variable does not dispose anything; the PictureBox keeps the bitmap.
        bmp = Nothing
    End Sub
End Class
