Imports System.Reflection

''' <summary>
''' Answers the program's dialogs as a person would, from a System.Windows.Forms.Timer: writes each
''' form that shows ("[FORM] title | text | status bar") and answers the modal ones in turn from a
''' list ("login:user:password", a button's text such as "Yes", "No", "OK", "close", or
''' "fill:Control=text:Button" to type into a box and press a button).
''' Run as "mono tests.exe [program arguments]" it starts ValidaNET in this process with the list
''' in VALIDANET_ANSWERS (separated by "|"), so that the program's End ends only this process.
''' </summary>
Public Class Driver
    Implements IDisposable
    Private ReadOnly Answers As Queue(Of String)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private ReadOnly Known As New List(Of Form)
    Private Busy As Boolean
    Private Pending_ As Form
    Private PendingSince As Date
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
            ElseIf Seen.Add(Shown) Then
                Output(String.Format("[FORM] {0} {1} | {2} | {3}", Shown.Name, Shown.Text, TextOf(Shown), StatusOf()))
            End If
        Next
        Dim Pending = Known.LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If Pending IsNot Pending_ Then Pending_ = Pending : PendingSince = Now
        ' A dialog is answered once it has settled (shown, loaded and activated).
        If Now < PendingSince.AddMilliseconds(300) Then Return
        If Not Busy AndAlso Pending IsNot Nothing AndAlso Pending.GetType.Name = "MessageBoxForm" AndAlso Now > PendingSince.AddSeconds(10) Then
            ' A message nobody expected: the test goes on, and the message is in what showed.
            Output("[UNANSWERED] " & TextOf(Pending))
            Pending.Close()
        ElseIf Not Busy AndAlso Pending IsNot Nothing AndAlso Answers.Count > 0 Then
            Dim Act = Answer(Pending, Answers.Peek())
            If Act IsNot Nothing Then
                Answers.Dequeue()
                Busy = True
                ' Answered after this tick, so that a dialog the answer opens is answered in turn.
                Pending.BeginInvoke(Sub()
                                        Busy = False
                                        Act()
                                    End Sub)
            End If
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
            Dim Until = Now.AddSeconds(3)
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop Until Form.ActiveForm Is Form OrElse Not Form.Visible OrElse Now > Until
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
    ''' How to answer the dialog when the answer fits it (its button, its sign-in boxes); Nothing otherwise.
    ''' </summary>
    Private Shared Function Answer(ByVal Dialog As Form, ByVal Answer_ As String) As Action
        Dim Parts = Answer_.Split(":"c)
        Dim Boxes = Controls(Dialog).OfType(Of TextBox).ToList
        Dim Button = Controls(Dialog).OfType(Of Button).FirstOrDefault(Function(b) b.Text = If(Parts(0) = "login", "Aceptar", If(Parts(0) = "fill", Parts.Last, Answer_)))
        Dim Act As Action
        If Parts(0) = "close" Then
            Act = AddressOf Dialog.Close
        ElseIf Parts(0) = "fill" AndAlso Button IsNot Nothing Then
            Dim Target = Parts(1).Split("="c)
            Act = Sub()
                      Controls(Dialog).First(Function(c) c.Name = Target(0)).Text = Target(1)
                      Button.PerformClick()
                  End Sub
        ElseIf Parts(0) = "login" AndAlso Button IsNot Nothing AndAlso Boxes.Count = 2 Then
            Act = Sub()
                      Boxes.First(Function(t) t.Name = "LoginTextBox").Text = Parts(1)
                      Boxes.First(Function(t) t.Name = "PasswordTextBox").Text = Parts(2)
                      Button.PerformClick()
                  End Sub
        ElseIf Parts(0) <> "login" AndAlso Parts(0) <> "fill" AndAlso Button IsNot Nothing Then
            Act = AddressOf Button.PerformClick
        End If
        Return Act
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
