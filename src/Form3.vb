' Edits a list of names, one per answer-sheet image: each PNG in the touan folder gets a group box
' showing the name region cropped from the image (coordinates from ini/zahyou.txt) above a text
' box holding its name. Names live in Meiretu, indexed by sheet, and are shown 90 at a time; a
' fixed set of at most 90 controls is built once at load and refilled for whichever page NowPage
' selects. Text box edits are copied back into Meiretu before every page change and on close, when
' the whole list is written to ini/meibo.txt in Shift_JIS. Load must read the sheet count and
' coordinates before building and sizing the controls, and fill Meiretu before drawing. A list can
' also be imported from another file, whose encoding is guessed from its bytes.
Imports System.IO
Imports System.Text

Public Class Form3
    ''' <summary>
    ''' Base folder for every path: the application directory joined with Form1.nt; sheet images
    ''' come from its touan subfolder and settings from its ini subfolder.
    ''' </summary>
    Dim MyPath As String = My.Application.Info.DirectoryPath & "/" & Form1.nt
    ''' <summary>
    ''' Number of sheets, taken as the count of PNG files in touan; loops over Meiretu run from 0 to
    ''' Ninzu - 1.
    ''' </summary>
    Dim Ninzu As Integer
    ''' <summary>
    ''' Zero-based page shown now; LabelNowPage shows this plus one.
    ''' </summary>
    Dim NowPage As Integer
    ''' <summary>
    ''' One name per sheet; index i belongs to image i + 1 in three-digit form, so index 0 is
    ''' 001.png.
    ''' </summary>
    Dim Meiretu() As String
    ''' <summary>
    ''' Sheets per page, and so also the largest number of group boxes created.
    ''' </summary>
    Const OnePageIndex As Integer = 90
    ''' <summary>
    ''' These three arrays are sized to Ninzu, but only their first ShownInstanceIndexCount() slots
    ''' are filled; every page reuses those same controls from slot 0.
    ''' </summary>
    Dim MeiboPictureBox() As PictureBox
    Dim MeiboTextBox() As TextBox
    Dim MeiboGroupBox() As GroupBox
    ''' <summary>
    ''' Name region of each sheet image in pixels: X, Y, width, height.
    ''' </summary>
    Dim NamePosition(3) As Integer

    ''' <summary>
    ''' Passes the chosen roster file to Process.Start for viewing; nothing from it is loaded into
    ''' Meiretu.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Title = "名簿ファイルを選んでください"
        ofd.InitialDirectory = MyPath
        ofd.Filter = "名簿ファイル|*.txt;*.csv|すべてのファイル|*.*"
        Dim fn As String = ""
        If ofd.ShowDialog() = DialogResult.OK Then
            fn = ofd.FileName
        Else
            Exit Sub
        End If

        System.Diagnostics.Process.Start(fn)
    End Sub
    Public Function GetNinzu() As Integer
        ' Only the count is used; the images are later opened by number, so the folder is expected
        ' to hold 001.png onward without gaps.
        Return Directory.GetFiles(MyPath & "/touan", "*.png", SearchOption.TopDirectoryOnly).Length
    End Function
    ''' <summary>
    ''' Overwrites meibo.txt (append is False) with one line per sheet in Shift_JIS; SetMeiretu
    ''' reads it back in the same encoding, so lines map to sheets by position.
    ''' </summary>
    Public Sub RecMeiboText()
        Dim sw As New System.IO.StreamWriter(MyPath & "/ini/meibo.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
        Ninzu = GetNinzu()
        Dim i As Integer
        For i = 0 To Ninzu - 1
            sw.WriteLine(Meiretu(i))
        Next
        sw.Dispose()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Close()
    End Sub
    ''' <summary>
    ''' Copies the current page's boxes back to Meiretu; j walks the controls from 0 while i walks
    ''' the page's sheet indexes, e.g. on page 1 box 0 maps to index 90. It must run before NowPage
    ''' changes, because Byouga then overwrites the boxes from Meiretu and the edits would be lost.
    ''' </summary>
    Private Sub MeiboTextBoxtoMeiretu()
        Dim i As Integer, j As Integer = 0
        For i = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            Meiretu(i) = MeiboTextBox(j).Text
            j += 1
        Next i
    End Sub
    Private Sub GetNamePosition()
        ' Only the first line is read; it needs at least four comma-separated integers, otherwise
        ' Integer.Parse or the index into TxT throws.
        Dim sr As New StreamReader(MyPath & "/ini/zahyou.txt")
        Dim Tmp As String = sr.ReadLine()
        Dim TxT() As String = Split(Tmp, ",")
        For i As Integer = 0 To 3
            NamePosition(i) = Integer.Parse(TxT(i))
        Next
        sr.Close()
    End Sub
    ''' <summary>
    ''' Fills the reused controls for the current page: each sheet image has rect1 copied into a new
    ''' L by H bitmap at its origin (rect2), so the picture box shows only the name region; with
    ''' zahyou 100,50,300,40 every box gets the 300 by 40 strip starting at (100, 50).
    ''' </summary>
    Private Sub MeiretutoMeiboTextBox()
        Dim X As Integer = NamePosition(0)
        Dim Y As Integer = NamePosition(1)
        Dim L As Integer = NamePosition(2)
        Dim H As Integer = NamePosition(3)
        Dim rect1 As New Rectangle(X, Y, L, H)
        Dim rect2 As New Rectangle(0, 0, L, H)

        Dim i As Integer, j As Integer = 0
        For i = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)

            Dim bmp_name As New Bitmap(L, H)
            Dim g_name As Graphics = Graphics.FromImage(bmp_name)

            ' The sheet image is disposed right after copying so its file is not held open; only
            ' the cropped bitmap stays, kept by the picture box.
            Dim bmp As New Bitmap(MyPath & "/touan/" & String.Format("{0:D3}", i + 1) & ".png")
            g_name.DrawImage(bmp, rect2, rect1, GraphicsUnit.Pixel)
            g_name.Dispose()
            bmp.Dispose()
            MeiboPictureBox(j).Image = bmp_name
            MeiboTextBox(j).Text = Meiretu(i)
            ' Adding in loop order keeps the flow panel in sheet order; the group title shows the
            ' same three-digit number as the file name.
            FlowLayoutPanel1.Controls.Add(MeiboGroupBox(j))
            MeiboGroupBox(j).Text = String.Format("{0:D3}", i + 1)
            j += 1
        Next i
    End Sub

    ''' <summary>
    ''' Pushes Meiretu into the current page's boxes without touching the images, used after an
    ''' import replaces the names.
    ''' </summary>
    Private Sub MeiboTextBoxRefresh()
        Dim i As Integer, j As Integer = 0
        For i = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            MeiboTextBox(j).Text = Meiretu(i)
            j += 1
        Next i
    End Sub

    ''' <summary>
    ''' Removes every group box named GroupBox0 to GroupBox(Ninzu - 1) from the panel, then re-adds
    ''' only those the current page needs, so a short last page shows fewer boxes. Layout is
    ''' suspended so the panel does not rearrange after each removal and addition.
    ''' </summary>
    Private Sub Byouga()
        ' ***** 名前枠を作る *****

        'FlowLayoutPanelのレイアウト処理を中断する
        FlowLayoutPanel1.SuspendLayout()
        'すべてのコントロールを消す
        Dim i As Integer = 0
        For i = 0 To Ninzu - 1
            Dim cnt() As Control = Me.Controls.Find("GroupBox" & i.ToString(), True)
            If cnt.Length > 0 Then
                FlowLayoutPanel1.Controls.Remove(cnt(0))
            End If
        Next
        'コントロールを名前を付けて作成し追加する
        MeiretutoMeiboTextBox()
        FlowLayoutPanel1.ResumeLayout()
        ' ***** 名前枠を作る *****
    End Sub

    ''' <summary>
    ''' Widths of 600 or more are scaled down to 600 keeping the aspect, e.g. 1200 by 100 becomes
    ''' 600 by 50. The group is at least 180 wide, the text box width, and 35 taller than the image,
    ''' leaving 15 above the picture and 20 for the text box.
    ''' </summary>
    Private Sub SetNameGroupSize()
        Dim nw As Integer = NamePosition(2)
        Dim nh As Integer = NamePosition(3)
        If nw >= 600 Then
            ' The division yields a Double that is converted back to Integer on assignment, so the
            ' height is rounded.
            nh = nh * 600 / nw
            nw = 600
        End If
        Dim Bw As Integer = Math.Max(nw, 180)
        Dim Bh As Integer = nh + 20 + 15
        Dim i As Integer
        For i = 0 To ShownInstanceIndexCount() - 1
            MeiboGroupBox(i).Size = New Size(Bw, Bh)
            MeiboPictureBox(i).Size = New Size(nw, nh)
            MeiboTextBox(i).Size = New Size(180, 20)
            ' Puts the text box in the bottom right corner, e.g. a 300 by 75 group gets it at
            ' (120, 55); in a group of the 180 minimum it sits at x 0.
            MeiboTextBox(i).Location = New Point(Math.Max(Bw - 180, 0), Bh - 20)
            MeiboTextBox(i).BringToFront()
        Next i
    End Sub
    ''' <summary>
    ''' Creates the controls once at load, named GroupBox0, TextBox0 and so on; Byouga and
    ''' Form3_Closed find the groups by these names. Sizes and the text box location set here are
    ''' overwritten by SetNameGroupSize.
    ''' </summary>
    Private Sub MakeNameGroupInstance()
        ReDim MeiboPictureBox(Ninzu - 1)
        ReDim MeiboTextBox(Ninzu - 1)
        ReDim MeiboGroupBox(Ninzu - 1)
        Dim i As Integer

        ' The count comes from page 0, so 200 sheets make 90 sets and 50 sheets make 50.
        For i = 0 To ShownInstanceIndexCount() - 1
            MeiboPictureBox(i) = New PictureBox
            MeiboTextBox(i) = New TextBox
            MeiboGroupBox(i) = New GroupBox

            '名前を付ける
            With MeiboPictureBox(i)
                .Name = "PictureBox" & i.ToString()
                '大きさを決める
                .Size = New Size(10, 10)
                'BorderStyleの設定
                .BorderStyle = BorderStyle.FixedSingle
                '画像の配置方法の設定
                .SizeMode = PictureBoxSizeMode.Zoom
                'アンカーの設定
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                .Location = New Point(0, 15)
                '表示する
                .Visible = True
            End With
            With MeiboTextBox(i)
                .Name = "TextBox" & i.ToString()
                .BorderStyle = BorderStyle.Fixed3D
                'アンカーの設定
                .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
                .Location = New Point(10, 10)
                '表示する
                .Visible = True
            End With
            With MeiboGroupBox(i)
                .Name = "GroupBox" & i.ToString()
                .Size = New Size(10, 10)
                .Controls.Add(MeiboPictureBox(i))
                .Controls.Add(MeiboTextBox(i))
                .Visible = True
            End With
        Next i
    End Sub
    ''' <summary>
    ''' Without meibo.txt each sheet gets its own three-digit number as its name, e.g. index 0 gets
    ''' 001. If the file has fewer lines than sheets, ReadLine returns Nothing for the rest; extra
    ''' lines are ignored.
    ''' </summary>
    Private Sub SetMeiretu()
        ReDim Meiretu(Ninzu - 1)
        If File.Exists(MyPath & "/ini/meibo.txt") Then
            Dim sr As New System.IO.StreamReader(MyPath & "/ini/meibo.txt", System.Text.Encoding.GetEncoding("shift_jis"))
            Dim i As Integer
            For i = 0 To Ninzu - 1
                Meiretu(i) = sr.ReadLine
            Next
            sr.Dispose()
        Else
            Dim i As Integer
            For i = 0 To Ninzu - 1
                Meiretu(i) = String.Format("{0:D3}", i + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Guesses the encoding of raw bytes, in order: binary or UTF-16, plain ASCII, ISO-2022-JP
    ''' escape sequences, then scores for Shift JIS, EUC-JP and UTF-8. Returns Nothing when the
    ''' bytes look binary or no score is strictly highest; an empty array counts as ASCII.
    ''' </summary>
    Public Shared Function GetCode(ByVal bytes As Byte()) As Encoding
        Dim byteLen As Integer = bytes.Length
        Dim b1 As Byte, b2 As Byte, b3 As Byte, b4 As Byte
        'バイナリかどうか調べる
        Dim isBom As Boolean = False
        Dim i As Integer
        'Unicode UTF-16(Little Endian)
        For i = 0 To byteLen - 1
            b1 = bytes(i)
            ' A byte in this set marks the data as non-text; a zero followed by a byte of 0x7F or
            ' less returns UTF-16 little-endian at once, otherwise the input gets Nothing after
            ' the scan.
            If (b1 <= &H6 OrElse b1 = &H7F) OrElse b1 = &HFF Then
                isBom = True
                If b1 = 0 AndAlso i < byteLen - 1 AndAlso bytes(i + 1) <= &H7F Then
                    Return Encoding.Unicode
                End If
            End If
        Next i
        If isBom Then
            Return Nothing
        End If

        'ASCII
        Dim isAscii As Boolean = True
        For i = 0 To byteLen - 1
            b1 = bytes(i)
            ' An escape byte also rules out ASCII, so 7-bit ISO-2022-JP text reaches the next
            ' check instead of being taken as ASCII.
            If b1 = &H1B OrElse &H80 <= b1 Then
                isAscii = False
                Exit For
            End If
        Next i
        If isAscii Then
            Return Encoding.ASCII
        End If

        'JISX0208
        'ISO-2022-JP
        For i = 0 To byteLen - 3
            b1 = bytes(i)
            b2 = bytes(i + 1)
            b3 = bytes(i + 2)

            ' Any escape sequence listed below returns code page 50220; the loop stops two bytes
            ' early so b3 always exists, and the longer sequences check the length before reading
            ' further bytes.
            If b1 = &H1B Then
                '（B : ASCII
                '（J : JIS X 0201-1976 Roman
                '$B : JIS X 0208-1983
                '$@ : JIS X 0208-1978
                '(I : JIS X 0201-1976 Kana
                'などのエスケープシーケンス
                If b2 = &H24 AndAlso b3 = &H40 Then
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H24 AndAlso b3 = &H42 Then
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H28 AndAlso (b3 = &H42 OrElse b3 = &H4A) Then
                    Return Encoding.GetEncoding(50220)
                ElseIf b2 = &H28 AndAlso b3 = &H49 Then
                    Return Encoding.GetEncoding(50220)
                Else
                    If i < byteLen - 3 Then
                        b4 = bytes(i + 3)
                        If b2 = &H24 AndAlso b3 = &H28 AndAlso b4 = &H44 Then
                            Return Encoding.GetEncoding(50220)
                        End If
                        If i < byteLen - 5 AndAlso _
                            b2 = &H26 AndAlso b3 = &H40 AndAlso _
                            b4 = &H1B AndAlso bytes(i + 4) = &H24 AndAlso _
                            bytes(i + 5) = &H42 Then
                            Return Encoding.GetEncoding(50220)
                        End If
                    End If
                End If
            End If
        Next i

        'Shift-JIS
        Dim sjisc As Integer = 0
        'EUC
        Dim eucc As Integer = 0
        'UTF-8
        Dim utf8c As Integer = 0

        ' Each scorer counts bytes in sequences fitting its encoding and skips past a match so
        ' those bytes are not counted twice. For the bytes E3 81 82, Shift JIS scores 2 for the
        ' first pair, EUC scores 0 and UTF-8 scores 3, so UTF-8 wins.
        For i = 0 To byteLen - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((b1 >= &H81 AndAlso b1 <= &H9F) OrElse _
                (b1 >= &HE0 AndAlso b1 <= &HFC)) AndAlso _
                ((b2 >= &H40 AndAlso b2 <= &H7E) OrElse _
                    (b2 >= &H80 AndAlso b2 <= &HFC)) Then
                '0x8140-0x9FFCの範囲の文字であれば、
                'Shift JISの可能性がある
                sjisc += 2
                i += 1
            End If
        Next i

        For i = 0 To byteLen - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((b1 >= &HA1 AndAlso b1 <= &HFE) AndAlso _
                (b2 >= &HA1 AndAlso b2 <= &HFE)) OrElse _
                (b1 = &H8E AndAlso (b2 >= &HA1 AndAlso b2 <= &HDF)) Then
                '0xA1A1-0xFEFE範囲の文字であれば、
                'EUCの可能性がある
                eucc += 2
                i += 1
            ElseIf i < byteLen - 2 Then
                b3 = bytes(i + 2)
                If b1 = &H8F AndAlso (b2 >= &HA1 AndAlso b2 <= &HFE) AndAlso _
                    (b3 >= &HA1 AndAlso b3 <= &HFE) Then
                    'EUCかもしれない
                    eucc += 3
                    i += 2
                End If
            End If
        Next i

        For i = 0 To byteLen - 2
            b1 = bytes(i)
            b2 = bytes(i + 1)
            If ((b1 >= &HC0 AndAlso b1 <= &HDF) AndAlso _
                (b2 >= &H80 AndAlso b2 < &HC0)) Then
                'C0-DF 80-BF
                utf8c += 2
                i += 1
            ElseIf i < byteLen - 2 Then
                b3 = bytes(i + 2)
                If ((b1 >= &HE0 AndAlso b1 <= &HEF) AndAlso _
                    (b2 >= &H80 AndAlso b2 < &HC0) AndAlso _
                    (b3 >= &H80 AndAlso b3 < &HC0)) Then
                    'E0-EF 80-BF 80-BF
                    utf8c += 3
                    i += 2
                End If
            End If
        Next i

        '数が多いほうにする
        Debug.WriteLine(String.Format("sjis = {0}, euc = {1}, utf8 = {2}", sjisc, eucc, utf8c))
        ' A tie for the top score, including all zeros, falls through to Nothing.
        If eucc > sjisc AndAlso eucc > utf8c Then
            'EUC-JP
            Return Encoding.GetEncoding(51932)
        ElseIf sjisc > eucc AndAlso sjisc > utf8c Then
            'Shift JIS
            Return Encoding.GetEncoding(932)
        ElseIf utf8c > eucc AndAlso utf8c > sjisc Then
            'UTF-8
            Return Encoding.UTF8
        End If

        Return Nothing
    End Function
    Public Function ShownInstanceIndexCount() As Integer
        ' Size of the current page: end index minus the page's first index plus one, capped at 90,
        ' e.g. 200 sheets on page 2 give 199 - 180 + 1 = 20.
        Return Math.Min(ViewEndIndex(NowPage) - OnePageIndex * NowPage + 1, OnePageIndex)
    End Function
    ''' <summary>
    ''' Handles Load, not Shown, so the controls exist before the form first appears.
    ''' </summary>
    Private Sub Form3_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelNowPage.Text = 1
        NowPage = 0
        Ninzu = GetNinzu()
        GetNamePosition()
        MakeNameGroupInstance()
        SetNameGroupSize()
        SetMeiretu()
        Byouga()
    End Sub

    ''' <summary>
    ''' Meiretu is replaced from index 0, one line per sheet, then copied into the visible boxes, so
    ''' text typed on the current page is replaced too.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.Title = "名簿ファイルを選んでください"
        ofd.InitialDirectory = "C:\"
        ofd.Filter = "名簿ファイル|*.txt;*.csv|すべてのファイル|*.*"
        Dim fn As String = ""
        If ofd.ShowDialog() = DialogResult.OK Then
            fn = ofd.FileName
        Else
            Exit Sub
        End If

        'ファイルを開く
        Dim bs As Byte() = System.IO.File.ReadAllBytes(fn)
        Dim cd As Encoding = GetCode(bs)
        Debug.Print(cd?.ToString)
        bs = Nothing

        ' Only UTF-8 is read as UTF-8, which is the StreamReader default. Every other detected
        ' encoding, or none, is read as Shift_JIS.
        If cd?.ToString = "System.Text.UTF8Encoding" Then
            Dim sr As New System.IO.StreamReader(fn)
            Dim i As Integer
            For i = 0 To Ninzu - 1
                Meiretu(i) = sr.ReadLine()
            Next
            sr.Dispose()
        Else
            Dim sr As New System.IO.StreamReader(fn, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim i As Integer
            For i = 0 To Ninzu - 1
                Meiretu(i) = sr.ReadLine()
            Next
            sr.Dispose()
        End If

        ' Only the text changes; the images stay as drawn.
        MeiboTextBoxRefresh()
        Refresh()
    End Sub
    ''' <summary>
    ''' Saves the visible page's edits into Meiretu before writing meibo.txt, then removes the group
    ''' boxes from the panel.
    ''' </summary>
    Private Sub Form3_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        MeiboTextBoxtoMeiretu()
        RecMeiboText()

        'FlowLayoutPanelのレイアウト処理を中断する
        FlowLayoutPanel1.SuspendLayout()
        'すべてのコントロールを消す
        Dim i As Integer = 0
        For i = 0 To Ninzu - 1
            Dim cnt() As Control = Me.Controls.Find("GroupBox" & i.ToString(), True)
            If cnt.Length > 0 Then
                FlowLayoutPanel1.Controls.Remove(cnt(0))
            End If
        Next
        'レイアウト処理を再開する
        FlowLayoutPanel1.ResumeLayout()
    End Sub

    Private Sub ButtonPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPre.Click
        MeiboTextBoxtoMeiretu()
        ' LabelNowPage is one-based, so NowP is the zero-based current page; going back sets the
        ' label to NowP and NowPage to NowP - 1, e.g. label 3 becomes 2 with NowPage 1. On the
        ' first page nothing is redrawn, but edits were still copied back.
        Dim NowP As Integer = Integer.Parse(LabelNowPage.Text) - 1
        If NowP = 0 Then
            'Nowページ目がもう先頭ページならば何もしないで戻る
        Else
            LabelNowPage.Text = NowP
            NowPage = NowP - 1
            Byouga()
        End If
        Refresh()
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        MeiboTextBoxtoMeiretu()
        Dim NowP As Integer = Integer.Parse(LabelNowPage.Text) - 1
        ' The current page is last when Ninzu fits within its end, e.g. with 200 sheets on label 2
        ' the check is 200 <= 180, false, so page 3 opens; on label 3 it is 200 <= 270 and nothing
        ' changes.
        If Ninzu <= NowP * OnePageIndex + OnePageIndex Then
            'Nowページ目が最終ページならば何もしないで戻る
        Else
            LabelNowPage.Text = NowP + 2
            NowPage = NowP + 1
            Byouga()
        End If
        Refresh()
    End Sub

    ''' <summary>
    ''' Pages are zero-based with 90 sheets each, so page 2 of 200 sheets covers indexes 180 to 199.
    ''' If the page starts past the last sheet, the previous page's range is used instead, but
    ''' never below 0, so without sheets page 0 shows nothing.
    ''' </summary>
    Private Function ViewStartIndex(NowPage As Integer) As Integer
        If (Ninzu >= NowPage * OnePageIndex + 1) Then
            Return NowPage * OnePageIndex
        Else
            Return Math.Max((NowPage - 1) * OnePageIndex, 0)
        End If
    End Function
    ''' <summary>
    ''' Last sheet index of a page: the page's last slot, or Ninzu - 1 when the page is short; a
    ''' page past the end falls back to the previous page as ViewStartIndex does. With no sheets
    ''' page 0 gives -1, so loops from start to end run no times.
    ''' </summary>
    Private Function ViewEndIndex(NowPage As Integer) As Integer
        If (Ninzu >= NowPage * OnePageIndex + 1) Then
            If (Ninzu >= NowPage * OnePageIndex + OnePageIndex) Then
                Return NowPage * OnePageIndex + OnePageIndex - 1
            Else
                Return Ninzu - 1
            End If
        Else
            If (Ninzu >= (NowPage - 1) * OnePageIndex + OnePageIndex) Then
                Return (NowPage - 1) * OnePageIndex + OnePageIndex - 1
            Else
                Return Ninzu - 1
            End If
        End If
    End Function
End Class
