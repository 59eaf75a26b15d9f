Imports G = Gradin_G.My.MyProject

''' <summary>Marking in Form4, and paint mode.</summary>
Public Class MarkTests
    ''' <summary>
    ''' Question 1's crops come from the second area, 50,100,80,40. This is why the paint test
    ''' probes pixel (52, 102), which lies just inside that rectangle.
    ''' </summary>
    Private Shared ReadOnly Zahyou As String() = {"10,10,100,30", "50,100,80,40", "200,150,80,40"}

    Private Shared Function Crop(i As Integer) As Control
        ' The crop boxes are named with the zero-based student index, not the sheet number, so
        ' index 1 is the box captioned (002)B.
        Return G.Forms.Form4.FlowLayoutPanel2.Controls("MyGroupBox" & i).Controls("MyPictureBox" & i)
    End Function

    Private Shared Function Shown4() As Integer()
        ' Substring(10) drops the ten letters of "MyGroupBox". The result is the indices of the
        ' students still shown, e.g. MyGroupBox2 gives 2.
        Return G.Forms.Form4.FlowLayoutPanel2.Controls.Cast(Of Control).Select(Function(c) CInt(c.Name.Substring(10))).ToArray()
    End Function

    Private Shared Function Question(n As Integer) As Button
        Return CType(G.Forms.Form4.FlowLayoutPanel1.Controls("MondaiButton" & n), Button)
    End Function

    <Fact>
    Public Sub ScoringWritesTheQuestionFileAndCompletesIt()
        Prepare(3, Zahyou, {"A", "B", "C"})
        Dim f1 = G.Forms.Form1, f4 = G.Forms.Form4
        ' While question 1 is open, 001_used.txt exists. It is expected gone once another question
        ' is opened or Form4 closes.
        OpenTest(Click(f1.Button4), Shown(f4), Click(Sub() Question(1).PerformClick()),
                 Check(Sub()
                           Assert.True(File.Exists(Test & "/ini/001_used.txt"))
                           Assert.Equal({0, 1, 2}, Shown4())
                           Assert.Equal("(002)B", f4.FlowLayoutPanel2.Controls(1).Text)
                       End Sub),
                 Click(Sub() Raise(Crop(0), "OnClick", EventArgs.Empty)),
                 Click(Sub() Raise(Crop(1), "OnClick", EventArgs.Empty)), Click(f4.Button3),
                 Check(Sub()
                           ' Each line of 001.txt is score, "$", comment. Crops 0 and 1 got 2
                           ' through Button3 and are hidden afterwards, so only index 2 is still
                           ' shown. The unscored third line stays "$", and the labels read 2 and
                           ' 1.
                           Assert.Equal({"2$", "2$", "$"}, File.ReadAllLines(Test & "/ini/001.txt"))
                           Assert.Equal({2}, Shown4())
                           Assert.Equal({"2", "1"}, {f4.Label7.Text, f4.Label12.Text})
                       End Sub),
                 Click(Sub() Raise(Crop(2), "OnClick", EventArgs.Empty)), Click(f4.Button8),
                 Click(f4.Button10), Click(f4.Button15),
                 Check(Sub() f4.TextBox3.Text = "よい"), Click(f4.Button12),
                 Click(Sub() Question(2).PerformClick()),
                 Check(Sub()
                           ' The steps before this give student 2 a score of 7. The comment typed
                           ' in TextBox3 and applied with Button12 ends up on all three lines.
                           Assert.Equal({"2$よい", "2$よい", "7$よい"}, File.ReadAllLines(Test & "/ini/001.txt"))
                           ' After question 1 is complete and left, kanryo.txt starts with 1. Its
                           ' button turns black while the open question 2 is blue. Reopening Form4
                           ' shows question 2 red, because it was left unscored.
                           Assert.Equal("1", Lines("ini/kanryo.txt")(0))
                           Assert.False(File.Exists(Test & "/ini/001_used.txt"))
                           Assert.Equal({Color.Black, Color.Blue}, {Question(1).ForeColor, Question(2).ForeColor})
                       End Sub),
                 Click(Sub() f4.Close()),
                 Check(Sub() Assert.False(File.Exists(Test & "/ini/002_used.txt"))),
                 Click(f1.Button4), Shown(f4),
                 Check(Sub() Assert.Equal({Color.Black, Color.Red}, {Question(1).ForeColor, Question(2).ForeColor})),
                 Click(Sub() f4.Close()))
    End Sub

    <Fact>
    Public Sub HideScoredAndExtractByScoreShowTheRightGroupsAndTextThatIsNoScoreLeavesTheScores()
        Prepare(3, Zahyou, {"A", "B", "C"})
        ' Preset scores: student 0 has 3, student 1 has none and student 2 has 5. The file must be
        ' byte-identical at the end, so none of the steps below writes a score.
        File.WriteAllLines(Test & "/ini/001.txt", {"3$", "$", "5$"})
        Dim f4 = G.Forms.Form4
        Dim box = Function() G.Forms.Form4.FlowLayoutPanel2.Controls("MyGroupBox0").Controls("MyTensuuBox0")
        ' Opening question 1 shows only {1}, the one unscored student, and Button10 shows all
        ' three. Button17 then filters by TextBox4: "5" leaves student 2, "abc" leaves nobody, and
        ' "" gives back the unscored student 1.
        OpenTest(Click(G.Forms.Form1.Button4), Shown(f4), Click(Sub() Question(1).PerformClick()),
                 Check(Sub() Assert.Equal({1}, Shown4())),
                 Click(f4.Button10), Check(Sub() Assert.Equal({0, 1, 2}, Shown4())),
                 Check(Sub()
                           ' A non-numeric score is rejected when the box loses focus, and the
                           ' stored 3 returns.
                           box().Text = "x"
                           Raise(box(), "OnLeave", EventArgs.Empty)
                           Assert.Equal("3", box().Text)
                       End Sub),
                 Click(Sub() Raise(Crop(1), "OnClick", EventArgs.Empty)),
                 Check(Sub() f4.TextBox1.Text = "x"), Click(f4.Button8),
                 Check(Sub() f4.TextBox4.Text = "5"), Click(f4.Button17),
                 Check(Sub() Assert.Equal({2}, Shown4())),
                 Check(Sub() f4.TextBox4.Text = "abc"), Click(f4.Button17),
                 Check(Sub() Assert.Empty(Shown4())),
                 Check(Sub() f4.TextBox4.Text = ""), Click(f4.Button17),
                 Check(Sub() Assert.Equal({1}, Shown4())),
                 Click(Sub() f4.Close()))
        Assert.False(File.Exists(Test & "/ini/001_used.txt"))
        Assert.Equal({"3$", "$", "5$"}, File.ReadAllLines(Test & "/ini/001.txt"))
    End Sub

    <Fact>
    Public Sub ZoomAndPagingBeforeAQuestionLeaveThePage()
        ' Ninety-one students is one more than the 90 boxes on a page, so a second page exists.
        ' Zooming and ButtonNext before any question is opened must still leave the page label at
        ' 1.
        Prepare(91, Zahyou, Enumerable.Range(1, 91).Select(Function(n) "N" & n).ToArray())
        Dim f4 = G.Forms.Form4
        OpenTest(Click(G.Forms.Form1.Button4), Shown(f4), Click(f4.Button13), Click(f4.Button14), Click(f4.ButtonNext),
                 Check(Sub() Assert.Equal("1", f4.LabelNowPage.Text)),
                 Click(Sub() f4.Close()))
    End Sub

    <Fact>
    Public Sub PaintModePastesTheEditBackIntoTheSheet()
        Prepare(2, Zahyou, {"A", "B"})
        Dim f1 = G.Forms.Form1, f4 = G.Forms.Form4
        Dim before As Color
        Using b As New Bitmap(Test & "/touan/002.png")
            before = b.GetPixel(52, 102)
        End Using
        OpenTest(Click(f1.Button4), Shown(f4), Click(Sub() Question(1).PerformClick()),
                 Click(f4.Button11), Click(Sub() Raise(Crop(1), "OnClick", EventArgs.Empty)),
                 Check(Sub() Assert.True(File.Exists(Test & "/ini/001_used.txt"))),
                 Click(Sub() f4.Close()))
        ' Sheets paints the sheet white at (52, 102). After paint mode (Button11) and a click on
        ' crop 1, the pixel is expected to be black in touan/002.png itself, so the edit is
        ' written back into the sheet.
        Assert.Equal(Color.White.ToArgb(), before.ToArgb())
        Using b As New Bitmap(Test & "/touan/002.png")
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(52, 102).ToArgb())
        End Using
    End Sub
End Class
