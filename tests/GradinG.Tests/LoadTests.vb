Imports G = Gradin_G.My.MyProject

''' <summary>Loading the sheets, marking the areas, undo, resizing from marking.</summary>
Public Class LoadTests
    Private Shared Function Size(n As Integer) As Size
        ' The sheet is read back through the program's own CreateImage, so the size checked is the
        ' saved image as the program loads it; Using disposes the image once its size is taken.
        Using img = Gradin_G.Form1.CreateImage(Test & "/touan/" & String.Format("{0:D3}", n) & ".png")
            Return img.Size
        End Using
    End Function

    <Fact>
    Public Sub LoadTurnMarkUndoAndFinish()
        Prepare(0)
        ' Prepare(0) leaves touan empty, and Sheets draws three 400x300 scans outside the test
        ' folder for the file dialog to pick.
        Dim scans As String() = Sheets(Dir & "/scans", 3)
        Dim f2 = G.Forms.Form2
        Dim kept As String() = Nothing
        ' After the turn and the orientation choice, every 400x300 scan is expected saved as
        ' 300x400, with width and height swapped. kept takes zahyou.txt after two drags and a
        ' right-click. The third drag raises the file to three lines, and Button3 is expected to
        ' restore kept exactly.
        OpenTest(Click(G.Forms.Form1.Button1), Pick(scans), Shown(f2),
                 Check(Sub() Assert.True(f2.GroupBox1.Visible AndAlso Not f2.Button1.Visible)),
                 Click(f2.ButtonRotatePic), Click(f2.ButtonDecideOrientation),
                 Answer("一番はじめに名前欄を切り取って下さい。", "OK"),
                 Check(Sub() Assert.All({1, 2, 3}, Sub(n) Assert.Equal(New Size(300, 400), Size(n)))),
                 Drag(f2.PictureBox1, 300, 20, 400, 60), Drag(f2.PictureBox1, 300, 200, 380, 260),
                 Check(Sub() Mouse(f2.PictureBox1, "OnMouseUp", 350, 300, MouseButtons.Right)),
                 Check(Sub() kept = Lines("ini/zahyou.txt")),
                 Drag(f2.PictureBox1, 350, 400, 420, 450),
                 Check(Sub() Assert.Equal(3, Lines("ini/zahyou.txt").Length)),
                 Click(f2.Button3),
                 Check(Sub() Assert.Equal(kept, Lines("ini/zahyou.txt"))),
                 Click(f2.Button1), Answer("切り取り作業を終了して元の画面に戻ります。", "OK"),
                 Check(Sub()
                           Dim f1 = G.Forms.Form1
                           Assert.True(f1.Button3.Visible AndAlso f1.Button9.Visible AndAlso Not f1.Button4.Visible)
                       End Sub))
        ' Two areas remain after the undo, each stored as four comma-separated numbers in the same
        ' form Prepare writes, such as 10,10,100,30.
        Assert.Equal(2, kept.Length)
        Assert.All(kept, Sub(l) Assert.Equal(4, l.Split(","c).Length))
        ' Each picked scan becomes one PNG in touan, so three picks give three files.
        Assert.Equal(3, Directory.GetFiles(Test & "/touan", "*.png").Length)
    End Sub

    <Fact>
    Public Sub CancellingTheFileDialogLeavesTheSheets()
        Prepare(2)
        Dim before As Byte() = File.ReadAllBytes(Test & "/touan/001.png")
        ' Pick() with no files cancels the dialog. The sheets must then stay byte for byte as they
        ' were, and no zahyou.txt is written.
        OpenTest(Click(G.Forms.Form1.Button1), Pick(),
                 Answer("切り取り作業をせずに終了します。もう一度はじめからお願いします。", "OK"))
        Assert.Equal(2, Directory.GetFiles(Test & "/touan").Length)
        Assert.Equal(before, File.ReadAllBytes(Test & "/touan/001.png"))
        Assert.False(File.Exists(Test & "/ini/zahyou.txt"))
    End Sub

    <Fact>
    Public Sub ResizingAQuestionFromMarkingReplacesItsLineOnly()
        Dim zahyou = {"10,10,100,30", "50,100,80,40", "200,150,80,40"}
        Prepare(2, zahyou, {"A", "B"})
        Dim f4 = G.Forms.Form4
        Dim f2 = G.Forms.Form2
        ' After Form4 closes, Button1 on a folder that already holds data shows a message first.
        ' Cancelling the picker is then expected to remove touan entirely.
        OpenTest(Click(G.Forms.Form1.Button4), Shown(f4),
                 Check(Sub() Mouse(f4.FlowLayoutPanel1.Controls("MondaiButton1"), "OnMouseDown", 5, 5, MouseButtons.Right)),
                 Click(Sub() f4.サイズ変更ToolStripMenuItem.PerformClick()), Shown(f2),
                 Check(Sub() Assert.True(f2.Button1.Visible AndAlso Not f2.GroupBox1.Visible)),
                 Drag(f2.PictureBox1, 300, 300, 400, 400),
                 Click(f2.Button1), Answer("切り取り作業を終了して元の画面に戻ります。", "OK"),
                 Check(Sub()
                           Dim now = Lines("ini/zahyou.txt")
                           Assert.Equal({zahyou(0), zahyou(2)}, {now(0), now(2)})
                           Assert.NotEqual(zahyou(1), now(1))
                       End Sub),
                 Click(Sub() f4.Close()),
                 Click(G.Forms.Form1.Button1), Answer("同じフォルダ内の以前に作業していたデータは削除されます。", "OK"), Pick(),
                 Answer("切り取り作業を終了して元の画面に戻ります。", "OK"),
                 Check(Sub() Assert.False(Directory.Exists(Test & "/touan"))))
    End Sub
End Class
