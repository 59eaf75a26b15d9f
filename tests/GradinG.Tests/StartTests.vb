Imports G = Gradin_G.My.MyProject

''' <summary>The start screen, its tests, registration and closing.</summary>
Public Class StartTests
    Private Shared Function Table() As String()
        ' table.txt is read as Shift_JIS because Fresh writes it that way. Each row is
        ' number,name.
        Return File.ReadAllLines(Dir & "/table.txt", Text.Encoding.GetEncoding("shift_jis"))
    End Function

    <Fact>
    Public Sub StartListsTestsButNotRow0AndOpensRegistration()
        ' Row "0,name" is always written by Fresh and must not appear in the list, so the combo
        ' holds only 数学 and 英語. With the key file deleted, Form7 shows and Form1's Label7 reads
        ' 未登録.
        Fresh("1,数学", "3,英語")
        File.Delete(Dir & "/key")
        Dim f6 = Start()
        Assert.Equal({"数学", "英語"}, f6.ComboBox1.Items.Cast(Of String))
        Assert.True(G.Forms.Form7.Visible)
        ' Fresh deletes every numbered folder, so folder 1 has to be made again before OpenTest
        ' opens list entry 0 on it.
        Directory.CreateDirectory(Test)
        OpenTest(Check(Sub() Assert.Equal("未登録", G.Forms.Form1.Label7.Text)))
    End Sub

    <Fact>
    Public Sub ClosingForm1RemovesTempFilesAndEndsTheProgram()
        Fresh("1,数学")
        Directory.CreateDirectory(Test)
        Dim f6 = Start()
        Dim temp As String = Nothing
        OpenTest(Check(Sub()
                           ' OpenTest's last step closes Form1. That close must delete temp.png
                           ' and Form1's temp folder and dispose Form6, which ends the program.
                           File.WriteAllText(Test & "/temp.png", "")
                           temp = G.Forms.Form1.tempdirectry
                           Assert.True(Directory.Exists(temp))
                       End Sub))
        Assert.False(File.Exists(Test & "/temp.png"))
        Assert.False(Directory.Exists(temp))
        Assert.True(f6.IsDisposed)
    End Sub

    <Fact>
    Public Sub NewTestMakesFolderRowAndOpensForm1()
        Fresh("1,数学")
        Dim f6 = Start()
        ' Type fills the InputBox captioned 新規登録. With only row 1 listed, the new test is expected
        ' to take number 2 and get an ini folder and a 14-line g.ini, without the checkbox line
        ' that Form5 adds.
        Run(Sub() f6.Button1.PerformClick(), Type("新規登録", "国語"), Shown(G.Forms.Form1),
            Check(Sub() Assert.EndsWith("> 国語", G.Forms.Form1.Text)), Click(Sub() G.Forms.Form1.Close()))
        Assert.Equal({"0,name", "1,数学", "2,国語"}, Table())
        Assert.True(Directory.Exists(Dir & "/2/ini"))
        Assert.Equal(14, File.ReadAllLines(Dir & "/2/g.ini").Length)
    End Sub

    <Fact>
    Public Sub NewTestWithEmptyNameReturnsAndListedNameIsRefused()
        Fresh("1,数学")
        Dim f6 = Start()
        Run(Sub() f6.Button1.PerformClick(), Type("新規登録", ""))
        ' An empty name ends registration with nothing added. A name already listed brings a
        ' message and the InputBox again, which is then answered empty.
        Run(Sub() f6.Button1.PerformClick(), Type("新規登録", "数学"),
            Answer("すでにあるテストとは異なる名前を登録してください。", "OK"), Type("新規登録", ""))
        Assert.Equal({"0,name", "1,数学"}, Table())
        Assert.False(Directory.Exists(Dir & "/2"))
    End Sub

    <Fact>
    Public Sub PickingANameOpensForm1OnThatFolder()
        Fresh("1,数学", "3,英語")
        Dim f6 = Start()
        ' SelectedIndex 1 is 英語 on row 3. nt is therefore expected to be the row's number, "3",
        ' not the list position.
        Run(Sub() f6.ComboBox1.SelectedIndex = 1, Shown(G.Forms.Form1),
            Check(Sub()
                      Assert.Equal("3", G.Forms.Form1.nt)
                      Assert.EndsWith("> 英語", G.Forms.Form1.Text)
                  End Sub), Click(Sub() G.Forms.Form1.Close()))
    End Sub

    <Fact>
    Public Sub DeleteModeRemovesPickedFolderAndRowOnYesOnly()
        Fresh("1,数学", "2,国語", "3,英語")
        Directory.CreateDirectory(Dir & "/2/ini")
        Dim f6 = Start()
        f6.削除ToolStripMenuItem.PerformClick()
        ' In delete mode, picking a test asks for confirmation. "No" leaves the row and the folder
        ' and returns the combo to the Window colour, while "Yes" removes the row, folder 2 and
        ' the list entry.
        Run(Sub() f6.ComboBox1.SelectedIndex = 1, Answer("確認", "No"))
        Assert.Equal(4, Table().Length)
        Assert.True(Directory.Exists(Dir & "/2"))
        Assert.Equal(SystemColors.Window, f6.ComboBox1.BackColor)
        f6.削除ToolStripMenuItem.PerformClick()
        Run(Sub() f6.ComboBox1.SelectedIndex = 1, Answer("確認", "Yes"))
        Assert.Equal({"0,name", "1,数学", "3,英語"}, Table())
        Assert.False(Directory.Exists(Dir & "/2"))
        Assert.Equal({"数学", "英語"}, f6.ComboBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub RegistrationRefusesAWrongKey()
        Fresh()
        File.Delete(Dir & "/key")
        Start()
        Dim f7 = G.Forms.Form7
        f7.TextBox1.Text = "wrong"
        f7.TextBox2.Text = "teacher"
        ' A wrong key brings a message and clears the key box. No key file is written, and Form7
        ' stays open.
        Run(Sub() f7.Button1.PerformClick(), Answer("ライセンスキーが違います。", "OK"))
        Assert.Equal("", f7.TextBox1.Text)
        Assert.False(File.Exists(Dir & "/key"))
        Assert.True(f7.Visible)
    End Sub
End Class
