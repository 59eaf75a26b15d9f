Imports System.Reflection
Imports G = Gradin_G.My.MyProject

''' <summary>
''' Drives the program as a user would. Modal forms (MsgBox, InputBox, file dialogs and the
''' program's own dialogs) block the caller, so a Timer started before the call runs each step in
''' turn, repeating a step until it returns True.
''' </summary>
Module Ui
    Public ReadOnly Dir As String = G.Application.Info.DirectoryPath
    Public ReadOnly Test As String = Dir & "/1"
    Public ReadOnly Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

    ''' <summary>Runs action while the steps act on what it opens; fails if a step is left or throws.</summary>
    Public Sub Run(action As Action, ParamArray steps() As Func(Of Boolean))
        Dim i As Integer = 0, ticks As Integer = 0
        Dim failure As Exception = Nothing
        Posted = Nothing
        Dim t As New Timer With {.Interval = 50}
        Dim thrown As Threading.ThreadExceptionEventHandler = Sub(o, e) failure = If(failure, e.Exception)
        AddHandler Application.ThreadException, thrown
        AddHandler t.Tick, Sub()
                               ticks += 1
                               If i < steps.Length AndAlso failure Is Nothing Then
                                   Try
                                       If steps(i)() Then i += 1 : ticks = 0
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                               End If
                               failure = If(failure, Posted)
                               If ticks > 200 Then failure = If(failure, New TimeoutException(String.Join(" | ", Application.OpenForms.Cast(Of Form).Select(Function(f) String.Join(";", Texts(f))))))
                               If failure IsNot Nothing Then
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       f.BeginInvoke(New Action(AddressOf f.Close))
                                   Next
                               End If
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
            RemoveHandler Application.ThreadException, thrown
        End Try
        If failure IsNot Nothing Then Throw New Exception("step " & i, failure)
        Assert.True(i = steps.Length, "stuck at step " & i)
    End Sub

    ''' <summary>A fresh program: default forms dropped, folder 1 wiped, table.txt listing its rows.</summary>
    Public Sub Fresh(ParamArray rows() As String)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        G.Forms.Form1 = Nothing : G.Forms.Form2 = Nothing : G.Forms.Form3 = Nothing : G.Forms.Form4 = Nothing
        G.Forms.Form5 = Nothing : G.Forms.Form6 = Nothing : G.Forms.Form7 = Nothing
        For Each d As String In Directory.GetDirectories(Dir).Where(Function(x) IsNumeric(Path.GetFileName(x)))
            Directory.Delete(d, True)
        Next
        File.WriteAllLines(Dir & "/table.txt", {"0,name"}.Concat(rows), Text.Encoding.GetEncoding("shift_jis"))
        Directory.CreateDirectory(Desktop)
    End Sub

    ''' <summary>Starts Form6 as the program does and lets its Shown handler run.</summary>
    Public Function Start() As Gradin_G.Form6
        G.Forms.Form6.Show()
        Application.DoEvents()
        Return G.Forms.Form6
    End Function

    ''' <summary>Opens test 1 from Form6's list and runs the steps on Form1; the last step closes it.</summary>
    Public Sub OpenTest(ParamArray steps() As Func(Of Boolean))
        Dim f6 = Start()
        Run(Sub() f6.ComboBox1.SelectedIndex = 0,
            {Shown(G.Forms.Form1)}.Concat(steps).Concat({Click(Sub() G.Forms.Form1.Close())}).ToArray())
    End Sub

    Public Function Shown(f As Form) As Func(Of Boolean)
        Return Function() f.Visible
    End Function

    ''' <summary>What a posted action threw; Run fails with it.</summary>
    Private Posted As Exception

    ''' <summary>Posts the action, so a modal form that it opens doesn't block the steps.</summary>
    Public Sub Post(a As Action)
        Application.OpenForms(0).BeginInvoke(New Action(Sub()
                                                            Try
                                                                a()
                                                            Catch ex As Exception
                                                                Posted = If(Posted, ex)
                                                            End Try
                                                        End Sub))
    End Sub

    Public Function Click(a As Action) As Func(Of Boolean)
        Return Function()
                   Post(a)
                   Return True
               End Function
    End Function

    Public Function Click(b As Control) As Func(Of Boolean)
        Return Click(Sub()
                         b.FindForm().Activate()
                         Raise(b, "OnClick", EventArgs.Empty)
                     End Sub)
    End Function

    ''' <summary>Calls a control's protected On... method, as a user's mouse or key would.</summary>
    Public Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Sub Mouse(c As Control, method As String, x As Integer, y As Integer, Optional b As MouseButtons = MouseButtons.Left)
        Raise(c, method, New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    ''' <summary>The open modal form whose text or controls hold what, if any.</summary>
    Public Function Dialog(what As String) As Form
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(
            Function(f) f.Modal AndAlso Texts(f).Contains(what))
    End Function

    ''' <summary>The form's caption, its controls' texts and, for a MsgBox, its message.</summary>
    Private Function Texts(f As Form) As IEnumerable(Of String)
        Dim fields = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String))
        Return {f.Text}.Concat(All(f).Select(Function(c) c.Text)).Concat(fields.Select(Function(x) CStr(x.GetValue(f))))
    End Function

    Public Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Waits for a MsgBox showing message, then presses its button.</summary>
    Public Function Answer(message As String, button As String) As Func(Of Boolean)
        Return Function()
                   Dim f As Form = Dialog(message)
                   If f Is Nothing Then Return False
                   Dim b As Control = All(f).First(Function(c) TypeOf c Is Button AndAlso c.Text = button)
                   Post(Sub() CType(b, Button).PerformClick())
                   Return True
               End Function
    End Function

    ''' <summary>Waits for an InputBox titled title, types text and presses OK.</summary>
    Public Function Type(title As String, text As String) As Func(Of Boolean)
        Return Function()
                   Dim f As Form = Dialog(title)
                   If f Is Nothing Then Return False
                   All(f).OfType(Of TextBox).First().Text = text
                   Return Answer(title, "OK")()
               End Function
    End Function

    ''' <summary>Waits for the file dialog and picks files, or cancels it when none are given.</summary>
    Public Function Pick(ParamArray files() As String) As Func(Of Boolean)
        Return Function()
                   Dim f As Form = Dialog("File name:")
                   If f Is Nothing Then Return False
                   If files.Length = 0 Then Return Answer("File name:", "Cancel")()
                   All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = String.Join(" ", files.Select(Function(x) """" & x & """"))
                   Return Answer("File name:", "Open")()
               End Function
    End Function

    ''' <summary>A step that checks what the previous steps left.</summary>
    Public Function Check(a As Action) As Func(Of Boolean)
        Return Function()
                   a()
                   Return True
               End Function
    End Function

    ''' <summary>Test 1's folder with count sheets in touan/, the default g.ini and, when given, zahyou.txt and meibo.txt.</summary>
    Public Sub Prepare(count As Integer, Optional zahyou() As String = Nothing, Optional meibo() As String = Nothing)
        Fresh("1,数学")
        ' Forms 2 to 5 take their folder from Form1.nt when first reached, which the steps do early.
        G.Forms.Form1.nt = "1"
        Sheets(Test & "/touan", count)
        Directory.CreateDirectory(Test & "/ini")
        File.WriteAllLines(Test & "/g.ini", {"MS ゴシック", "20", "", "点", "-60", "20", "MS ゴシック", "14", "15", "-5", "MS ゴシック", "45", "-100", "15"}, Text.Encoding.GetEncoding("shift_jis"))
        If zahyou IsNot Nothing Then File.WriteAllLines(Test & "/ini/zahyou.txt", zahyou)
        If meibo IsNot Nothing Then File.WriteAllLines(Test & "/ini/meibo.txt", meibo, Text.Encoding.GetEncoding("shift_jis"))
    End Sub

    Public Function Lines(name As String) As String()
        Return File.ReadAllLines(Test & "/" & name, Text.Encoding.GetEncoding("shift_jis"))
    End Function

    ''' <summary>Drags the mouse over c from (x1, y1) to (x2, y2).</summary>
    Public Function Drag(c As Control, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As Func(Of Boolean)
        Return Check(Sub()
                         Mouse(c, "OnMouseDown", x1, y1)
                         Mouse(c, "OnMouseMove", x2, y2)
                         Mouse(c, "OnMouseMove", x2, y2)
                         Mouse(c, "OnMouseUp", x2, y2)
                     End Sub)
    End Function

    ''' <summary>Runs the Shared function name of t in a fresh program: an AppDomain whose folder is a copy of this one.</summary>
    Public Function Isolated(folder As String, t As Type, name As String) As String
        Directory.CreateDirectory(folder)
        For Each f As String In Directory.GetFiles(Dir)
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)), True)
        Next
        Dim setup As New AppDomainSetup With {.ApplicationBase = folder, .ConfigurationFile = folder & "/GradinG.Tests.dll.config"}
        Dim domain As AppDomain = AppDomain.CreateDomain(name, Nothing, setup)
        Try
            Return CType(domain.CreateInstanceAndUnwrap(GetType(Runner).Assembly.FullName, GetType(Runner).FullName), Runner).Run(t.FullName, name)
        Finally
            AppDomain.Unload(domain)
        End Try
    End Function

    Public Class Runner
        Inherits MarshalByRefObject

        Public Function Run(type As String, name As String) As String
            Return CStr(GetType(Runner).Assembly.GetType(type).GetMethod(name).Invoke(Nothing, Nothing))
        End Function
    End Class

    ''' <summary>Draws count sheets, 400x300, each with its number, and returns their paths.</summary>
    Public Function Sheets(folder As String, count As Integer) As String()
        Directory.CreateDirectory(folder)
        Dim paths As New List(Of String)
        For i As Integer = 1 To count
            Using b As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Gray, 10, 10, 100, 30)
                g.DrawString(CStr(i), New Font(FontFamily.GenericSansSerif, 20), Brushes.Black, 20, 100)
                paths.Add(folder & "/" & String.Format("{0:D3}", i) & ".png")
                b.Save(paths.Last(), Imaging.ImageFormat.Png)
            End Using
        Next
        Return paths.ToArray()
    End Function
End Module
