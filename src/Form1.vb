' Main window of a grading tool that works on one folder under the application directory, chosen
' by the key read from Form6 when the form is first shown. Button visibility follows which ini
' files exist, and the modal dialogs Form2 to Form5 are opened from here. Button5 builds the
' graded sheets: it reads box coordinates from ini/zahyou.txt, drawing settings from g.ini, one
' score file per question and the name list ini/meibo.txt. It then draws scores, comments and
' totals onto every answer image, writes a results CSV and copies it to the desktop. Button6
' previews the same layout on the first sheet, and Button9 whites out the name box on every sheet.
' CheckBox1 sets Bmode, which switches every score file and output name to its "_B" variant.
Imports System.Text
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.DirectoryServices
Imports System.Environment

Public Class Form1

    ''' <summary>
    ''' Set only in CheckBox1_CheckedChanged, to "_B" or "". Until the box is first toggled it is
    ''' Nothing, which concatenates and compares as "" in Visual Basic, so file names get no suffix.
    ''' </summary>
    Private Bmode As String
    ''' <summary>
    ''' Assigned in Form1_Shown. Every handler builds its paths from it, so none of them may run
    ''' before Shown.
    ''' </summary>
    Private MyPath As String
    ''' <summary>
    ''' Full path of the running executable; EnableSetting searches it for a marker substring.
    ''' </summary>
    Private appAddress As String = System.Reflection.Assembly.GetExecutingAssembly().Location

    ''' <summary>
    ''' Created in Form1_Shown and deleted recursively in Form1_Closing.
    ''' </summary>
    Public tempdirectry As String
    ''' <summary>
    ''' Folder key taken from Form6.GGsend. It is both the subfolder name in MyPath and the lookup
    ''' key for GetTestName.
    ''' </summary>
    Public nt As String '科目名

    ''' <summary>
    ''' Deletes the folder and everything beneath it; a path that does not exist is silently
    ''' ignored.
    ''' </summary>
    Public Sub DeleteFolder(ByVal fullpath As String)
        Debug.Print("[DeleteFolder] " & fullpath)
        If System.IO.Directory.Exists(fullpath) Then
            System.IO.Directory.Delete(fullpath, True)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Creates the folder only when it is absent, so repeated calls are harmless.
    ''' </summary>
    Public Sub CreateFolder(ByVal fullpath As String)
        Debug.Print("[CreateFolder] " & fullpath)
        If System.IO.Directory.Exists(fullpath) Then
            Exit Sub
        Else
            System.IO.Directory.CreateDirectory(fullpath)
        End If
    End Sub

    '記録用ログの作成
    Public Sub RecLog(ByVal message As String)
        ' Every exception is swallowed, so a failed log write never interrupts the caller.
        Try
            Dim dtm As DateTime = DateTime.Now
            Dim sLine As String
            Dim sMName As String = Environment.MachineName
            Dim sUName As String = Environment.UserName
            sLine = dtm.ToString("yyyy/MM/dd HH:mm:ss  ")
            sLine = sLine & sUName & "/" & sMName & "  " & message

            Dim myswLogger As System.IO.StreamWriter
            ' Each call writes a new file named by the time to the second plus the user name.
            ' Append is False, so a second call within the same second replaces the earlier file.
            myswLogger = New System.IO.StreamWriter(
            "//fileserver.example/sugaku/教材/NG_Working/GradinG/log/" & dtm.ToString("yyyyMMddHHmmss") & sUName & ".txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
            myswLogger.WriteLine(sLine)
            myswLogger.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the checkbox directly, giving the same suffix values that CheckedChanged stores in
    ''' Bmode.
    ''' </summary>
    Public Function GetBmode() As String
        If CheckBox1.Checked = True Then
            Return "_B"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Hides every step control except Button1 first, then reveals them in stages according to
    ''' which ini files exist. With only zahyou.txt, Button3, Button9 and Label2 appear. When
    ''' meibo.txt exists, everything appears, whether or not zahyou.txt is present.
    ''' </summary>
    Public Sub HyoujiSettei()
        Button1.Visible = True
        Button3.Visible = False
        Button9.Visible = False
        Label2.Visible = False
        Button4.Visible = False
        Label3.Visible = False
        Button5.Visible = False
        Label4.Visible = False
        Button7.Visible = False
        Label5.Visible = False
        Button6.Visible = False
        Button8.Visible = False
        Label8.Visible = False
        CheckBox1.Visible = False

        If File.Exists(MyPath & "/ini/zahyou.txt") And Not File.Exists(MyPath & "/ini/meibo.txt") Then

            Button3.Visible = True
            Button9.Visible = True
            Label2.Visible = True

            Button4.Visible = False
            Label3.Visible = False
            Button5.Visible = False
            Label4.Visible = False
            Button7.Visible = False
            Label5.Visible = False
            Button6.Visible = False
            Button8.Visible = False
            Label8.Visible = False
            CheckBox1.Visible = False
        End If

        ' This check runs after the zahyou-only case and shows every control, so meibo.txt alone
        ' decides the full layout.
        If File.Exists(MyPath & "/ini/meibo.txt") Then
            Button3.Visible = True
            Button9.Visible = True
            Label2.Visible = True
            Button4.Visible = True
            Label3.Visible = True
            Button5.Visible = True
            Label4.Visible = True
            Button7.Visible = True
            Label5.Visible = True
            Button6.Visible = True
            Button8.Visible = True
            Label8.Visible = True
            CheckBox1.Visible = True

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the four working folders applies only when a name list already exists. Choosing
        ' Cancel leaves all data untouched and skips the dialog.
        If File.Exists(MyPath & "/ini/meibo.txt") Then
            If MsgBox("同じフォルダ内の以前に作業していたデータは削除されます。", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                Exit Sub
            Else
                DeleteFolder(MyPath & "/touan")
                DeleteFolder(MyPath & "/touan_after")
                DeleteFolder(MyPath & "/saiten")
                DeleteFolder(MyPath & "/kiritori")
            End If
        End If

        LabelSagyoutyu.Visible = True

        Debug.Print("Show Form2")
        ' ShowDialog is modal, so LabelSagyoutyu stays visible until Form2 is closed.
        Form2.ShowDialog(Me)

        LabelSagyoutyu.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Debug.Print("Show Form3")
        Form3.ShowDialog(Me)
        ' Runs after the modal dialog closes, so visibility reflects whatever ini files exist at
        ' that moment.
        HyoujiSettei()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Debug.Print("Show Form4")
        ' B mode hides paint mode and comments; the next opening without it shows them again.
        Form4.Button11.Visible = Not CheckBox1.Checked
        Form4.Button12.Visible = Not CheckBox1.Checked
        Form4.ShowDialog(Me)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim MyTouanPath As String
        ' Images in touan_after take precedence whenever that folder exists; otherwise the
        ' originals in touan are used.
        If Directory.Exists(MyPath & "/touan_after") Then
            MyTouanPath = MyPath & "/touan_after"
        Else
            MyTouanPath = MyPath & "/touan"
        End If
        PictureBox1.Visible = False
        Label6.Visible = True
        ' Forces a repaint so Label6 appears before the long loop below blocks the UI thread.
        Refresh()

        If Directory.Exists(MyPath & "\saiten\") = False Then
            Directory.CreateDirectory(MyPath & "\saiten")
        Else

        End If

        '&&&&&&&&座標取得&&&&&&&&&&&&&&&&
        Dim NamePosition(3) As Integer
        Dim filestr As String
        Dim hairetu() As String
        Dim k As Integer
        Dim i As Integer

        Dim sReader As System.IO.StreamReader
        ' The first line of zahyou.txt is the name box as x,y,width,height. Only its first four
        ' comma fields are parsed, and fewer fields or non-numeric text throw.
        sReader = New System.IO.StreamReader(MyPath & "/ini/zahyou.txt")
        filestr = sReader.ReadLine()
        sReader.Close()
        hairetu = Split(filestr, ",")
        For i = 0 To 3
            NamePosition(i) = Integer.Parse(hairetu(i))
        Next

        '&&&&&&&&'g.iniを読み込む   &&&&&&&&&&&&&&&&

        Dim IniFilePath As String
        Dim ScoreFontName As String
        Dim ScorePrefix As String
        Dim ScoreSuffix As String
        Dim CommentFontName As String
        Dim TotalFontName As String
        Dim ScoreSize As Integer
        Dim CommentSize As Integer
        Dim TotalSize As Integer
        Dim ScoreRight As Integer
        Dim ScoreUp As Integer
        Dim CommentRight As Integer
        Dim CommentUp As Integer
        Dim TotalRight As Integer
        Dim TotalUp As Integer
        Dim tatemoji As Boolean

        IniFilePath = MyPath & "/g.ini"
        Dim Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

        Dim aLines() As String = System.IO.File.ReadAllLines(IniFilePath, Enc)
        ScoreFontName = aLines(0)
        ScoreSize = Integer.Parse(aLines(1))
        ScorePrefix = aLines(2)
        ScoreSuffix = aLines(3)
        ScoreRight = Integer.Parse(aLines(4))
        ScoreUp = Integer.Parse(aLines(5))
        CommentFontName = aLines(6)
        CommentSize = Integer.Parse(aLines(7))
        CommentRight = Integer.Parse(aLines(8))
        CommentUp = Integer.Parse(aLines(9))
        TotalFontName = aLines(10)
        TotalSize = Integer.Parse(aLines(11))
        TotalRight = Integer.Parse(aLines(12))
        TotalUp = Integer.Parse(aLines(13))
        If aLines.Length > 14 Then
            ' CBool accepts text such as "True", "False" or a number; any other text throws.
            tatemoji = CBool(aLines(14))
            If tatemoji Then
                ' The "@" font name is paired with StringFormatFlags.DirectionVertical in the
                ' drawing loop, so comments are laid out vertically.
                CommentFontName = "@" & CommentFontName
            End If
        End If

        Dim ScoreFont As Font
        Dim CommentFont As Font
        Dim TotalFont As Font

        ScoreFont = New Font(ScoreFontName, ScoreSize)
        CommentFont = New Font(CommentFontName, CommentSize)
        TotalFont = New Font(TotalFontName, TotalSize)

        '&&&&&&&作業&&&&&&&&&&&&&&

        Dim maxmoncou As Integer = Form4.GetMondaisuu()
        Dim maxninzuu As Integer = Form3.GetNinzu()

        Dim sReader2 As System.IO.StreamReader
        sReader2 = New System.IO.StreamReader(MyPath & "/ini/meibo.txt", System.Text.Encoding.GetEncoding("shift-jis"))
        ' One row per question and one column per student, both sized from the counts that Form4
        ' and Form3 report.
        Dim Teiritu(maxmoncou - 1, maxninzuu - 1) As String
        Dim Comment(maxmoncou - 1, maxninzuu - 1) As String


        Try
            For i = 0 To maxmoncou - 1
                ' Question i+1 reads ini/NNN.txt with the Bmode suffix; question 3 in B mode reads
                ' ini/003_B.txt. Line k holds "score$comment" for student k+1.
                sReader = New System.IO.StreamReader(MyPath & "/ini/" & String.Format("{0:D3}", i + 1) & Bmode & ".txt")
                For k = 0 To maxninzuu - 1
                    filestr = sReader.ReadLine()
                    ' Split returns a one-element array for a line without "$", or for Nothing at
                    ' end of file. hairetu(1) then throws, which sends control to the Catch.
                    hairetu = Split(filestr, "$")
                    Teiritu(i, k) = hairetu(0)
                    Comment(i, k) = hairetu(1)
                    filestr = Nothing
                    hairetu = Nothing
                Next
                sReader.Close()
            Next
        Catch
            ' A single failure ends the whole loop, so that question and all later ones keep
            ' Nothing entries. These count as empty scores below.
            sReader.Close()
            MsgBox("全ての問題の採点が済んでいますか？とりあえず、採点が済んでいない問題は無視して答案を作成します。")
        End Try

        Dim ssw As System.IO.StreamWriter
        ' The old CSV is deleted first, so opening it in append mode still starts an empty file.
        If System.IO.File.Exists(MyPath & "/seiseki" & Bmode & ".csv") Then
            System.IO.File.Delete(MyPath & "/seiseki" & Bmode & ".csv")
        End If
        ssw = New System.IO.StreamWriter(MyPath & "/seiseki" & Bmode & ".csv", True,
            System.Text.Encoding.GetEncoding("shift_jis"))
        ssw.Write(String.Format("名前,合計,以下・設問" & vbNewLine))
        '※C#では「@(アットマーク)+ダブルクォーテーション」を使え。が、ここでは気にしない。

        For k = 0 To maxninzuu - 1

            Dim filestr2 As String  'meibo.txtの一行
            ' Name lines are read in step with the students, so line k of meibo.txt must belong to
            ' answer image k+1.
            filestr2 = sReader2.ReadLine()

            Dim targetimage As System.Drawing.Image 'PNGか、jpeg
            ' FromFile keeps the image file locked until the Dispose at the end of this iteration.
            targetimage = System.Drawing.Bitmap.FromFile(MyTouanPath & "/" & String.Format("{0:D3}", k + 1) & ".png")

            Dim goukei As Integer = 0
            Dim xy(4) As Integer

            Dim g As Graphics
            g = Graphics.FromImage(targetimage)

            ' zahyou.txt is reopened for every student. Its first line is skipped and line i+1
            ' gives the box for question i+1.
            sReader = New System.IO.StreamReader(MyPath & "/ini/zahyou.txt", System.Text.Encoding.GetEncoding("shift-jis"))

            filestr = sReader.ReadLine() '条件ファイル内の最初の行を消す

            For i = 0 To (maxmoncou - 1)
                filestr = sReader.ReadLine()
                hairetu = Split(filestr, ",")
                ' A missing or short coordinate line stops drawing for this student. Questions
                ' without a box are then left out of goukei, although their scores still go into
                ' the CSV row.
                If hairetu.Length < 4 Then
                    Exit For
                End If
                Dim j As Integer
                For j = 0 To 3
                    xy(j) = Integer.Parse(hairetu(j))
                Next

                j = 0
                Dim addten As Integer

                ' Nothing or "" counts as 0 and draws no score. "3" adds 3, and non-numeric text
                ' makes CInt throw.
                If Teiritu(i, k) = "" Then
                    addten = 0
                Else
                    addten = CInt(Teiritu(i, k))
                End If
                goukei = goukei + addten

                If Teiritu(i, k) = "" Then
                Else
                    ' The score sits off the box's bottom-right corner: ScoreRight to the right and
                    ' ScoreUp up. For example, box 100,200,50,30 with ScoreRight=5 and ScoreUp=20 puts
                    ' the score at (155,210).
                    g.DrawString(ScorePrefix & Teiritu(i, k) & ScoreSuffix, ScoreFont, System.Drawing.Brushes.Red, xy(0) + xy(2) + ScoreRight, xy(1) + xy(3) - ScoreUp)
                End If

                Dim param2 As String
                param2 = Comment(i, k)
                Dim sf_sample As New StringFormat
                ' The comment is drawn vertically when the flag is set and horizontally otherwise.
                If tatemoji Then
                    sf_sample.FormatFlags = StringFormatFlags.DirectionVertical
                Else
                    sf_sample.FormatFlags = StringFormatFlags.DisplayFormatControl
                End If

                ' The comment is anchored at the box's top-left, CommentRight to the right and
                ' CommentUp above the box.
                g.DrawString(param2, CommentFont, System.Drawing.Brushes.Red, xy(0) + CommentRight, xy(1) - CommentUp, sf_sample)
            Next


            ' The total goes off the name box's bottom-right corner, shifted by TotalRight and
            ' TotalUp, just as the scores use ScoreRight and ScoreUp.
            g.DrawString(goukei, TotalFont, System.Drawing.Brushes.Red, NamePosition(0) + NamePosition(2) + TotalRight, NamePosition(1) + NamePosition(3) - TotalUp)
            ' The marked sheet keeps its three-digit number, is saved as JPEG into saiten and
            ' replaces any earlier run's file.
            targetimage.Save(MyPath & "/saiten/" & String.Format("{0:D3}", k + 1) & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            ' Each score is followed by a comma, so every row ends with one. For a name line "A"
            ' and scores "3", empty and "5", the row is "A,8,3,,5,". A name line containing commas
            ' shifts the columns.
            Dim mojiretu As String = ""
            For i = 0 To maxmoncou - 1
                mojiretu = mojiretu & Teiritu(i, k) & ","
            Next
            ssw.WriteLine(filestr2 & "," & goukei & "," & mojiretu)

            '変数の開放
            sReader.Close()

            g.Dispose()

            targetimage.Dispose()
            Erase xy
            Erase hairetu

            filestr = Nothing
            filestr2 = Nothing
            goukei = 0
            mojiretu = Nothing

        Next k

        ssw.Close()
        sReader2.Close()

        Label6.Visible = False


        ' Compares this run's seiseki_B.csv with the non-B seiseki.csv row by row, and lists per
        ' question the students whose scores differ.
        If CheckBox1.Checked = True Then
            If File.Exists(MyPath & "/seiseki.csv") Then
                Dim srA1 As New StreamReader(MyPath & "/seiseki.csv", System.Text.Encoding.GetEncoding("shift_jis"))
                Dim srA2 As New StreamReader(MyPath & "/seiseki_B.csv", System.Text.Encoding.GetEncoding("shift_jis"))

                Dim kazu(maxninzuu, maxmoncou + 1) As String
                Dim kazuB(maxninzuu, maxmoncou + 1) As String

                Dim mojiMoji(maxmoncou) As String

                For i = 0 To maxninzuu
                    Dim hairetu1() As String = Split(srA1.ReadLine(), ",")
                    Dim hairetu2() As String = Split(srA2.ReadLine(), ",")
                    If i = 0 Then
                        ' The header row has only three fields, so only columns 0 to 2 are copied
                        ' for it.
                        For k = 0 To 2
                            kazu(i, k) = hairetu1(k)
                            kazuB(i, k) = hairetu2(k)
                            Debug.Print(kazu(i, k) & " : " & kazuB(i, k))
                        Next
                    Else
                        ' Data rows are read as name, total, then one column per question, giving
                        ' maxmoncou+2 columns. Both files need at least maxninzuu+1 lines, or
                        ' indexing a short split throws.
                        For k = 0 To maxmoncou + 1
                            kazu(i, k) = hairetu1(k)
                            kazuB(i, k) = hairetu2(k)
                            Debug.Print(kazu(i, k) & " : " & kazuB(i, k))
                        Next
                    End If
                    hairetu1 = Nothing
                    hairetu2 = Nothing
                Next
                mojiMoji(0) = "[問題番号],[答案番号]"
                For j As Integer = 2 To maxmoncou + 1
                    mojiMoji(j - 1) = "[" & j - 1 & "]"
                    For i = 0 To maxninzuu
                        ' Column j holds question j-1. If column 3 reads 4 in one file and 5 in
                        ' the other for student "B", then mojiMoji(2) becomes "[2],B". The header
                        ' row never differs, because both files have the same header.
                        If kazu(i, j) <> kazuB(i, j) Then
                            mojiMoji(j - 1) = mojiMoji(j - 1) & "," & kazu(i, 0)
                        End If
                    Next
                Next

                kazu = Nothing
                kazuB = Nothing

                srA1.Close()
                srA2.Close()

                ' Writes a header line followed by one line per question, maxmoncou+1 lines in
                ' all.
                Dim sb As New StreamWriter(MyPath & "/Huicchi.csv", False, Encoding.GetEncoding("shift_jis"))
                For i = 0 To maxmoncou
                    sb.WriteLine(mojiMoji(i))
                Next
                sb.Close()

                mojiMoji = Nothing

            Else
            End If

        End If

        i = 0
        k = 0


        ' Copies the results to the desktop; this relies on the CSV having just been closed above.
        SeisekiToDP()
        MsgBox("成績表をデスクトップに出力しました。")
    End Sub

    Private Sub SeisekiToDP()
        ' If the folder key is not found, GetTestName returns "", and the copies are then named by
        ' the suffix alone.
        Dim nametest As String = GetTestName(nt)
        Dim k As Integer = 0
        Dim desktopPath As String = System.Environment.GetFolderPath(
          System.Environment.SpecialFolder.DesktopDirectory)
        ' Picks the first free numbered name. If both "T_B.csv" and "T_B(1).csv" exist, k ends at
        ' 2 and the copy becomes "T_B(2).csv". k stays 0 when there is no clash.
        If File.Exists(desktopPath & "/" & nametest & Bmode & ".csv") Then
            k = 1
            Do While File.Exists(desktopPath & "/" & nametest & Bmode & "(" & k & ").csv")
                k = k + 1
            Loop
            System.IO.File.Copy(MyPath & "/seiseki" & Bmode & ".csv", desktopPath & "/" & nametest & Bmode & "(" & k & ").csv")
        Else
            System.IO.File.Copy(MyPath & "/seiseki" & Bmode & ".csv", desktopPath & "/" & nametest & Bmode & ".csv")
        End If
        ' The comparison file is copied only in B mode where seiseki.csv exists, as Button5 writes
        ' it only then, with the same k suffix as the results table.
        If Bmode = "_B" And File.Exists(MyPath & "/seiseki.csv") Then
            ' Reuses the results table's k, so the comparison copy carries the same number.
            If k = 0 Then
                File.Copy(MyPath & "/Huicchi.csv", desktopPath & "/" & nametest & Bmode & "_比較.csv")
            Else
                File.Copy(MyPath & "/Huicchi.csv", desktopPath & "/" & nametest & Bmode & "_比較(" & k & ").csv")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Previews the g.ini layout on the first original sheet. Each box gets a "9" score and sample
    ''' comment text, and the name box gets "99" as the total.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        '&&&&&&&&座標取得&&&&&&&&&&&&&&&&
        Dim NamePosition(3) As Integer
        Dim filestr As String
        Dim hairetu() As String
        Dim i As Integer

        Dim sReader As System.IO.StreamReader
        sReader = New System.IO.StreamReader(MyPath & "/ini/zahyou.txt")
        filestr = sReader.ReadLine()
        sReader.Close()
        hairetu = Split(filestr, ",")
        For i = 0 To 3
            NamePosition(i) = Integer.Parse(hairetu(i))
        Next

        '&&&&&&&&'g.iniを読み込む   &&&&&&&&&&&&&&&&

        Dim IniFilePath As String
        Dim ScoreFontName As String
        Dim ScorePrefix As String
        Dim ScoreSuffix As String
        Dim CommentFontName As String
        Dim TotalFontName As String
        Dim ScoreSize As Integer
        Dim CommentSize As Integer
        Dim TotalSize As Integer
        Dim ScoreRight As Integer
        Dim ScoreUp As Integer
        Dim CommentRight As Integer
        Dim CommentUp As Integer
        Dim TotalRight As Integer
        Dim TotalUp As Integer
        Dim tatemoji As Boolean


        IniFilePath = MyPath & "/g.ini"
        Dim Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")

        Dim aLines() As String = System.IO.File.ReadAllLines(IniFilePath, Enc)
        ScoreFontName = aLines(0)
        ScoreSize = Integer.Parse(aLines(1))
        ScorePrefix = aLines(2)
        ScoreSuffix = aLines(3)
        ScoreRight = Integer.Parse(aLines(4))
        ScoreUp = Integer.Parse(aLines(5))
        CommentFontName = aLines(6)
        CommentSize = Integer.Parse(aLines(7))
        CommentRight = Integer.Parse(aLines(8))
        CommentUp = Integer.Parse(aLines(9))
        TotalFontName = aLines(10)
        TotalSize = Integer.Parse(aLines(11))
        TotalRight = Integer.Parse(aLines(12))
        TotalUp = Integer.Parse(aLines(13))
        If aLines.Length > 14 Then
            tatemoji = CBool(aLines(14))
            If tatemoji Then
                CommentFontName = "@" & CommentFontName
            End If
        End If


        Dim ScoreFont As Font
        Dim CommentFont As Font
        Dim TotalFont As Font

        ScoreFont = New Font(ScoreFontName, ScoreSize)
        CommentFont = New Font(CommentFontName, CommentSize)
        TotalFont = New Font(TotalFontName, TotalSize)

        '&&&&&&&作業&&&&&&&&&&&&&&

        Dim targetimage As System.Drawing.Image
        targetimage = System.Drawing.Bitmap.FromFile(MyPath & "/touan/001.png")


        Dim goukei As Integer = 0
        Dim xy(4) As Integer

        ' Disposes the previous preview before replacing it, releasing its memory.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' Drawing goes onto a new Bitmap copy, so the source image is not altered.
        PictureBox1.Image = New Bitmap(targetimage)
        Dim g As Graphics

        g = Graphics.FromImage(PictureBox1.Image)

        sReader = New System.IO.StreamReader(MyPath & "/ini/zahyou.txt")

        filestr = sReader.ReadLine()

        ' The non-empty name-box line lets the loop begin. It ends when a later line has fewer
        ' than four fields, which includes end of file. Here goukei only counts loop passes.
        Do While filestr <> ""
            goukei = goukei + 1
            filestr = sReader.ReadLine()
            hairetu = Split(filestr, ",")
            If hairetu.Length < 4 Then
                Exit Do
            End If
            Dim j As Integer
            For j = 0 To 3
                xy(j) = Integer.Parse(hairetu(j))
            Next

            j = 0
            g.DrawString(ScorePrefix & "9" & ScoreSuffix, ScoreFont, System.Drawing.Brushes.Red, xy(0) + xy(2) + ScoreRight, xy(1) + xy(3) - ScoreUp)
            Dim sf_sample As New StringFormat
            If tatemoji Then
                sf_sample.FormatFlags = StringFormatFlags.DirectionVertical
            Else
                sf_sample.FormatFlags = StringFormatFlags.DisplayFormatControl
            End If
            g.DrawString("阿居あいアイxyz", CommentFont, System.Drawing.Brushes.Red, xy(0) + CommentRight, xy(1) - CommentUp, sf_sample)
        Loop


        filestr = Nothing
        goukei = 0
        g.DrawString("99", TotalFont, System.Drawing.Brushes.Red, NamePosition(0) + NamePosition(2) + TotalRight, NamePosition(1) + NamePosition(3) - TotalUp)

        ' temp.png is removed again in Form1_Closing.
        PictureBox1.Image.Save(MyPath & "/temp.png", System.Drawing.Imaging.ImageFormat.Jpeg)

        PictureBox1.Visible = True

        '変数の開放
        sReader.Close()
        g.Dispose()
        targetimage.Dispose()
        Erase NamePosition
        Erase hairetu
        Erase xy

        filestr = Nothing
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim Saitenfolder As Boolean = Directory.Exists(MyPath & "/saiten")
        If Saitenfolder = True Then
            ' Process.Start on a folder path opens that folder in the shell's file browser.
            System.Diagnostics.Process.Start(MyPath & "/saiten")
        Else
            MsgBox("まだ採点答案が作成されていないようです。" & vbCrLf & "「3. 採点(得点の割り振り)をする」で全ての問題の採点を終わらせてから、「4. 集計・採点答案を作る」をクリックしてください。")
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Form5.ShowDialog(Me)
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' nt must be set before MyPath and GetTestName use it. Form6 is only hidden here and is
        ' closed in Form1_Closing.
        nt = Form6.GGsend
        Label7.Text = Form6.id
        Debug.Print("GGsend:" & nt)


        Form6.Hide()

        '環境設定 結局絶対パスとフルパスといったい何が違うの？

        MyPath = My.Application.Info.DirectoryPath & "/" & nt
        Dim Ntitle As String = GetTestName(nt)
        Me.Text = "GG -デジタル採点-  > " & Ntitle

        ' Visibility is set first and enabling second. HyoujiSettei touches only Visible, so the
        ' disabled state from EnableSetting survives later calls.
        HyoujiSettei()
        EnableSetting()

        Dim dtm As DateTime = DateTime.Now
        ' The name ends in a timestamp to the second. An existing folder of that name is removed
        ' before it is recreated.
        tempdirectry = IO.Path.GetTempPath() & "00E11F36.40DE-4CB2-A66C-C" & dtm.ToString("yyyyMMdd-HHmmss")
        If Directory.Exists(tempdirectry) Then
            DeleteFolder(tempdirectry)
        End If

        CreateFolder(tempdirectry)

    End Sub


    ''' <summary>
    ''' Walks rows 1 to UBound(table) for a column-0 match and returns column 1. Row 0 is never
    ''' compared, because Bangou increases before the test. With UBound 3 and a match in row 2, rows
    ''' 1 and 2 are checked and table(2,1) is returned. With no match, the message is shown and ""
    ''' is returned. There is no As clause, so the result is typed as Object.
    ''' </summary>
    Public Function GetTestName(ByVal tn As String)
        Dim Bangou As Integer

        Dim table = Form6.GetTable()
        Dim Saigo As Integer = UBound(table)

        Bangou = 0
        Do
            If Bangou >= Saigo Then
                MsgBox("該当フォルダ番号が存在しません")
                Return ""
            End If
            Bangou = Bangou + 1
        Loop While tn <> table(Bangou, 0)
        Debug.Print(Bangou)

        Return table(Bangou, 1)

    End Function

    Private Sub Form1_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ' Recomputes visibility whenever the form receives focus.
        HyoujiSettei()
    End Sub

    Private Sub EnableSetting()
        ' When the executable's path contains "入試", every step button is disabled except Button4.
        If appAddress.Contains("入試") Then
            Button1.Enabled = False
            Button3.Enabled = False
            Button6.Enabled = False
            Button8.Enabled = False
            Button9.Enabled = False
            Button4.Enabled = True
            Button7.Enabled = False
            Button5.Enabled = False
        End If


    End Sub


    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            Bmode = "_B"
            ' GetTestName runs again on every toggle, so an unknown key shows its message each
            ' time.
            Me.Text = "GG -デジタル採点-  > " & GetTestName(nt) & " (B)"
        Else
            Bmode = ""
            Me.Text = "GG -デジタル採点-  > " & GetTestName(nt)

        End If

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        ' The sheets are overwritten in place, so answering No is the only way out.
        If MsgBox("答案から名前の部分を『白塗り』します。本当にしますか？（もとには戻せません。）", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        LabelSagyoutyu.Visible = True
        Refresh()
        Dim filestr As String

        Dim sReader As System.IO.StreamReader
        sReader = New System.IO.StreamReader(MyPath & "\ini\zahyou.txt")
        filestr = sReader.ReadLine()
        Dim hairetu() As String = Split(filestr, ",")
        sReader.Close()

        Dim startpoint, sizepoint As Point  '開始点、サイズ   
        ' Reuses the first zahyou.txt line. sizepoint carries width and height in its X and Y.
        startpoint = New Point(Integer.Parse(hairetu(0)), Integer.Parse(hairetu(1)))
        sizepoint = New Point(Integer.Parse(hairetu(2)), Integer.Parse(hairetu(3)))

        ' The canvas size comes from touan/001.png. It is not cleared between files, so a sheet
        ' covers it fully only when it has that size.
        Dim tempimage As System.Drawing.Image = CreateImage(MyPath & "\touan\001.png")

        Dim w As Integer = tempimage.Width
        Dim h As Integer = tempimage.Height
        tempimage.Dispose()
        Erase hairetu

        Dim bmp As New Bitmap(w, h)
        '描画先とするImageオブジェクトを作成する
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim i2 As Integer
        Dim ninzu As Integer = Form3.GetNinzu()


        ' Sheets are numbered 001 to ninzu, with the count taken from Form3.GetNinzu.
        For i2 = 1 To ninzu Step 1
            ' CreateImage keeps the file unlocked, which lets the same path be overwritten a few
            ' lines later.
            Dim img As Image = CreateImage(MyPath & "/touan/" & String.Format("{0:D3}", i2) & ".png")
            g.DrawImage(img, New Rectangle(New Point(0, 0), img.Size))
            g.FillRectangle(Brushes.White, startpoint.X, startpoint.Y, sizepoint.X, sizepoint.Y)
            ' JPEG data is written under the .png name, and the later steps load it from there.
            bmp.Save(MyPath & "/touan/" & String.Format("{0:D3}", i2) & ".png", ImageFormat.Jpeg)
            img.Dispose()
        Next

        ' Edited copies get the same whiteout, so the name box stays blank whichever folder
        ' Button5 uses.
        If Directory.Exists(MyPath & "/touan_after/") Then
            For i2 = 1 To ninzu Step 1
                Dim img As Image = CreateImage(MyPath & "/touan_after/" & String.Format("{0:D3}", i2) & ".png")
                g.DrawImage(img, New Rectangle(New Point(0, 0), img.Size))
                g.FillRectangle(Brushes.White, startpoint.X, startpoint.Y, sizepoint.X, sizepoint.Y)
                bmp.Save(MyPath & "/touan_after/" & String.Format("{0:D3}", i2) & ".png", ImageFormat.Jpeg)
                img.Dispose()
            Next
        End If

        g.Dispose()
        bmp.Dispose()
        w = Nothing
        h = Nothing
        startpoint = Nothing
        sizepoint = Nothing
        i2 = 0
        ninzu = 0

        LabelSagyoutyu.Visible = False
        Refresh()

        MsgBox("終わりました。")

    End Sub

    Public Shared Function CreateImage(ByVal filename As String) As Image
        ' The file is read whole into a memory stream, which the image keeps, so the file is free
        ' to be saved over at the same path, as Button9 does.
        Dim fs As New MemoryStream(File.ReadAllBytes(filename))
        Dim img As Image = Image.FromStream(fs)
        Return img
    End Function

    ''' <summary>
    ''' Cleanup runs on every close. DeleteFolder ignores a temporary folder that is already gone.
    ''' </summary>
    Private Sub Form1_Closing(sender As Object, e As EventArgs) Handles Me.Closing
        If File.Exists(MyPath & "/temp.png") Then
            File.Delete(MyPath & "/temp.png")
        End If
        DeleteFolder(tempdirectry)
        ' Closing Form6 here ends the hidden form that was kept alive since Form1_Shown.
        Form6.Close()

    End Sub

End Class
