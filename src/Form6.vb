''' <summary>
''' Lists the scored tests recorded in table.txt and lets the user start a new test in a freshly
''' numbered folder, open an existing one, or delete one. On Shown it opens Form7 when the key file
''' is missing, decodes the registered id from that file, then RefreshMe loads table.txt into table
''' and fills ComboBox1. Picking a test passes its folder number to Form1 through GGsend and shows
''' Form1 modally. While flg削除 is set, picking a test deletes it instead. The primes are shared with
''' Form7, which encodes the key that GetID decodes.
''' </summary>
Public Class Form6
    Dim GGPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Column 0 is the folder number and column 1 the test name; row 0 is never listed, so ComboBox
    ''' index n is table row n+1.
    ''' </summary>
    Dim table(,) As String '採点済テスト一覧をいれる
    Public GGsend As String = "" 'フォーム間の橋渡し
    Dim flg削除 As Boolean = False '一覧からの削除モードの真偽
    '大きい素数を用意(ユーザーキーの生成に用いる)
    Public Const primep As Long = 5248631413
    Public Const primeq As Long = 3255009181
    Public Const license As String = "Gradin=G6719"
    Public id As String = ""

    Private Sub Form6_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim keycheck As Boolean = System.IO.File.Exists(GGPath & "/key")
        If keycheck = False Then
            ' Form7 is shown modelessly, so GetID runs at once with key_check False and id stays
            ' 未登録 for this run even if a key is registered now.
            Form7.Show()
        End If
        id = GetID(keycheck)
        RefreshMe()
    End Sub
    Function GetID(ByVal key_check As Boolean)
        If key_check = True Then
            Dim idsr As New System.IO.StreamReader(GGPath & "/key", System.Text.Encoding.GetEncoding("shift_jis"))
            Dim tid As String = idsr.ReadLine()
            ' Each character takes ten digits, so a 30-digit line yields three characters.
            Dim keys As Integer = tid.Length / 10
            Dim cid(keys) As Char, sid As String = "", RemainderInt As Long
            For i = 0 To keys - 1
                RemainderInt = Int64.Parse(tid.Substring(i * 10, 10))
                Debug.Print(i & ":" & RemainderInt)
                Dim t As Long = 0
                ' Finds the first t with t*p ≡ r (mod q); Create_Key wrote r = code*p mod q, so
                ' the loop stops at or before the code: 'A' (65) was stored as 2640087021, and
                ' 65*5248631413 - 2640087021 = 104*3255009181.
                While (t * primep - RemainderInt) Mod primeq <> 0
                    t += 1
                End While
                cid(i) = Chr(t)
                Debug.Print(t & "->" & cid(i))
                sid += cid(i)
            Next
            Return sid
        Else
            Return "未登録"
        End If
    End Function
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        '新規
        Dim maxnumber As Integer = GetTableNumMax(table) + 1
        Dim ntestname As String
        Dim flg As Boolean = False
        ' Asks again until the name is new; an empty answer, which Cancel also gives, leaves
        ' without creating anything.
        While (flg = False)
            ntestname = InputBox("いまから採点を始めるテストが識別できる「名前」を登録してください。" & vbCrLf & _
                                  "（\/:*?<>!ダブルコーテーションは使えません。）", "新規登録")
            '空は戻る
            If ntestname = "" Then
                Exit Sub
            End If
            ' Folders are named by number, so an existing name is looked up in the list.
            If ComboBox1.Items.Contains(ntestname) Then
                MsgBox("すでにあるテストとは異なる名前を登録してください。")
            Else
                System.IO.Directory.CreateDirectory(GGPath & "/" & maxnumber)
                flg = True
                GGsend = maxnumber
                Makegini(maxnumber)
                AddTable(maxnumber, ntestname)
            End If

        End While
        ' ShowDialog is modal, so this form closes, ending the program, only after Form1 closes. Mono
        ' refuses Form1_Closing's own Close of this form while Form1 is still modal.
        Form1.ShowDialog()
        Me.Close()
    End Sub
    Private Sub RenewList()
        ' Rows 1 to UBound are listed; with only row 0, testname is an empty array.
        Dim prenum As Integer = UBound(table)
        Dim i As Integer = 0
        Dim testname(prenum - 1) As String

        For i = 1 To prenum
            testname(i - 1) = table(i, 1)
        Next
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(testname)
    End Sub
    Private Sub AddTable(ByVal m As Integer, ByVal ntestname As String)
        ' Append mode puts the new "number,name" line after the existing rows.
        Dim ats As New System.IO.StreamWriter(GGPath & "/table.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
        ats.WriteLine(m & "," & ntestname)
        ats.Dispose()
    End Sub

    Function GetTable() As String(,)
        'table.txtを読込んでシンプルに返すだけ
        Dim smallist(,) As String
        Dim sr As String()
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        ' Only the first two comma fields are kept, so a comma cuts a name short, and a line
        ' without a comma makes spl(1) throw.
        sr = IO.File.ReadAllLines(GGPath & "/table.txt", enc)
        Dim num As Integer = sr.Length
        ReDim smallist(num - 1, 1)
        Debug.Print("table.txt読込")
        For i As Integer = 0 To num - 1
            Dim spl() As String = Split(sr(i), ",")
            For ii As Integer = 0 To 1
                smallist(i, ii) = spl(ii)
            Next
        Next
        Return smallist
    End Function

    Public Function GetTableNumMax(ByVal t(,) As String)
        'テーブルの1次元目の最大値を返す
        Dim idata(UBound(t, 1)) As Integer
        Dim maxnum As Integer = 0

        For i = 0 To UBound(t, 1)
            idata(i) = Integer.Parse(t(i, 0))
            If maxnum < idata(i) Then
                maxnum = idata(i)
                Debug.Print(maxnum)
            End If
        Next

        Return maxnum

    End Function
    Private Sub MakeDefgini()
        ' Leaves an existing g.ini untouched and otherwise writes the same fourteen default lines
        ' as Makegini.
        Dim cini As Boolean = System.IO.File.Exists(GGPath & "/g.ini")
        If cini = True Then
            Exit Sub
        End If
        'g.iniがなかったら書き込む
        Dim sw As New IO.StreamWriter(GGPath & "/g.ini", False, System.Text.Encoding.GetEncoding("shift_jis"))
        'デフォルト値
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("20")
        sw.WriteLine("")
        sw.WriteLine("点")
        sw.WriteLine("-60")
        sw.WriteLine("20")
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("14")
        sw.WriteLine("15")
        sw.WriteLine("-5")
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("45")
        sw.WriteLine("-100")
        sw.WriteLine("15")
        sw.Dispose()
    End Sub
    Private Sub Makegini(ByVal foldernumber As String)
        ' CreateDirectory also creates the numbered folder if needed; g.ini goes beside ini, not
        ' inside it.
        System.IO.Directory.CreateDirectory(GGPath & "/" & foldernumber & "/ini")
        Dim sw As New IO.StreamWriter(GGPath & "/" & foldernumber & "/g.ini", False, System.Text.Encoding.GetEncoding("shift_jis"))
        'デフォルト値
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("20")
        sw.WriteLine("")
        sw.WriteLine("点")
        sw.WriteLine("-60")
        sw.WriteLine("20")
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("14")
        sw.WriteLine("15")
        sw.WriteLine("-5")
        sw.WriteLine("MS ゴシック")
        sw.WriteLine("45")
        sw.WriteLine("-100")
        sw.WriteLine("15")
        sw.Dispose()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        '選んだら次へ
        Dim wrtnum As String
        Dim test_name As String
        Dim li As Integer
        Debug.Print("ComboBox.SelectedIndex" & ComboBox1.SelectedIndex.ToString)
        li = ComboBox1.SelectedIndex
        wrtnum = table(li + 1, 0)
        test_name = table(li + 1, 1)
        If flg削除 = True Then
            Dim message As String
            message = "採点データを削除します。(元には戻せません。)" & vbCrLf & _
                      "よろしいですか？"
            Dim strReturn As String = MsgBox(message, MsgBoxStyle.YesNo, "確認")
            ' No only leaves delete mode and reloads the list.
            If strReturn = vbNo Then
                flg削除 = False
                RefreshMe()
            Else
                ' table.txt is rewritten without the chosen row, keeping row 0 and the order of
                ' the rest, and RefreshMe reloads it so the indexes match again.
                Form1.DeleteFolder(GGPath & "/" & wrtnum)
                Dim ats As New System.IO.StreamWriter(GGPath & "/table.txt", False, System.Text.Encoding.GetEncoding("shift_jis"))
                For i = 0 To UBound(table, 1)
                    If i = li + 1 Then Continue For
                    ats.WriteLine(table(i, 0) & "," & table(i, 1))
                Next
                ats.Dispose()
                flg削除 = False
                RefreshMe()
            End If
            Exit Sub
        Else
            GGsend = wrtnum
            Form1.ShowDialog()
            Me.Close()
        End If

    End Sub
    Public Sub RefreshMe()
        table = GetTable()
        RenewList()
        ComboBox1.BackColor = SystemColors.Window
        Me.Refresh()
    End Sub
    Private Sub 削除ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 削除ToolStripMenuItem.Click
        ' The next pick in ComboBox1 deletes that test after confirmation; the pink colour and the
        ' open drop-down show the mode until RefreshMe restores the normal colour.
        flg削除 = True
        ComboBox1.BackColor = Color.Pink
        ComboBox1.DroppedDown = True

    End Sub

End Class
