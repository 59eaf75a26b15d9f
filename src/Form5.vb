''' <summary>
''' Output settings. Edits the test's g.ini, which Form1's Button5 and Button6 read line by line
''' and draw with. Closing without Button1 leaves the file as it was.
''' </summary>
Public Class Form5
    Dim MyPath As String = My.Application.Info.DirectoryPath & "/" & Form1.nt

    ''' <summary>
    ''' The fields in the order of g.ini's first fourteen lines. Line 15 is CheckBox1.
    ''' </summary>
    Private Function Fields() As Control()
        Return New Control() {TextBox1, NumericUpDown1, TextBox2, TextBox3, NumericUpDown2, NumericUpDown3,
                              TextBox4, NumericUpDown4, NumericUpDown5, NumericUpDown6,
                              TextBox5, NumericUpDown7, NumericUpDown8, NumericUpDown9}
    End Function

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim aLines() As String = System.IO.File.ReadAllLines(MyPath & "/g.ini", System.Text.Encoding.GetEncoding("shift_jis"))
        Dim f() As Control = Fields()
        For i As Integer = 0 To f.Length - 1
            If TypeOf f(i) Is NumericUpDown Then
                CType(f(i), NumericUpDown).Value = Integer.Parse(aLines(i))
            Else
                f(i).Text = aLines(i)
            End If
        Next
        CheckBox1.Checked = aLines.Length > 14 AndAlso CBool(aLines(14))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sw As New System.IO.StreamWriter(MyPath & "/g.ini", False, System.Text.Encoding.GetEncoding("shift_jis"))
        For Each c As Control In Fields()
            If TypeOf c Is NumericUpDown Then
                sw.WriteLine(CInt(CType(c, NumericUpDown).Value))
            Else
                sw.WriteLine(c.Text)
            End If
        Next
        sw.WriteLine(CheckBox1.Checked)
        sw.Dispose()
        Close()
    End Sub
End Class
