Imports System.Reflection

''' <summary>
''' Answers the program's dialogs as a person would, from a System.Windows.Forms.Timer: writes each
''' form that shows ("[FORM] title | text | status bar") and answers the modal ones in turn from a
''' list ("login:user:password", a button's text such as "Yes", "No", "OK", or "close").
''' Run as "mono tests.exe [program arguments]" it starts ValidaNET in this process with the list
''' in VALIDANET_ANSWERS (separated by "|"), so that the program's End ends only this process.
''' </summary>
Public Class Driver
    Implements IDisposable
    Private ReadOnly Answers As Queue(Of String)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private ReadOnly Known As New List(Of Form)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private ReadOnly Output As Action(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New(ByVal Answers As IEnumerable(Of String), ByVal Output As Action(Of String))
        Me.Answers = New Queue(Of String)(Answers)
        Me.Output = Output
        Ticker.Start()
    End Sub

    Public Shared Sub Main(ByVal Args As String())
        Dim Answers = If(Environment.GetEnvironmentVariable("VALIDANET_ANSWERS"), "").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim Answerer As New Driver(Answers, Sub(Line) Console.WriteLine(Line))
        Dim Program = Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ValidaNET.exe"))
        Program.EntryPoint.Invoke(Nothing, {Args})
        Console.WriteLine("[END]")
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Known.AddRange(Application.OpenForms.Cast(Of Form).Except(Known).ToList)
        Known.RemoveAll(Function(f) f.IsDisposed)
        For Each Shown In Known.ToList
            If Not Shown.Visible Then
                Seen.Remove(Shown)
                Answered.Remove(Shown)
            ElseIf Seen.Add(Shown) Then
                Output(String.Format("[FORM] {0} {1} | {2} | {3}", Shown.Name, Shown.Text, TextOf(Shown), StatusOf()))
            End If
        Next
        Dim Pending = Known.LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not Answered.Contains(f))
        If Pending IsNot Nothing AndAlso Answers.Count > 0 AndAlso Answer(Pending, Answers.Peek()) Then
            Answers.Dequeue()
            Answered.Add(Pending)
        End If
    End Sub

    ''' <summary>
    ''' Shows the form as the program does, runs the action on it with its dialogs answered in turn,
    ''' closes it and returns what showed.
    ''' </summary>
    Public Shared Function WithForm(Of T As Form)(ByVal Form As T, ByVal Answers As String, ByVal Action As Action(Of T)) As String
        Dim Lines As New List(Of String)
        Using Answerer As New Driver(Answers.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries), AddressOf Lines.Add)
            Form.Show()
            Application.DoEvents()
            Action(Form)
            Form.Close()
        End Using
        Return String.Join(vbLf, Lines)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

    ''' <summary>
    ''' Answers the dialog when the answer fits it (its button, its sign-in boxes); False otherwise.
    ''' </summary>
    Private Shared Function Answer(ByVal Dialog As Form, ByVal Answer_ As String) As Boolean
        Dim Parts = Answer_.Split(":"c)
        Dim Boxes = Controls(Dialog).OfType(Of TextBox).ToList
        Dim Button = Controls(Dialog).OfType(Of Button).FirstOrDefault(Function(b) b.Text = If(Parts(0) = "login", "Aceptar", Answer_))
        If Parts(0) = "close" Then
            Dialog.Close()
        ElseIf Parts(0) = "login" AndAlso Button IsNot Nothing AndAlso Boxes.Count = 2 Then
            Boxes.First(Function(t) t.Name = "LoginTextBox").Text = Parts(1)
            Boxes.First(Function(t) t.Name = "PasswordTextBox").Text = Parts(2)
            Button.PerformClick()
        ElseIf Parts(0) <> "login" AndAlso Button IsNot Nothing Then
            Button.PerformClick()
        Else
            Return False
        End If
        Return True
    End Function

    Private Shared Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>
    ''' The message of a message box, or the texts of a form's labels.
    ''' </summary>
    Private Shared Function TextOf(ByVal Shown As Form) As String
        Dim Texts = Shown.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(Shown)))
        If Shown.GetType.Name <> "MessageBoxForm" Then Texts = Controls(Shown).OfType(Of Label).Select(Function(l) l.Text)
        If TypeOf Shown Is DevExpress.XtraBars.Ribbon.RibbonForm AndAlso CType(Shown, DevExpress.XtraBars.Ribbon.RibbonForm).Ribbon IsNot Nothing Then
            Texts = CType(Shown, DevExpress.XtraBars.Ribbon.RibbonForm).Ribbon.Pages.Select(Function(p) p.Text)
        End If
        Return String.Join(" ", Texts.Where(Function(t) Not String.IsNullOrEmpty(t)))
    End Function

    Private Shared Function StatusOf() As String
        Return String.Join(" / ", Application.OpenForms.OfType(Of DevExpress.XtraBars.Ribbon.RibbonForm).Where(Function(f) f.StatusBar IsNot Nothing).
                           Select(Function(f) String.Join(";", f.StatusBar.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))))
    End Function
End Class
