''' <summary>
''' Registers the program: when TextBox1 matches the same string as Form6.license, Create_Key
''' encodes TextBox2 into the hidden key file that Form6.GetID decodes on a later start.
''' </summary>
Public Class Form7
    Dim GGPath As String = My.Application.Info.DirectoryPath

    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        e.Handled = TextEnableKey(e)
    End Sub
    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        e.Handled = TextEnableKey(e)
    End Sub
    Private Function TextEnableKey(ByVal e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        'テキストボックスに表示を許可するキーをチェックする
        '表示を許可しないキーの場合、Trueを返す
        Dim sstt As String = e.KeyChar
        ' The "A" to "z" range also admits the six symbols between Z and a; returning True marks
        ' the key handled so it is not typed.
        If ("0"c <= e.KeyChar And "9"c >= e.KeyChar) _
        Or ("A"c <= e.KeyChar And "z"c >= e.KeyChar) _
        Or (e.KeyChar = ChrW(Keys.Back) Or e.KeyChar = "-"c Or e.KeyChar = "_"c Or e.KeyChar = "."c Or e.KeyChar = "="c Or e.KeyChar = "@"c) _
        Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim tid As String = TextBox1.Text
        Dim tid2 As String = TextBox2.Text
        If tid <> "Gradin=G6719" Then
            MsgBox("ライセンスキーが違います。", vbOKOnly, "ライセンスキー")
            TextBox1.Text = ""
        Else
            Create_Key(tid2)
            Me.Close()
        End If
    End Sub

    Private Sub Create_Key(ByVal astr As String)
        '渡された文字列からキーファイルを作る
        Dim dlen As Integer = astr.Length '文字数
        Dim i As Integer = 0
        Dim ldata(dlen) As Int64
        Dim p As Long = Form6.primep
        Dim q As Long = Form6.primeq
        ' Overwrites any earlier key file and writes every block on one line, which GetID reads
        ' with one ReadLine.
        Dim ats As New System.IO.StreamWriter(GGPath & "/key", False, System.Text.Encoding.GetEncoding("shift_jis"))
        For i = 0 To dlen - 1
            ldata(i) = Asc(astr.Substring(i, 1))
            ' c*p mod q is below q, so it has at most ten digits, and the padding makes exactly
            ' ten: 'A' (65) becomes 2640087021.
            Dim RemainderInt As Long = (ldata(i) * p) Mod q
            Dim sLen As String = RemainderInt.ToString
            While sLen.Length <> 10
                sLen = "0" & sLen
            End While
            ats.Write(sLen)
        Next
        ats.Dispose()
        Dim strFile As String = GGPath & "/key"
        Dim af As System.IO.FileAttributes
        af = System.IO.File.GetAttributes(strFile)
        ' Adds Hidden to the existing attributes instead of replacing them.
        System.IO.File.SetAttributes(strFile, af Or System.IO.FileAttributes.Hidden)
    End Sub

End Class
