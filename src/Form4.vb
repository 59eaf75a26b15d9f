' Lets a user score one question at a time for every student. Each question button cuts that
' question's rectangle, listed in ini/zahyou.txt, out of every student's answer image and shows
' the pieces in group boxes, 90 to a page. Scores and comments live in the parallel arrays
' intPoint and strComment, indexed by student. They are saved as "score$comment" lines in a
' per-question file under ini. A per-question _used file marks a question as open, and the kanryo
' file keeps one 1/0 completion line per question. Form4_Load must run first, because Bmode, Ninzu
' and Mondaisuu size every array and name every file; switching questions or closing saves,
' updates completion and deletes the _used file before anything else opens.
Imports System.Windows.Forms.Clipboard
Imports System.IO

Public Class Form4

    ''' <summary>
    ''' Root folder for the ini, touan and other data paths, built from the application folder plus
    ''' Form1.nt.
    ''' </summary>
    Private MyPath As String = My.Application.Info.DirectoryPath() + "/" + Form1.nt
    ''' <summary>
    ''' Suffix placed in every per-question score file name, _used file name and kanryo file name,
    ''' so each Bmode value keeps its own set of files.
    ''' </summary>
    Private Bmode As String
    ''' <summary>
    ''' Number of questions, one less than the number of lines in zahyou.txt (see GetMondaisuu).
    ''' </summary>
    Private Mondaisuu As Integer
    ''' <summary>
    ''' Number of students, taken from Form3; it sizes every per-student array, and student i
    ''' (0-based) has image and name number i + 1.
    ''' </summary>
    Private Ninzu As Integer

    ''' <summary>
    ''' Zoom factor for the cut-outs, set back to 1.0 whenever a question is opened and multiplied
    ''' or divided by 1.2 by the zoom buttons.
    ''' </summary>
    Private Bairitu As Double
    ' 画面上の1ページの人数
    Private Const OnePageIndex As Integer = 90

    ''' <summary>
    ''' Zero-based page index; LabelNowPage shows NowPage + 1.
    ''' </summary>
    Private NowPage As Integer
    ''' <summary>
    ''' 1-based number of the open question, or -1 before any question has been opened; handlers
    ''' test for -1 or for &gt; 0 before using it.
    ''' </summary>
    Private NowMondai As Integer
    'ダイアログ用
    Private message As String
    ''' <summary>
    ''' Question number of the last right-clicked question button, set just before ContextMenuStrip1
    ''' is shown.
    ''' </summary>
    Public RightClickNumber As Integer = 0
    ''' <summary>
    ''' Set when the executable's path contains 入試; this hides the paint-mode button and stops the
    ''' question buttons' right-click menu.
    ''' </summary>
    Private Nyushiflag As Boolean = False
    ''' <summary>
    ''' Whether the comment boxes are shown; it changes the group height in ChangeGroupSize (70 or
    ''' 40 pixels beyond the picture).
    ''' </summary>
    Private ComentVisible As Boolean = True
    '各問題の情報
    Private MondaiButton As Button()
    ''' <summary>
    ''' One entry per question, 1 when every student had a score at the last save, kept in step with
    ''' the kanryo file.
    ''' </summary>
    Private Kanryo() As Integer
    ''' <summary>
    ''' Empty 60x60 label added after the last question button so the button list has room below its
    ''' end.
    ''' </summary>
    Private Space As Label
    '各切りとりの情報
    Private KiritoriPictureBox() As PictureBox
    ''' <summary>
    ''' Per-student controls with the student index after a fixed name prefix; the handlers parse
    ''' that index back out of the name.
    ''' </summary>
    Private KiritoriCommentBox() As TextBox
    Private KiritoriGroupBox() As GroupBox
    Private KiritoriPointBox() As TextBox
    Private KiritoriLabel() As Label
    '切り取りの選択されている状態
    Private booIsSelected() As Integer
    ''' <summary>
    ''' Filter result for the current page: a group is added to FlowLayoutPanel2 only when its flag
    ''' is True (-1).
    ''' </summary>
    Private booInSight() As Integer
    '切り取りの得点・個人名
    Private intPoint() As String
    ''' <summary>
    ''' Roster names read from meibo.txt and shown in each group's title.
    ''' </summary>
    Private strPersonName() As String
    Private strComment() As String

    ''' <summary>
    ''' Row n holds line n of zahyou.txt as x, y, width and height strings; question n (1-based)
    ''' reads row n, so row 0 is read but no question number selects it.
    ''' </summary>
    Private PicPosition(,) As String

    ''' <summary>
    '''// コンストラクタ
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent 呼び出しの後で初期化処理を追加します。

    End Sub

#Region "コメントテキストボックスが入力されたとき/えんたーらぐのクリックなど特殊系"

    Private Sub Someone_Enter(ByVal sender As Object, ByVal e As EventArgs)
        MsgBox("GotFocus!")
    End Sub

#End Region
#Region "メニュー等生成/破棄"

    ''' <summary>
    ''' Builds one button per question. Its text is the 3-digit question number, and
    ''' MondaiButton_Click and MondaiButton_MouseDown parse that text back into the number; the name
    ''' carries the same 1-based number.
    ''' </summary>
    Private Sub MakeMondaiButtons()

        ReDim MondaiButton(Mondaisuu - 1)
        SuspendLayout()
        Dim i As Integer
        For i = 0 To Mondaisuu - 1
            MondaiButton(i) = New Button
            MondaiButton(i).Name = "MondaiButton" & CStr(i + 1)
            MondaiButton(i).Size = New Size(60, 25)
            MondaiButton(i).Text = String.Format("{0:D3}", i + 1)
            MondaiButton(i).ForeColor = Color.Black
            Dim f = New Font("MS UI Gothic", 14, FontStyle.Bold)
            MondaiButton(i).Font = f
            AddHandler MondaiButton(i).Click, AddressOf MondaiButton_Click
            AddHandler MondaiButton(i).MouseDown, AddressOf MondaiButton_MouseDown

            FlowLayoutPanel1.Controls.Add(MondaiButton(i))
        Next

        ' Spacer after the last button so the final question button isn't flush with the panel's
        ' end.
        Space = New Label
        Space.Name = "Vspace"
        Space.Size = New Size(60, 60)

        FlowLayoutPanel1.Controls.Add(Space)

        ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Finds buttons by name from MondaiButton0 up to MondaiButton&lt;Mondaisuu&gt; across all
    ''' nested controls. The names are 1-based, so index 0 finds nothing, and when Load runs before
    ''' any buttons exist nothing is found. Disposing a control also takes it out of its parent.
    ''' </summary>
    Private Sub DeleteMondaiButtons()

        Dim i As Integer
        For i = 0 To Mondaisuu
            Dim closing As Control() = Me.Controls.Find("MondaiButton" & CStr(i), True)
            If closing.Length > 0 Then
                closing(0).Dispose()
            End If
        Next

        Dim space1 As Control() = Me.Controls.Find("Vspace", True)
        If space1.Length > 0 Then
            space1(0).Dispose()
        End If

    End Sub
    Private Sub ChangeMondaiButtonsColor()
        Dim fn As String = KanryoFileName()
        If File.Exists(fn) Then
            Dim sr As New StreamReader(fn, System.Text.Encoding.GetEncoding("shift_jis"))
            For i As Integer = 0 To Mondaisuu - 1
                Dim tmp As Integer = CInt(sr.ReadLine())
                If tmp = 1 Then
                    MondaiButton(i).ForeColor = Color.Black
                Else
                    MondaiButton(i).ForeColor = Color.Red
                End If
                If File.Exists(KiritoriUsedFileName(i + 1)) Then
                    MondaiButton(i).ForeColor = Color.Blue
                End If
            Next
            sr.Close()
        Else
            'ファイルがない場合
            For i As Integer = 0 To Mondaisuu - 1
                MondaiButton(i).ForeColor = Color.Red
                If File.Exists(KiritoriUsedFileName(i + 1)) Then
                    MondaiButton(i).ForeColor = Color.Blue
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Creates one group per student holding a picture box, comment box, score box and a "点" label.
    ''' The sizes and positions set here are placeholders until ChangeGroupSize lays the group out
    ''' for the open question. strPersonName must already be filled, because it goes into the title.
    ''' </summary>
    Private Sub MakeKiritoriGroups()
        ReDim KiritoriPictureBox(Ninzu - 1)
        ReDim KiritoriCommentBox(Ninzu - 1)
        ReDim KiritoriPointBox(Ninzu - 1)
        ReDim KiritoriGroupBox(Ninzu - 1)
        ReDim KiritoriLabel(Ninzu - 1)

        For i As Integer = 0 To Ninzu - 1
            KiritoriPictureBox(i) = New PictureBox
            KiritoriCommentBox(i) = New TextBox
            KiritoriPointBox(i) = New TextBox
            KiritoriGroupBox(i) = New GroupBox
            KiritoriLabel(i) = New Label


            '名前をつけ、大きさを調節
            KiritoriPictureBox(i).Name = "MyPictureBox" & CStr(i)
            ' A 1x1 placeholder; ChangeGroupSize gives the real size from the question's rectangle
            ' and Bairitu.
            KiritoriPictureBox(i).Size = New Size(1, 1)
            KiritoriPictureBox(i).BorderStyle = BorderStyle.FixedSingle
            KiritoriPictureBox(i).SizeMode = PictureBoxSizeMode.Zoom
            KiritoriPictureBox(i).Anchor = (AnchorStyles.Top Or AnchorStyles.Left)

            KiritoriPictureBox(i).Location = New Point(5, 15)

            KiritoriCommentBox(i).Name = "MyCommentBox" & CStr(i)
            KiritoriCommentBox(i).Size = New Size(150, 20)
            KiritoriCommentBox(i).BorderStyle = BorderStyle.Fixed3D
            KiritoriCommentBox(i).Anchor = (AnchorStyles.Right Or AnchorStyles.Bottom)
            KiritoriCommentBox(i).Location = New Point(5, 5)

            KiritoriPointBox(i).Name = "MyTensuuBox" & CStr(i)
            KiritoriPointBox(i).Size = New Size(30, 20)
            KiritoriPointBox(i).BorderStyle = BorderStyle.Fixed3D
            KiritoriPointBox(i).Anchor = (AnchorStyles.Right Or AnchorStyles.Bottom)
            KiritoriPointBox(i).Location = New Point(5, 10)


            ' Every label gets the same name; nothing in this form looks it up by name.
            KiritoriLabel(i).Name = "TenLabel"
            KiritoriLabel(i).Size = New Size(20, 20)
            KiritoriLabel(i).Text = "点"
            KiritoriLabel(i).BorderStyle = BorderStyle.None
            KiritoriLabel(i).Anchor = (AnchorStyles.Right Or AnchorStyles.Bottom)
            KiritoriLabel(i).Location = New Point(60, 60)


            '名前をGroupBoxにつけ、PictureBoxを挿入
            KiritoriGroupBox(i).Name = "MyGroupBox" & CStr(i)
            ' Title example: student index 4 named in the roster line gives "(005)" followed by
            ' that name.
            KiritoriGroupBox(i).Text = "(" + String.Format("{0:D3}", i + 1) + ")" + strPersonName(i)
            KiritoriGroupBox(i).Size = New Size(100, 100)
            KiritoriGroupBox(i).BackColor = DefaultBackColor

            KiritoriGroupBox(i).Controls.Add(KiritoriPictureBox(i))
            KiritoriGroupBox(i).Controls.Add(KiritoriCommentBox(i))
            KiritoriGroupBox(i).Controls.Add(KiritoriPointBox(i))
            KiritoriGroupBox(i).Controls.Add(KiritoriLabel(i))


            ' The picture box sits at (5, 15) and overlaps the lower controls, so these are raised
            ' above it.
            KiritoriLabel(i).BringToFront()
            KiritoriCommentBox(i).BringToFront()
            KiritoriPointBox(i).BringToFront()

            '名前とハンドラを付加
            AddHandler KiritoriPictureBox(i).Click, AddressOf KiritoriPictureBox_Click
            ' Leave, not TextChanged, commits the box into strComment or intPoint, so the arrays
            ' change only once focus leaves a box.
            AddHandler KiritoriCommentBox(i).Leave, AddressOf MondaiComment_TextChanged
            AddHandler KiritoriPointBox(i).Leave, AddressOf TensuuBox_TextChanged


            AddHandler KiritoriGroupBox(i).Click, AddressOf KiritoriGroup_MouseDown
        Next

    End Sub
#End Region
#Region "画面制御系"

    ''' <summary>
    ''' Lays out the current page's groups for question NowMondai. Example: a 200x50 rectangle at
    ''' Bairitu 1.2 gives a 240x60 picture; with comments shown the group is 253x130, with the
    ''' comment box at y 105, the score box at 82 and the label at 86; without comments the group is
    ''' 253x100, with the score box at 75. With comments the group is at least 113 wide so the
    ''' 150-wide comment box is mostly visible.
    ''' </summary>
    Private Sub ChangeGroupSize(ByVal NowMondai As Integer)

        Dim w As Integer = PicPosition(NowMondai, 2)
        Dim h As Integer = PicPosition(NowMondai, 3)

        ' Integer assignment from a Double rounds to the nearest integer, as VB does.
        Dim ww As Integer = w * Bairitu
        Dim hh As Integer = h * Bairitu

        Dim gw As Integer
        Dim gh As Integer
        If ComentVisible Then
            gw = Math.Max(100, ww) + 13
            gh = hh + 70
        Else
            gw = ww + 13
            gh = hh + 40
        End If

        ' Only the current page's indices are resized; other pages are laid out again when they
        ' are shown.
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            KiritoriPictureBox(i).Size = New Size(ww, hh)
            KiritoriGroupBox(i).Size = New Size(gw, gh)
            KiritoriCommentBox(i).Location = New Point(5, gh - 25)
            If ComentVisible Then
                KiritoriPointBox(i).Location = New Point(5, gh - 48)
                KiritoriLabel(i).Location = New Point(35, gh - 44)
                KiritoriCommentBox(i).Visible = True
            Else
                KiritoriPointBox(i).Location = New Point(5, gh - 25)
                KiritoriLabel(i).Location = New Point(35, gh - 21)
                KiritoriCommentBox(i).Visible = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds the current page's groups whose booInSight flag is set, in student order, to
    ''' FlowLayoutPanel2. Layout is suspended so the panel lays out once.
    ''' </summary>
    Private Sub PutKiritoriGroupsInSight()
        FlowLayoutPanel2.SuspendLayout()
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If booInSight(i) = True Then
                FlowLayoutPanel2.Controls.Add(KiritoriGroupBox(i))
            Else
            End If
        Next
        FlowLayoutPanel2.ResumeLayout()
        FlowLayoutPanel2.Focus()
    End Sub


    ''' <summary>
    ''' Removes every student's group from FlowLayoutPanel2, not only the current page's. Controls
    ''' are removed, not disposed, so they can be added back later.
    ''' </summary>
    Private Sub RemoveKiritoriMondaiFromSight()
        FlowLayoutPanel2.SuspendLayout()
        For i As Integer = 0 To Ninzu - 1
            Dim closing As Control() = Me.Controls.Find("MyGroupBox" & CStr(i), True)
            If closing.Length > 0 Then
                FlowLayoutPanel2.Controls.Remove(closing(0))
            End If
        Next
        FlowLayoutPanel2.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Cuts question NowMondai's rectangle out of each current-page student's answer image into a
    ''' new bitmap the size of the rectangle. The old image is disposed before it is replaced.
    ''' Label3 is shown and the form refreshed first so it is painted during the slow loop.
    ''' </summary>
    Private Sub ChangeGroupPic(ByVal NowMondai As Integer)
        Label3.Visible = True
        Refresh()

        Dim x As Integer = PicPosition(NowMondai, 0)
        Dim y As Integer = PicPosition(NowMondai, 1)
        Dim w As Integer = PicPosition(NowMondai, 2)
        Dim h As Integer = PicPosition(NowMondai, 3)

        Dim sourceArea As Rectangle = New Rectangle(x, y, w, h)
        Dim targetArea As Rectangle = New Rectangle(0, 0, w, h)

        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            Dim tmp As Bitmap = New Bitmap(w, h)
            Dim Gr As Graphics = Graphics.FromImage(tmp)
            PreparePic(i)
            ' Reads the .tmp copy that PreparePic ensured, not the touan PNG, and disposes it
            ' right after drawing.
            Dim k As Bitmap = New Bitmap(Form1.tempdirectry + "/" + String.Format("{0:D3}", i + 1) + ".tmp")
            Gr.DrawImage(k, targetArea, sourceArea, GraphicsUnit.Pixel)
            If KiritoriPictureBox(i).Image IsNot Nothing Then KiritoriPictureBox(i).Image.Dispose()
            KiritoriPictureBox(i).Image = tmp
            Gr.Dispose()
            k.Dispose()
        Next
        Label3.Visible = False
        Refresh()
    End Sub

    ''' <summary>
    ''' Copies touan/NNN.png to the temp folder as NNN.tmp only when the .tmp is missing; index k
    ''' gives number k + 1, e.g. 4 gives 005. An existing .tmp is kept, and OverlayPic writes both
    ''' files so they stay alike.
    ''' </summary>
    Private Sub PreparePic(ByVal k As Integer)
        Dim kk As String = Form1.tempdirectry + "\" + String.Format("{0:D3}", k + 1) + ".tmp"
        If File.Exists(kk) Then
        Else
            File.Copy(MyPath + "\touan\" + String.Format("{0:D3}", k + 1) + ".png", kk)
        End If
    End Sub

    ''' <summary>
    ''' Reads Mondaisuu + 1 lines of zahyou.txt, each split at commas, and keeps the first four
    ''' fields. It runs again for each opened question, so the rectangles follow the current file.
    ''' </summary>
    Private Sub GetPicPosition()
        ReDim PicPosition(Mondaisuu, 3)

        Dim sr As New StreamReader(MyPath + "/ini/zahyou.txt")
        For i As Integer = 0 To Mondaisuu
            Dim tmp As String
            tmp = sr.ReadLine()
            Dim tstr() As String
            Debug.Print(tmp)
            tstr = Split(tmp, ",", , vbBinaryCompare)
            For k As Integer = 0 To 3
                PicPosition(i, k) = Int32.Parse(tstr(k))
            Next
        Next
        sr.Close()
        sr.Dispose()
    End Sub
#End Region
#Region "切り取り所属情報アップデート系"

    ''' <summary>
    ''' Fills every student's score box from intPoint, leaving it blank for unscored students.
    ''' </summary>
    Private Sub SetPointtoBox()
        For i As Integer = 0 To Ninzu - 1
            If intPoint(i) = Nothing Then
                KiritoriPointBox(i).Text = ""
            Else
                KiritoriPointBox(i).Text = intPoint(i).ToString()
            End If
        Next
    End Sub

    Private Sub SetCommenttoBox()
        For i As Integer = 0 To Ninzu - 1
            KiritoriCommentBox(i).Text = strComment(i)
        Next
    End Sub

#End Region
#Region "切り取り採点情報書き込み読み込み系"


    ''' <summary>
    ''' Overwrites the question's score file with one "score$comment" line per student in student
    ''' order; an unscored student writes just "$comment". Example: score "3" and comment "ok" give
    ''' "3$ok". Only the current page's lines are copied into the log.
    ''' </summary>
    Private Sub WritetoKiritoriSaitenFile(ByVal NowMondai As Integer)
        Dim sw As New StreamWriter(KiritoriSaitenFileName(NowMondai), False)
        AddMessage("[WritetoKiritoriSaitenFile]" + String.Format("{0:D3}", NowMondai))
        For i As Integer = 0 To Ninzu - 1
            Dim tn As DateTime = DateTime.Now
            sw.WriteLine(intPoint(i) + "$" + strComment(i))
            If i >= ViewStartIndex(NowPage) And i <= ViewEndIndex(NowPage) Then
                AddMessage("[" + tn.ToString("yyyy/MM/dd HH:mm:ss") + "]" + String.Format("{0:D3}", NowMondai) + ":" + CStr(i) + "->" + intPoint(i) + "$" + strComment(i))
            End If
        Next
        sw.Close()
        sw.Dispose()

    End Sub

    ''' <summary>
    ''' Reads one line per student and splits it at "$": the first part is the score, the second the
    ''' comment. An empty first part reads as unscored. With no file, every student becomes unscored
    ''' with an empty comment.
    ''' </summary>
    Private Sub ReadfromKiritoriSaitenFile(ByVal NowMondai As Integer)
        If File.Exists(KiritoriSaitenFileName(NowMondai)) Then
            AddMessage("[ReadfromKiritoriSaitenFile]" + String.Format("{0:D3}", NowMondai))
            Dim sr As New StreamReader(KiritoriSaitenFileName(NowMondai))
            For i As Integer = 0 To Ninzu - 1
                Dim read As String = sr.ReadLine()
                AddMessage(read)
                Dim readstr() As String
                readstr = Split(read, "$", , vbBinaryCompare)

                '切り取りの得点・個人名
                intPoint(i) = readstr(0)
                strComment(i) = readstr(1)
            Next
            sr.Close()
            sr.Dispose()
        Else

            'ファイルがない場合
            For i As Integer = 0 To Ninzu - 1
                intPoint(i) = Nothing
                strComment(i) = ""
            Next
        End If

    End Sub
    ''' <summary>
    ''' Creates an empty marker file; its existence alone marks the question as open, which blocks
    ''' MondaiButton_Click and colours the button blue.
    ''' </summary>
    Private Sub MakeKiritoriUsedFile(ByVal n As Integer)
        Dim f As New StreamWriter(MyPath + "\ini\" + String.Format("{0:D3}", n) + Bmode + "_used.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
        f.Dispose()
    End Sub

    Private Sub DeleteKiritoriUsedFile(ByVal n As Integer)
        If File.Exists(MyPath + "\ini\" + String.Format("{0:D3}", n) + Bmode + "_used.txt") Then
            File.Delete(MyPath + "\ini\" + String.Format("{0:D3}", n) + Bmode + "_used.txt")
        End If

    End Sub
#End Region
#Region "　採点完了、未/終了情報"


    ''' <summary>
    ''' Counts lines by reading them one at a time until Peek reports the end of the stream.
    ''' </summary>
    Function cntLineFromFile(ByVal filePath As String) As Long

        'StreamReaderオブジェクトの作成
        Dim sr As New System.IO.StreamReader(filePath)

        Dim nCnt As Long = 0

        While sr.Peek() >= 0

            '行を読み込みことで行数を数える
            Dim stBuffer As String = sr.ReadLine()

            nCnt += 1

        End While
        sr.Close()

        Return nCnt

    End Function

    ''' <summary>
    ''' The first line of zahyou.txt is row 0, which no question uses, hence the minus one. Example:
    ''' 11 lines give 10 questions, buttons 001 to 010.
    ''' </summary>
    Public Function GetMondaisuu() As Integer
        Dim q As Integer = cntLineFromFile(MyPath + "\ini\zahyou.txt") - 1
        Debug.Print("[GetMondaisuu] " + CStr(q))

        Return q
    End Function

    ''' <summary>
    ''' Reads one completion value per question; with no file, every question counts as incomplete.
    ''' </summary>
    Private Sub ReadfromKanryoFile()
        If File.Exists(MyPath + "\ini\kanryo" + Bmode + ".txt") Then
            Dim sr As New StreamReader(MyPath + "\ini\kanryo" + Bmode + ".txt", System.Text.Encoding.GetEncoding("shift_jis"))
            For i As Integer = 0 To Mondaisuu - 1
                Kanryo(i) = CInt(sr.ReadLine())
            Next
            sr.Close()
        Else
            'ファイルがない場合
            For i As Integer = 0 To Mondaisuu - 1
                Kanryo(i) = 0
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the whole kanryo file. A write error shows a message and the writer is still
    ''' disposed after the Try block.
    ''' </summary>
    Private Sub WritetoKanryoFile()
        Dim sw As New StreamWriter(MyPath + "\ini\kanryo" + Bmode + ".txt", False)
        Try
            For i As Integer = 0 To Mondaisuu - 1
                sw.WriteLine(Kanryo(i))
            Next
        Catch ex As Exception
            MsgBox("完了情報を書き込みできませんでした。" & vbCrLf & "(大して気にする必要はありません。)")
        End Try
        sw.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the file again first so the entries for other questions stay as saved, then sets only
    ''' this question's entry (NowMondai - 1, since Kanryo is 0-based). Both callers call it only
    ''' when KanryoCheck returns 1.
    ''' </summary>
    Private Sub KanryoFileKousin(ByVal NowMondai As Integer)
        ReadfromKanryoFile()
        Kanryo(NowMondai - 1) = KanryoCheck()
        WritetoKanryoFile()
    End Sub

    ''' <summary>
    ''' Returns 1 only when every student has a score; one unscored student gives 0, and zero
    ''' students give 1.
    ''' </summary>
    Private Function KanryoCheck() As Integer
        Dim f As Integer = 1
        For i As Integer = 0 To Ninzu - 1
            If intPoint(i) = Nothing Then
                f = 0
            End If
        Next
        Return f
    End Function

#End Region
#Region "変数の初期化等"

    Private Function KiritoriUsedFileExist(ByVal NowMondai As Integer) As Boolean
        Return File.Exists(KiritoriUsedFileName(NowMondai))
    End Function

    Private Sub ResetIsSelected()
        For i As Integer = 0 To Ninzu - 1
            booIsSelected(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' With Button10 showing "ON", only unscored students on the current page are shown; otherwise
    ''' every student on the page is. Flags for other pages are left as they were.
    ''' </summary>
    Private Sub SetInSight()
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If Button10.Text = "ON" Then
                If intPoint(i) = Nothing Then
                    booInSight(i) = True
                Else
                    booInSight(i) = 0
                End If
            Else
                booInSight(i) = True
            End If

        Next
    End Sub

    Private Sub ResetNowPage()
        NowPage = 0
        LabelNowPage.Text = CStr(NowPage + 1)
    End Sub

    Private Sub SetNowMondaiText()
        If NowMondai < 0 Then
            Label2.Text = ""
        Else
            Label2.Text = String.Format("{0:D3}", NowMondai)
        End If

    End Sub

    ''' <summary>
    ''' Order matters: groups come off the panel, colours follow the selection, the filter is
    ''' recomputed, the filtered groups go back on, and the page buttons are updated.
    ''' </summary>
    Private Sub RemoveSetPutInSight()
        RemoveKiritoriMondaiFromSight()
        ResetGroupColor()
        SetInSight()
        PutKiritoriGroupsInSight()
        SetButtonPreNextEnable()
    End Sub

    Private Sub ColoringSelectedAll()
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If booIsSelected(i) = True Then
                KiritoriGroupBox(i).BackColor = Color.LightBlue
            Else
                KiritoriGroupBox(i).BackColor = DefaultBackColor
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects only the groups shown on the current page; hidden groups keep their state.
    ''' </summary>
    Private Sub SelectAllInSight()
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If booInSight(i) = True Then
                booIsSelected(i) = True
            End If
        Next
    End Sub

    Private Sub UnselectAllInSight()
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            booIsSelected(i) = 0
        Next
    End Sub

#End Region
#Region "細かい制御系"
    ''' <summary>
    ''' Form4_Load sets KeyPreview, so F5 reaches the form even when a child control has focus; it
    ''' recolours the buttons, for example to pick up _used files made elsewhere.
    ''' </summary>
    Private Sub Form4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            ChangeMondaiButtonsColor()
        End If
    End Sub

    Private Sub Mondai_Kanryokousin()
        ReadfromKanryoFile()
        For i As Integer = 0 To Mondaisuu - 1
            If Kanryo(i) = 1 Then
                MondaiButton(i).ForeColor = Color.Red
            End If
        Next

    End Sub
    ''' <summary>
    ''' Example with 90 per page and Ninzu 200: page 0 gives 0–89, page 1 gives 90–179, page 2 gives
    ''' 180–199. If NowPage lies past the last student (Ninzu 180, page 2), both functions fall back
    ''' to the previous page, 90–179. The start is never below 0, so without students page 0 shows
    ''' nothing.
    ''' </summary>
    Private Function ViewStartIndex(ByVal NowPage As Integer) As Integer
        If Ninzu < NowPage * OnePageIndex + 1 Then
            Return Math.Max((NowPage - 1) * OnePageIndex, 0)
        Else
            Return NowPage * OnePageIndex
        End If
    End Function

    Private Function ViewEndIndex(ByVal NowPage As Integer) As Integer
        If Ninzu < NowPage * OnePageIndex + 1 Then
            If Ninzu < (NowPage - 1) * OnePageIndex + OnePageIndex Then
                Return Ninzu - 1
            Else
                Return (NowPage - 1) * OnePageIndex + OnePageIndex - 1
            End If
        Else
            If Ninzu < NowPage * OnePageIndex + OnePageIndex Then
                Return Ninzu - 1
            Else
                Return NowPage * OnePageIndex + OnePageIndex - 1
            End If
        End If
    End Function


    ''' <summary>
    ''' Disposes every student's image and group, which also disposes the controls inside the group,
    ''' and then every question button; the arrays still hold the disposed controls afterwards.
    ''' </summary>
    Private Sub DisposeAll()
        For i As Integer = 0 To Ninzu - 1
            If KiritoriPictureBox(i).Image IsNot Nothing Then KiritoriPictureBox(i).Image.Dispose()
            KiritoriGroupBox(i).Dispose()
        Next

        For i As Integer = 0 To Mondaisuu - 1
            MondaiButton(i).Dispose()
        Next
    End Sub

#End Region
#Region "パス系"
    ''' <summary>
    ''' Example: question 3 gives MyPath\ini\003 followed by Bmode and ".txt".
    ''' </summary>
    Private Function KiritoriSaitenFileName(ByVal NowMondai As Integer) As String
        Return MyPath + "\ini\" + String.Format("{0:D3}", NowMondai) + Bmode + ".txt"
    End Function

    Private Function KiritoriFolderName(ByVal NowMondai As Integer) As String
        Return MyPath + "\kiritori\" + String.Format("{0:D3}", NowMondai)
    End Function

    Private Function KanryoFileName() As String
        Return MyPath + "\ini\kanryo" + Bmode + ".txt"
    End Function

    ''' <summary>
    ''' The same number and Bmode as the score file with "_used.txt" appended, so each score file
    ''' has its own marker.
    ''' </summary>
    Private Function KiritoriUsedFileName(ByVal NowMondai As Integer) As String
        Return MyPath + "\ini\" + String.Format("{0:D3}", NowMondai) + Bmode + "_used.txt"
    End Function
#End Region
#Region "採点済みを表示か否かのやつら"

    ''' <summary>
    ''' Button10's text is the state itself, read by SetInSight; values other than "ON" and "OFF"
    ''' change nothing.
    ''' </summary>
    Private Sub SaitenzumiHihyoujiKirikae(ByVal s As String)
        Debug.Print("[SaitenzumiHihyoujiKirikae] " & s)
        If s = "ON" Then
            Button10.Text = "ON"
            Button10.ForeColor = Color.Blue
        ElseIf s = "OFF" Then
            Button10.Text = "OFF"
            Button10.ForeColor = Color.DarkGray
        Else

        End If
    End Sub
    Private Sub SaitenzumiHihyoujiHanten()
        If Button10.Text = "ON" Then
            SaitenzumiHihyoujiKirikae("OFF")
        Else
            SaitenzumiHihyoujiKirikae("ON")
        End If
    End Sub
#End Region
#Region "各得点個数表の処理"

    ''' <summary>
    ''' Label4 and Label6 to Label12 show how many students have the scores 0 to 6 and how many are
    ''' unscored.
    ''' </summary>
    Private Sub CountLabelVisibleTrue()
        Label4.Visible = True
        Label6.Visible = True
        Label7.Visible = True
        Label8.Visible = True
        Label9.Visible = True
        Label10.Visible = True
        Label11.Visible = True
        Label12.Visible = True

    End Sub

    Private Sub CountLabelVisibleFalse()
        Label4.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label8.Visible = False
        Label9.Visible = False
        Label10.Visible = False
        Label11.Visible = False
        Label12.Visible = False
    End Sub


    ''' <summary>
    ''' kosuu(0) to kosuu(6) count the scores 0 to 6 and kosuu(7) counts unscored students; scores
    ''' above 6 are skipped. Example: scores "0", "2", "2", "" and "9" give 1 for 0, 2 for 2, 1
    ''' unscored, and 9 isn't counted.
    ''' </summary>
    Private Sub CountEachPoint()
        Dim kosuu() As Integer = {0, 0, 0, 0, 0, 0, 0, 0}
        For i As Integer = 0 To Ninzu - 1
            If intPoint(i) = Nothing Then
                kosuu(7) = kosuu(7) + 1
            Else
                ' The string score is converted to a number for this comparison.
                If intPoint(i) > 6 Then

                    Continue For
                End If
                Dim k As Integer = intPoint(i)
                kosuu(k) = kosuu(k) + 1
            End If

        Next
        Label4.Text = kosuu(0).ToString
        Label6.Text = kosuu(1).ToString
        Label7.Text = kosuu(2).ToString
        Label8.Text = kosuu(3).ToString
        Label9.Text = kosuu(4).ToString
        Label10.Text = kosuu(5).ToString
        Label11.Text = kosuu(6).ToString
        Label12.Text = kosuu(7).ToString

    End Sub

#End Region
#Region "メニュー:ダイアログ"
    ''' <summary>
    ''' Appends one line to the log text.
    ''' </summary>
    Private Sub AddMessage(ByVal s As String)
        message = message + s + vbCrLf
    End Sub
#End Region

    '名簿読み込み
    Private Sub Read_meibo()
        ' Reads one name per student, in student order, from the Shift_JIS roster.
        Debug.Print("[Read_meibo]")
        Dim sr As New StreamReader(MyPath + "\ini\meibo.txt", System.Text.Encoding.GetEncoding("shift_jis"))
        For i As Integer = 0 To Ninzu - 1
            Dim read As String = sr.ReadLine()
            strPersonName(i) = read
        Next
        sr.Close()
        sr.Dispose()
    End Sub

#Region "フォーム デフォルト系処理"
    ''' <summary>
    ''' When a question is open, saves it and releases it the same way MondaiButton_Click does
    ''' before switching: scores written, completion updated, groups removed and the _used file
    ''' deleted. It then disposes the controls.
    ''' </summary>
    Private Sub Form4_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If NowMondai > 0 Then
            WritetoKiritoriSaitenFile(NowMondai)
            If KanryoCheck() = 1 Then
                KanryoFileKousin(NowMondai)
            End If
            RemoveKiritoriMondaiFromSight()
            DeleteKiritoriUsedFile(NowMondai)
            ResetIsSelected()
            ResetNowPage()
            DisposeAll()
            CountLabelVisibleFalse()

        End If
        Close()
    End Sub

    ''' <summary>
    ''' Handles Load, which comes at every opening of this instance, unlike Shown under Mono. Bmode,
    ''' Ninzu and Mondaisuu come first because every array size and file name below depends on them.
    ''' </summary>
    Private Sub Form4_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim tn As DateTime = DateTime.Now
        message = "[" + tn.ToString("yyyy/MM/dd HH:mm:ss") + "]採点開始" + vbCrLf
        Bmode = Form1.GetBmode()
        Ninzu = Form3.GetNinzu()
        Mondaisuu = GetMondaisuu()
        ' -1 marks that no question is open, which the zoom, filter and next-page handlers check.
        NowMondai = -1
        ResetNowPage()
        SaitenzumiHihyoujiKirikae("ON")
        SetNowMondaiText()
        FlowLayoutPanel2.VerticalScroll.LargeChange = 700
        FlowLayoutPanel2.VerticalScroll.SmallChange = 70
        ' A click on empty panel space reaches the same right-click handler as a click on a group.
        AddHandler FlowLayoutPanel2.Click, AddressOf KiritoriGroup_MouseDown

        KeyPreview = True
        ReDim KiritoriPictureBox(Ninzu - 1)
        ReDim KiritoriCommentBox(Ninzu - 1)
        ReDim KiritoriGroupBox(Ninzu - 1)
        ReDim KiritoriPointBox(Ninzu - 1)

        ReDim booIsSelected(Ninzu - 1)
        ReDim booInSight(Ninzu - 1)
        ReDim intPoint(Ninzu - 1)
        ReDim strPersonName(Ninzu - 1)
        ReDim strComment(Ninzu - 1)
        ReDim MondaiButton(Mondaisuu - 1)
        ReDim Kanryo(Mondaisuu - 1)

        ' The names must be read before MakeKiritoriGroups puts them into the titles, and the
        ' positions before any question opens.
        Read_meibo()
        GetPicPosition()
        DeleteMondaiButtons() '初期化
        MakeMondaiButtons()
        ChangeMondaiButtonsColor()
        MakeKiritoriGroups()
        '強制処理;本番では基本機能をおとすのだ
        Dim appName As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        ' When the assembly path contains 入試, the paint-mode button is hidden and disabled, and
        ' Nyushiflag also blocks the question right-click menu.
        If appName.Contains("入試") Then
            Nyushiflag = True
            'hidouka shori
            Button11.Visible = False
            Button11.Enabled = False
        End If

        Refresh()
    End Sub

#End Region

#Region "各問題ボタン"

    ''' <summary>
    ''' Parses the question number from the button text, e.g. "003" gives 3. A question that has a
    ''' _used file is refused; this includes the question already open here, because this form made
    ''' its file. Otherwise the open question is saved and released before the new one is shown at
    ''' zoom 1.0.
    ''' </summary>
    Private Sub MondaiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ClickedMondai As Integer = Integer.Parse((CType(sender, Button)).Text)
        Debug.Print("[ClickMondai]" + CStr(ClickedMondai))
        Dim tn As DateTime = DateTime.Now
        AddMessage("[" + tn.ToString("yyyy/MM/dd HH:mm:ss") + "]ClickMondaiButton " + CStr(ClickedMondai))
        If KiritoriUsedFileExist(ClickedMondai) Then
            MsgBox("(自分を含めて)どなたかが採点中です。", vbOKCancel)
            AddMessage(CStr(ClickedMondai) + "used")
        Else
            ' Order: save scores, update completion, take the groups off the panel, delete the
            ' marker, then clear selection and return to page 1, so the new question starts from a
            ' clean state.
            If NowMondai > 0 Then
                WritetoKiritoriSaitenFile(NowMondai)
                If KanryoCheck() = 1 Then
                    KanryoFileKousin(NowMondai)
                End If
                RemoveKiritoriMondaiFromSight()
                DeleteKiritoriUsedFile(NowMondai)
                ResetIsSelected()
                ColoringSelectedAll()
                ResetNowPage()
            Else


            End If

            Bairitu = 1.0

            NowMondai = ClickedMondai

            ShowMondai(NowMondai)

        End If


    End Sub

    ''' <summary>
    ''' Order matters: positions first; the marker is made before scores load so its button turns
    ''' blue in ChangeMondaiButtonsColor; scores load before the boxes, the filter and the counts
    ''' use them; sizes are set before pictures are cut.
    ''' </summary>
    Private Sub ShowMondai(ByVal bangou As Integer)
        GetPicPosition()
        MakeKiritoriUsedFile(bangou)
        SetNowMondaiText()
        ReadfromKiritoriSaitenFile(bangou)
        SetPointtoBox()
        SetCommenttoBox()
        ChangeGroupSize(bangou)
        ChangeGroupPic(bangou)
        SetInSight()
        PutKiritoriGroupsInSight()
        ChangeMondaiButtonsColor()
        CountLabelVisibleTrue()
        CountEachPoint()
        SetButtonPreNextEnable()

    End Sub

    ''' <summary>
    ''' Recolours every student's group from its selection flag, not only the current page.
    ''' </summary>
    Private Sub ResetGroupColor()
        For i As Integer = 0 To Ninzu - 1
            If booIsSelected(i) = 0 Then
                KiritoriGroupBox(i).BackColor = DefaultBackColor
            Else
                KiritoriGroupBox(i).BackColor = Color.LightBlue
            End If
        Next
    End Sub

#End Region

#Region "各切り取り処理"

    Private Sub CommenttostrComment(ByVal i As Integer, ByVal s As String)
        strComment(i) = s
    End Sub

    ''' <summary>
    ''' The index follows the 12-character "MyPictureBox" prefix, e.g. "MyPictureBox7" is student
    ''' 008. Outside paint mode a click toggles selection. In paint mode the piece is written to
    ''' temp.png and opened in MS Paint. The UI waits until Paint closes, then the edited piece is
    ''' pasted back into the student's full answer image and the picture is cut again.
    ''' </summary>
    Private Sub KiritoriPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = Integer.Parse(CType(sender, PictureBox).Name.Substring(12))

        If Button11.Text = "PaintModeOFF" Then
            If booIsSelected(i) = True Then
                booIsSelected(i) = 0
                KiritoriGroupBox(i).BackColor = DefaultBackColor
            Else
                booIsSelected(i) = True
                KiritoriGroupBox(i).BackColor = Color.LightBlue
            End If
        Else


            Dim x As Integer = Int32.Parse(PicPosition(NowMondai, 0))
            Dim y As Integer = Int32.Parse(PicPosition(NowMondai, 1))
            Dim w As Integer = Int32.Parse(PicPosition(NowMondai, 2))
            Dim h As Integer = Int32.Parse(PicPosition(NowMondai, 3))

            Dim TogifileName As String = Form1.tempdirectry & "/temp.png"

            TrimPic(i, x, y, w, h, TogifileName)

            Dim PaintArg As String = TogifileName
            ' A path with a space is quoted so Paint receives it as one argument, unless it
            ' already starts with a quote.
            If PaintArg.IndexOf(" ") > 0 Then
                If PaintArg.Substring(0, 1) <> """" Then
                    PaintArg = String.Format("""{0}""", PaintArg)
                End If
            End If

            Dim ps As Process
            ps = Process.Start("MSPAINT.EXE", PaintArg)
            ' Blocks the form until Paint exits, so the overlay reads the finished file.
            ps.WaitForExit()

            OverlayPic(i, x, y, w, h, TogifileName)

            ChangePic(i, x, y, w, h)


        End If
    End Sub

    ''' <summary>
    ''' Cuts one student's rectangle from the .tmp copy, as ChangeGroupPic does for a whole page,
    ''' after OverlayPic has changed that file.
    ''' </summary>
    Private Sub ChangePic(ByVal n As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)

        Dim tmp As Bitmap = New Bitmap(w, h)
        Dim Gr As Graphics = Graphics.FromImage(tmp)

        Dim sourceArea As Rectangle = New Rectangle(x, y, w, h)
        Dim targetArea As Rectangle = New Rectangle(0, 0, sourceArea.Width, sourceArea.Height)

        Dim j As Integer = n + 1
        Dim k As Bitmap = New Bitmap(Form1.tempdirectry + "/" + String.Format("{0:D3}", (j)) + ".tmp")

        Gr.DrawImage(k, targetArea, sourceArea, GraphicsUnit.Pixel)
        KiritoriPictureBox(n).Image = tmp

        Gr.Dispose()
        k.Dispose()

    End Sub

    ''' <summary>
    ''' Saves the student's rectangle at its original pixel size, without zoom, as a PNG at filename
    ''' for editing.
    ''' </summary>
    Private Sub TrimPic(ByVal n As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal filename As String)
        Dim tmp As Bitmap = New Bitmap(w, h)
        Dim Gr As Graphics = Graphics.FromImage(tmp)

        Dim sourceArea As Rectangle = New Rectangle(x, y, w, h)
        Dim targetArea As Rectangle = New Rectangle(0, 0, sourceArea.Width, sourceArea.Height)

        Dim j As Integer = n + 1
        Dim k As Bitmap = New Bitmap(Form1.tempdirectry + "/" + String.Format("{0:D3}", (j)) + ".tmp")

        Gr.DrawImage(k, targetArea, sourceArea, GraphicsUnit.Pixel)
        tmp.Save(filename, System.Drawing.Imaging.ImageFormat.Png)
        k.Dispose()
        Gr.Dispose()
        tmp.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the full answer image, draws the edited piece stretched into (x, y, w, h), and saves
    ''' the result both to touan/NNN.png and to the temp NNN.tmp, so later cuts and PreparePic see
    ''' the edit.
    ''' </summary>
    Private Sub OverlayPic(ByVal n As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, ByVal filename As String)
        Dim KiritoriIndex As Integer = n + 1

        Dim togimg As Image = New Bitmap(filename)
        ' Loading through CreateImage leaves the .tmp file unlocked, so it can be overwritten at
        ' the end of this method.
        Dim ueimg As Image = CreateImage(Form1.tempdirectry + "\" + String.Format("{0:D3}", (KiritoriIndex)) + ".tmp")
        Dim backimage As Bitmap = New Bitmap(ueimg)
        Dim g As Graphics = Graphics.FromImage(backimage)
        g.DrawImage(ueimg, New Rectangle(New Point(0, 0), ueimg.Size))
        g.DrawImage(togimg, New Rectangle(x, y, w, h))
        togimg.Dispose()
        ueimg.Dispose()

        backimage.Save(MyPath + "/touan/" + String.Format("{0:D3}", (KiritoriIndex)) + ".png", System.Drawing.Imaging.ImageFormat.Png)
        backimage.Save(Form1.tempdirectry + "/" + String.Format("{0:D3}", (KiritoriIndex)) + ".tmp", System.Drawing.Imaging.ImageFormat.Png)
        g.Dispose()
        backimage.Dispose()

    End Sub

    Public Shared Function CreateImage(ByVal filename As String) As Image
        ' The image keeps the stream it was decoded from, so it is a copy of the file in memory.
        Dim fs As IO.MemoryStream = New System.IO.MemoryStream(File.ReadAllBytes(filename))
        Dim pics As Image = Drawing.Image.FromStream(fs)
        Return pics
    End Function


    ''' <summary>
    ''' Bound to Leave; the index follows the 12-character "MyCommentBox" prefix. The comment
    ''' reaches the file only at the next save.
    ''' </summary>
    Private Sub MondaiComment_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim i As Integer = Integer.Parse((CType(sender, TextBox)).Name.Substring(12))
        Dim s As String = (CType(sender, TextBox)).Text
        CommenttostrComment(i, s)

    End Sub

    ''' <summary>
    ''' The index follows the 11-character "MyTensuuBox" prefix. The score isn't written to the file
    ''' here; TokutenTukeru, switching questions and closing write it.
    ''' </summary>
    Private Sub TensuuBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = Integer.Parse((CType(sender, TextBox)).Name.Substring(11))
        Dim p As Integer
        ' An empty box clears the score (p = -1 becomes Nothing). Text that isn't a whole number
        ' puts the stored score back in the box.
        If (CType(sender, TextBox)).Text = "" Then
            p = -1
        ElseIf Not Integer.TryParse((CType(sender, TextBox)).Text, p) Then
            CType(sender, TextBox).Text = intPoint(i)
            Exit Sub
        End If
        ' PointtointPoint turns any negative number into unscored, so typing "-3" clears the score
        ' just as an empty box does.
        PointtointPoint(i, p)
    End Sub

    ''' <summary>
    ''' Flips the hide-scored setting, then lays out and cuts the page again before refiltering it.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If NowMondai = -1 Then Exit Sub

        SaitenzumiHihyoujiHanten()
        ChangeGroupSize(NowMondai)
        ChangeGroupPic(NowMondai)
        RemoveSetPutInSight()
    End Sub


    Private Sub MondaiButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Right-click only, and never when Nyushiflag is set.
        If e.Button = MouseButtons.Right And Nyushiflag = False Then
            RightClickNumber = Integer.Parse(CType(sender, Button).Text)
            Dim p As Point = Cursor.Position
            ContextMenuStrip1.Show(p)
        End If

    End Sub

    Private Sub KiritoriGroup_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Dim p As Point = Cursor.Position
            ContextMenuStrip2.Show(p)
        End If
    End Sub


    ''' <summary>
    ''' Sets the menu item text to the opposite of the current comment visibility, i.e. what a click
    ''' will do.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip2.Opening
        If ComentVisible Then
            コメント欄表示ToolStripMenuItem.Text = "コメント欄を非表示にする"
        Else
            コメント欄表示ToolStripMenuItem.Text = "コメント欄を表示する"

        End If
    End Sub


#End Region
#Region "拡大縮小移動など"

    ''' <summary>
    ''' A negative score becomes Nothing (unscored); others are stored as text, e.g. 3 is stored as
    ''' "3".
    ''' </summary>
    Private Sub PointtointPoint(ByVal i As Integer, ByVal p As Integer)
        If p < 0 Then
            intPoint(i) = Nothing
        Else
            intPoint(i) = p
        End If

    End Sub

    ''' <summary>
    ''' Gives the score to the selected students on the current page, clears their selection,
    ''' refreshes every box, saves the question file at once, and refilters. With hide-scored on,
    ''' students just scored drop out of view.
    ''' </summary>
    Public Sub TokutenTukeru(ByVal tokuten As Integer)
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If booIsSelected(i) = True Then
                PointtointPoint(i, tokuten)
            End If
        Next
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            booIsSelected(i) = 0
        Next
        SetPointtoBox()
        SetCommenttoBox()
        WritetoKiritoriSaitenFile(NowMondai)
        CountEachPoint()
        RemoveSetPutInSight()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TokutenTukeru(0)
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TokutenTukeru(1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TokutenTukeru(2)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TokutenTukeru(3)
    End Sub

    ''' <summary>
    ''' Button5 to Button7 give 6, 5 and 4, the reverse of their numbers.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TokutenTukeru(6)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TokutenTukeru(5)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TokutenTukeru(4)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Free score from TextBox1; an empty box clears the score, and text that isn't a whole
        ' number scores nothing.
        Dim tokuten As Integer
        If TextBox1.Text = "" Then
            tokuten = -1
        ElseIf Not Integer.TryParse(TextBox1.Text, tokuten) Then
            Exit Sub
        End If
        TokutenTukeru(tokuten)
    End Sub

    ''' <summary>
    ''' Same as Button8 but with TextBox2; an empty box gives -1, which clears the score.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim tokuten As Integer
        If TextBox2.Text = "" Then
            tokuten = -1
        ElseIf Not Integer.TryParse(TextBox2.Text, tokuten) Then
            Exit Sub
        End If
        TokutenTukeru(tokuten)
    End Sub

    ''' <summary>
    ''' Puts TextBox3's text into the comments of the selected students on the current page and
    ''' keeps them selected; the file is written at the next save.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim ss As String = TextBox3.Text
        For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
            If booIsSelected(i) = True Then
                CommenttostrComment(i, ss)
                Debug.Print("[Button12]" + CStr(i) + "," + ss)
            End If
        Next
        SetCommenttoBox()
        Refresh()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        SelectAllInSight()
        ColoringSelectedAll()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        UnselectAllInSight()
        ColoringSelectedAll()

    End Sub

    ''' <summary>
    ''' Each click multiplies the zoom by 1.2 (1.0, 1.2, 1.44...); only the layout changes, and the
    ''' picture boxes scale their images in Zoom mode.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If NowMondai = -1 Then Exit Sub
        Bairitu = Bairitu * 1.2
        ChangeGroupSize(NowMondai)
        Refresh()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If NowMondai = -1 Then Exit Sub
        Bairitu = Bairitu / 1.2
        ChangeGroupSize(NowMondai)
        Refresh()

    End Sub

    ''' <summary>
    ''' An empty TextBox4 shows only unscored students; otherwise only students whose score equals
    ''' the number are shown, and none when it isn't a whole number. Other pages are untouched.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Selection is cleared for every student first, so students the filter hides can't still
        ' receive a score from TokutenTukeru.
        RemoveKiritoriMondaiFromSight()
        ResetIsSelected()
        ResetGroupColor()
        If TextBox4.Text = "" Then
            For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
                If intPoint(i) = Nothing Then
                    booInSight(i) = True
                Else
                    booInSight(i) = 0
                End If
            Next
        Else
            Dim ts As Integer
            ' No score is negative, so -1 matches none.
            If Not Integer.TryParse(TextBox4.Text, ts) Then ts = -1
            For i As Integer = ViewStartIndex(NowPage) To ViewEndIndex(NowPage)
                If intPoint(i) = Nothing Then
                    booInSight(i) = 0
                Else
                    If intPoint(i) = ts Then
                        booInSight(i) = True
                    Else
                        booInSight(i) = 0
                    End If
                End If
            Next
        End If
        PutKiritoriGroupsInSight()
    End Sub

    ''' <summary>
    ''' Button11's text is the paint-mode state that KiritoriPictureBox_Click reads.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Button11.Text = "PaintModeOFF" Then
            Button11.Text = "PaintModeON"
            Button11.ForeColor = Color.Aquamarine
            Button19.Visible = False
        Else
            Button11.Text = "PaintModeOFF"
            Button11.ForeColor = Color.Gray
            Button19.Visible = False
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Keeps both panels sized to the form with fixed margins.
    ''' </summary>
    Private Sub Form4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        FlowLayoutPanel1.Height = Size.Height - 50
        FlowLayoutPanel2.Width = Size.Width - 130
        FlowLayoutPanel2.Height = Size.Height - 140
        Refresh()
    End Sub

    ''' <summary>
    ''' LabelNowPage is 1-based: from label "3", i is 2, the label becomes "2" and NowPage 1. From
    ''' label "1", i is 0 and the page stays.
    ''' </summary>
    Private Sub ButtonPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPre.Click
        Dim i As Integer
        i = Integer.Parse(LabelNowPage.Text) - 1
        If i = 0 Then
            ' too much Talk,too little action
        Else
            LabelNowPage.Text = i
            NowPage = i - 1

            ChangeGroupSize(NowMondai)
            ChangeGroupPic(NowMondai)
            RemoveSetPutInSight()
        End If
        Refresh()
    End Sub

    ''' <summary>
    ''' j counts the students from the current page's start; the page moves on only when more than
    ''' 90 remain. Example with Ninzu 200: from label "2", j is 110, so page 3 opens; from label
    ''' "3", j is 20 and nothing changes.
    ''' </summary>
    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        Dim i As Integer
        Dim j As Integer
        If NowMondai = -1 Then Exit Sub
        i = Integer.Parse(LabelNowPage.Text) - 1
        j = Ninzu - (i) * OnePageIndex
        If j > OnePageIndex Then
            LabelNowPage.Text = i + 2
            NowPage = i + 1

            ChangeGroupSize(NowMondai)
            ChangeGroupPic(NowMondai)
            RemoveSetPutInSight()
        Else
            ' too much Talk,too little action
        End If

        Refresh()
    End Sub

    ''' <summary>
    ''' Pre is disabled on the first page and Next on the page holding the last student; with Ninzu
    ''' 200, page 3 runs from 180 to 199, so Next is disabled.
    ''' </summary>
    Private Sub SetButtonPreNextEnable()
        Debug.Print(CStr(ViewStartIndex(NowPage)) + "," + CStr(ViewEndIndex(NowPage)))
        If ViewStartIndex(NowPage) = 0 Then
            ButtonPre.Enabled = False
            ButtonPre.ForeColor = Color.Silver
        Else
            ButtonPre.Enabled = True
            ButtonPre.ForeColor = Color.Black

        End If
        If ViewEndIndex(NowPage) = Ninzu - 1 Then
            ButtonNext.Enabled = False
            ButtonNext.ForeColor = Color.Silver
        Else
            ButtonNext.Enabled = True
            ButtonNext.ForeColor = Color.Black

        End If
    End Sub

    Private Sub サイズ変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles サイズ変更ToolStripMenuItem.Click
        Form2.CallfromForm4 = True
        Form2.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Toggles comment visibility and lays out the current page again only when a question is open.
    ''' </summary>
    Private Sub コメント欄表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コメント欄表示ToolStripMenuItem.Click
        If ComentVisible Then
            ComentVisible = False
        Else
            ComentVisible = True

        End If
        If NowMondai > 0 Then
            ChangeGroupSize(NowMondai)
        End If
    End Sub

End Class
