Imports G = Gradin_G.My.MyProject

''' <summary>Assigning names in Form3.</summary>
Public Class NamesTests
    Private Shared ReadOnly Zahyou As String() = {"10,10,100,30", "50,100,80,40"}

    Private Shared Function NameBox(j As Integer) As Control
        ' The name boxes are numbered by their position on the current page, so index 0 on the
        ' second page belongs to student 091.
        Return G.Forms.Form3.FlowLayoutPanel1.Controls("GroupBox" & j).Controls("TextBox" & j)
    End Function

    <Fact>
    Public Sub TypedNamesAcrossPagesLandInMeiboAndComeBackAtTheNextOpening()
        Prepare(91, Zahyou)
        Dim f1 = G.Forms.Form1, f3 = G.Forms.Form3
        OpenTest(Click(f1.Button3), Shown(f3),
                 Check(Sub()
                           ' Ninety-one sheets fill one page of 90 boxes and leave one box for the
                           ' next page.
                           Assert.Equal(90, f3.FlowLayoutPanel1.Controls.Count)
                           NameBox(0).Text = "佐藤"
                       End Sub),
                 Click(f3.ButtonNext),
                 Check(Sub()
                           ' Going back to the first page must show 佐藤 again, so typed names
                           ' survive paging. Button3 saves them, and Form1 then shows Button4 and
                           ' Button5.
                           Assert.Equal("091", f3.FlowLayoutPanel1.Controls("GroupBox0").Text)
                           NameBox(0).Text = "鈴木"
                       End Sub),
                 Click(f3.ButtonPre), Check(Sub() Assert.Equal("佐藤", NameBox(0).Text)),
                 Click(f3.ButtonNext), Click(f3.Button3),
                 Check(Sub() Assert.True(f1.Button4.Visible AndAlso f1.Button5.Visible)),
                 Click(f1.Button3), Shown(f3), Check(Sub() Assert.Equal("佐藤", NameBox(0).Text)),
                 Click(f3.Button3))
        Dim meibo = Lines("ini/meibo.txt")
        Assert.Equal(91, meibo.Length)
        Assert.Equal({"佐藤", "002"}, meibo.Take(2))
        ' The 91st line holds the name typed on the second page, so meibo.txt keeps one line per
        ' sheet in sheet order.
        Assert.Equal("鈴木", meibo(90))
    End Sub

    <Fact>
    Public Sub RostersInUtf8AndShiftJisAreImported()
        Prepare(3, Zahyou)
        Dim utf8 = Dir & "/utf8.txt", sjis = Dir & "/sjis.csv", latin = Dir & "/latin.txt"
        File.WriteAllLines(utf8, {"山田太郎", "田中花子", "中村一郎"}, Text.Encoding.UTF8)
        File.WriteAllLines(sjis, {"高橋次郎", "伊藤三郎", "渡辺四郎"}, Text.Encoding.GetEncoding("shift_jis"))
        ' No encoding wins the detection here, so the roster is read as Shift_JIS.
        File.WriteAllLines(latin, {"Ann", "Bob", "José"}, Text.Encoding.GetEncoding("iso-8859-1"))
        Dim f3 = G.Forms.Form3
        ' Each picked roster replaces the names, and NameBox(1) shows the file's second line. Only
        ' the last roster, the Shift_JIS one, should reach meibo.txt.
        OpenTest(Click(G.Forms.Form1.Button3), Shown(f3),
                 Click(f3.Button1), Pick(latin), Check(Sub() Assert.Equal("Bob", NameBox(1).Text)),
                 Click(f3.Button1), Pick(utf8), Check(Sub() Assert.Equal("田中花子", NameBox(1).Text)),
                 Click(f3.Button1), Pick(sjis), Check(Sub() Assert.Equal("伊藤三郎", NameBox(1).Text)),
                 Click(f3.Button3))
        Assert.Equal({"高橋次郎", "伊藤三郎", "渡辺四郎"}, Lines("ini/meibo.txt"))
    End Sub

    <Fact>
    Public Sub WithoutSheetsNamesAndMarkingOpenEmpty()
        ' With areas but zero sheets, both forms open with no boxes, and saving still writes
        ' meibo.txt with no lines.
        Prepare(0, Zahyou)
        Dim f1 = G.Forms.Form1, f3 = G.Forms.Form3, f4 = G.Forms.Form4
        OpenTest(Click(f1.Button3), Shown(f3), Check(Sub() Assert.Equal(0, f3.FlowLayoutPanel1.Controls.Count)),
                 Click(f3.Button3), Click(f1.Button4), Shown(f4),
                 Click(Sub() CType(f4.FlowLayoutPanel1.Controls("MondaiButton1"), Button).PerformClick()),
                 Check(Sub() Assert.Equal(0, f4.FlowLayoutPanel2.Controls.Count)),
                 Click(Sub() f4.Close()))
        Assert.Empty(Lines("ini/meibo.txt"))
    End Sub
End Class
