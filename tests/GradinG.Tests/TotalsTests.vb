Imports G = Gradin_G.My.MyProject

''' <summary>Totals, marked sheets, B mode, preview, output settings, anonymising.</summary>
Public Class TotalsTests
    Private Shared ReadOnly Zahyou As String() = {"10,10,100,30", "50,100,80,40", "200,150,80,40"}
    Private Const Done As String = "成績表をデスクトップに出力しました。"

    ''' <summary>Two students, A and B, two questions scored in the question files (name and lines).</summary>
    Private Shared Sub Scored(ParamArray files() As String)
        Prepare(2, Zahyou, {"A", "B"})
        For i As Integer = 0 To files.Length - 1 Step 3
            File.WriteAllLines(Test & "/ini/" & files(i) & ".txt", {files(i + 1), files(i + 2)})
        Next
        For Each f As String In Directory.GetFiles(Desktop, "数学*")
            File.Delete(f)
        Next
    End Sub

    Private Shared Function Red(jpg As String, area As Rectangle) As Boolean
        Using b As New Bitmap(jpg)
            ' The loops run To Right and To Bottom, so the bounds are inclusive and a 30x20
            ' rectangle checks 31x21 pixels. A pixel counts as red when R > 180 and G, B < 120.
            For x As Integer = area.Left To area.Right
                For y As Integer = area.Top To area.Bottom
                    Dim c = b.GetPixel(x, y)
                    If c.R > 180 AndAlso c.G < 120 AndAlso c.B < 120 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub TotalsWriteTheTableTheMarkedSheetsAndDesktopCopies()
        ' Student A gets 3 (comment よい) and 2, student B gets 1 and an empty score. The totals
        ' count only numbers, so A is 3+2=5 and B is 1. An empty score stays an empty cell, and
        ' every row ends with a comma.
        Scored("001", "3$よい", "1$", "002", "2$", "$")
        Dim f1 = G.Forms.Form1
        ' Exporting twice leaves 数学.csv equal to seiseki.csv and adds a second copy named
        ' 数学(1).csv.
        OpenTest(Click(f1.Button5), Answer(Done, "OK"), Click(f1.Button5), Answer(Done, "OK"))
        Assert.Equal({"名前,合計,以下・設問", "A,5,3,2,", "B,1,1,,"}, Lines("seiseki.csv"))
        ' The rectangle 70,120,30,20 lies inside question 1's area, which spans x 50..130 and y
        ' 100..140. Red marking is expected there in saiten/001.jpg but never in the source PNG.
        Assert.True(Red(Test & "/saiten/001.jpg", New Rectangle(70, 120, 30, 20)))
        Assert.False(Red(Test & "/touan/001.png", New Rectangle(70, 120, 30, 20)))
        Assert.True(File.Exists(Test & "/saiten/002.jpg"))
        Assert.Equal(File.ReadAllBytes(Test & "/seiseki.csv"), File.ReadAllBytes(Desktop & "/数学.csv"))
        Assert.True(File.Exists(Desktop & "/数学(1).csv"))
    End Sub

    <Fact>
    Public Sub AMissingQuestionFileCountsItAndTheLaterOnesAsZero()
        ' Only question 2 has a file. The warning is expected, and both totals are 0 with empty
        ' columns, even though 002.txt holds scores.
        Scored("002", "2$", "4$")
        OpenTest(Click(G.Forms.Form1.Button5),
                 Answer("全ての問題の採点が済んでいますか？とりあえず、採点が済んでいない問題は無視して答案を作成します。", "OK"),
                 Answer(Done, "OK"))
        Assert.Equal({"名前,合計,以下・設問", "A,0,,,", "B,0,,,"}, Lines("seiseki.csv"))
    End Sub

    <Fact>
    Public Sub BModeComparesWithTheAResults()
        ' The _B files hold a second marking. B's totals are A 3+2=5 and B 1+4=5. Huicchi.csv
        ' lists, for each question, the students whose A and B scores differ: question 2 lists B
        ' (0 against 4), and question 1 lists nobody.
        Scored("001", "3$", "1$", "002", "2$", "0$", "001_B", "3$", "1$", "002_B", "2$", "4$")
        Dim f1 = G.Forms.Form1
        OpenTest(Click(f1.Button5), Answer(Done, "OK"),
                 Check(Sub() f1.CheckBox1.Checked = True), Click(f1.Button5), Answer(Done, "OK"))
        Assert.Equal({"名前,合計,以下・設問", "A,5,3,2,", "B,5,1,4,"}, Lines("seiseki_B.csv"))
        Assert.Equal({"[問題番号],[答案番号]", "[1]", "[2],B"}, Lines("Huicchi.csv"))
        Assert.Equal(File.ReadAllBytes(Test & "/seiseki_B.csv"), File.ReadAllBytes(Desktop & "/数学_B.csv"))
        Assert.Equal(File.ReadAllBytes(Test & "/Huicchi.csv"), File.ReadAllBytes(Desktop & "/数学_B_比較.csv"))
    End Sub

    <Fact>
    Public Sub BModeBeforeTheAResultsExportsTheBTableAlone()
        Scored("001_B", "3$", "1$", "002_B", "2$", "4$")
        Dim f1 = G.Forms.Form1
        ' With no A results, B mode exports only the B table and writes no comparison file.
        OpenTest(Check(Sub() f1.CheckBox1.Checked = True), Click(f1.Button5), Answer(Done, "OK"))
        Assert.Equal(File.ReadAllBytes(Test & "/seiseki_B.csv"), File.ReadAllBytes(Desktop & "/数学_B.csv"))
        Assert.False(File.Exists(Desktop & "/数学_B_比較.csv"))
    End Sub

    <Fact>
    Public Sub AnonymisingWhitensTheNameAreaOnYesOnly()
        Prepare(2, Zahyou, {"A", "B"})
        Dim f1 = G.Forms.Form1
        Dim before As Byte() = File.ReadAllBytes(Test & "/touan/002.png")
        Const ask As String = "答案から名前の部分を『白塗り』します。本当にしますか？（もとには戻せません。）"
        ' "No" must leave 002.png byte-identical. After "Yes", pixel (50, 25), inside the gray
        ' name area 10,10,100,30 that Sheets draws, is expected near white, with brightness above
        ' 0.95.
        OpenTest(Click(f1.Button9), Answer(ask, "No"),
                 Check(Sub() Assert.Equal(before, File.ReadAllBytes(Test & "/touan/002.png"))),
                 Click(f1.Button9), Answer(ask, "Yes"), Answer("終わりました。", "OK"))
        For Each n As String In {"001", "002"}
            Using b = Gradin_G.Form1.CreateImage(Test & "/touan/" & n & ".png")
                Assert.True(CType(b, Bitmap).GetPixel(50, 25).GetBrightness() > 0.95)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub OutputSettingsAreSavedAndDrawnByThePreview()
        Prepare(2, Zahyou, {"A", "B"})
        Dim f1 = G.Forms.Form1, f5 = G.Forms.Form5
        Dim ini As Byte() = File.ReadAllBytes(Test & "/g.ini")
        ' Closing Form5 without Button1 must leave g.ini byte-identical to the one Prepare wrote.
        OpenTest(Click(f1.Button8), Shown(f5), Click(Sub() f5.Close()),
                 Check(Sub() Assert.Equal(ini, File.ReadAllBytes(Test & "/g.ini"))),
                 Click(f1.Button8), Shown(f5),
                 Check(Sub()
                           Assert.Equal(-60D, f5.NumericUpDown2.Value)
                           f5.NumericUpDown1.Value = 30
                           f5.TextBox3.Text = "てん"
                           f5.CheckBox1.Checked = True
                       End Sub),
                 Click(f5.Button1),
                 Check(Sub()
                           Dim g = Lines("g.ini")
                           Assert.Equal({"30", "てん", "True"}, {g(1), g(3), g(14)})
                           ' Button1 always appends the checkbox line, so the 14 lines from
                           ' Prepare become 15. The Button6 preview is then expected to write
                           ' temp.png with red in the question area.
                           Assert.Equal(15, g.Length)
                       End Sub),
                 Click(f1.Button6),
                 Check(Sub() Assert.True(f1.PictureBox1.Visible AndAlso File.Exists(Test & "/temp.png"))),
                 Check(Sub() Assert.True(Red(Test & "/temp.png", New Rectangle(70, 120, 30, 20)))))
    End Sub

    <Fact>
    Public Sub OpeningTheMarkedSheetsFolderBeforeTotalsShowsItsMessage()
        Prepare(2, Zahyou, {"A", "B"})
        ' Button7 before any marked sheets exist is expected to show only this message.
        OpenTest(Click(G.Forms.Form1.Button7),
                 Answer("まだ採点答案が作成されていないようです。" & vbCrLf & "「3. 採点(得点の割り振り)をする」で全ての問題の採点を終わらせてから、「4. 集計・採点答案を作る」をクリックしてください。", "OK"))
    End Sub
End Class
