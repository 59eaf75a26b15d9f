Imports G = Gradin_G.My.MyProject

''' <summary>The program run from a folder whose path holds 入試 leaves only marking.</summary>
Public Class ExamTests
    <Fact>
    Public Sub EntranceExamModeLeavesOnlyMarking()
        ' Isolated copies this folder's files into a temp folder whose path holds 入試 and runs Mark
        ' there in a new AppDomain. The expected text is Mark's three phrases joined by ", ", and
        ' each phrase is added only when its condition held.
        Assert.Equal("Button4 enabled, paint mode hidden, no menu", Isolated(Path.Combine(Path.GetTempPath(), "入試", "GradinG"), GetType(ExamTests), NameOf(Mark)))
    End Sub

    Public Shared Function Mark() As String
        Prepare(2, {"10,10,100,30", "50,100,80,40"}, {"A", "B"})
        Dim f1 = G.Forms.Form1, f4 = G.Forms.Form4
        Dim result As New List(Of String)
        OpenTest(Check(Sub()
                           Dim buttons = {f1.Button1, f1.Button3, f1.Button4, f1.Button5, f1.Button6, f1.Button7, f1.Button8, f1.Button9}
                           ' The names of the enabled buttons among the eight are joined with
                           ' commas, so the expected "Button4 enabled" means every other button is
                           ' disabled.
                           result.Add(String.Join(",", buttons.Where(Function(b) b.Enabled).Select(Function(b) b.Name)) & " enabled")
                       End Sub),
                 Click(f1.Button4), Shown(f4),
                 Check(Sub()
                           If Not f4.Button11.Visible Then result.Add("paint mode hidden")
                           Mouse(f4.FlowLayoutPanel1.Controls("MondaiButton1"), "OnMouseDown", 5, 5, MouseButtons.Right)
                           If Not f4.ContextMenuStrip1.Visible Then result.Add("no menu")
                       End Sub),
                 Click(Sub() f4.Close()))
        Return String.Join(", ", result)
    End Function
End Class
