' Stand-in of the maker's LORVAVEX.MINETRA.WinForms library (base form of the program's forms,
' progress form, grid check selections, wait form, sign-in dialog) and of the licence check,
' written from the program's callers, on the DevExpress stand-in.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Namespace LORVAVEX.MINETRA.WinForms
    ''' <summary>
    ''' Base of the program's forms: a ribbon, a client panel and a status bar that shows the form's
    ''' name and the program message.
    ''' </summary>
    Public Class eBookGeneralRibbonForm
        Inherits RibbonForm

        Public WithEvents RibbonControl As New RibbonControl With {.Dock = DockStyle.Top}
        Public ClientPanel As New PanelControl With {.Dock = DockStyle.Fill}
        Public RibbonStatusBar As New RibbonStatusBar With {.Dock = DockStyle.Bottom}
        Public GeneralSmallImageCollection As New DevExpress.Utils.ImageCollection
        Public RepositoryItemProgressBar1 As New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Public FormNameBarStaticItem As New BarStaticItem
        Public ProgramMessageBarStaticItem As New BarStaticItem
        Public bEnableEvents As Boolean = True
        Public bStart As Boolean = True
        Public Property DescripcionFormulario As String
        Public Property FechaCreacionFormulario As Date
        Public Property FechaModificacionFormulario As Date
        Public Property ProgramadorAutor As String
        Public Property ProgramadorUltimaModificación As String

        Public Sub New()
            Controls.Add(ClientPanel)
            Controls.Add(RibbonControl)
            Controls.Add(RibbonStatusBar)
            Ribbon = RibbonControl
            StatusBar = RibbonStatusBar
            RibbonStatusBar.Ribbon = RibbonControl
            RibbonStatusBar.ItemLinks.Add(FormNameBarStaticItem)
            RibbonStatusBar.ItemLinks.Add(ProgramMessageBarStaticItem)
        End Sub

        Public Sub SetProgramMessage(ByVal Message As String)
            ProgramMessageBarStaticItem.Caption = Message
            StatusBar.Refresh()
        End Sub
    End Class

    ''' <summary>
    ''' Progress of a long process: the bar follows the rows added to the progress table.
    ''' </summary>
    Public Class xFrmProgress
        Inherits Form

        Public ProgressBarControl1 As New ProgressBarControl With {.Dock = DockStyle.Top, .Height = 24}
        Private WithEvents ProgressTable As DataTable
        Private ReadOnly LabelStep As New Label With {.Dock = DockStyle.Top, .Height = 24}

        Public Sub New(ByVal ProgressTable As DataTable)
            Me.ProgressTable = ProgressTable
            Text = "Progreso"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Size(420, 60)
            Controls.Add(LabelStep)
            Controls.Add(ProgressBarControl1)
        End Sub

        Private Sub ProgressTable_RowChanged(sender As Object, e As DataRowChangeEventArgs) Handles ProgressTable.RowChanged
            ProgressBarControl1.Maximum = Math.Max(ProgressBarControl1.Properties.Maximum, ProgressTable.Rows.Count)
            ProgressBarControl1.Value = ProgressTable.Rows.Count
            LabelStep.Text = String.Join(" ", e.Row.ItemArray)
            Application.DoEvents()
        End Sub
    End Class

    Public Class WaitForm1
        Inherits Form
    End Class

    ''' <summary>
    ''' Progress bar of a form's long actions.
    ''' </summary>
    Public Class XtraProgressControl
        Inherits ProgressBar

        Public Property MaxValue As Integer
            Get
                Return Maximum
            End Get
            Set(value As Integer)
                Maximum = value
            End Set
        End Property

        Public Property MinValue As Integer
            Get
                Return Minimum
            End Get
            Set(value As Integer)
                Minimum = value
            End Set
        End Property

        Public Property ShowPorcentage As Boolean

        Public Sub Reset()
            Value = 0
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common
    ''' <summary>
    ''' Check-mark selection of a grid's rows: the grid's own selection with a check box per row.
    ''' </summary>
    Public Class GridCheckMarksSelection
        Protected ReadOnly View As GridView

        Public Sub New(ByVal View As GridView)
            Me.View = View
            View.OptionsSelection.MultiSelect = True
            View.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        End Sub

        Public ReadOnly Property SelectedCount As Integer
            Get
                Return View.SelectedRowsCount
            End Get
        End Property

        ''' <summary>
        ''' The i-th checked row (a DataRowView).
        ''' </summary>
        Public Function GetSelectedRow(ByVal Index As Integer) As Object
            Return View.GetRow(View.GetSelectedRows()(Index))
        End Function

        Public Sub ClearSelection()
            View.ClearSelection()
        End Sub

        Public Sub SelectRow(ByVal RowHandle As Integer, ByVal Selected As Boolean)
            If Selected Then View.SelectRow(RowHandle) Else View.UnselectRow(RowHandle)
        End Sub
    End Class

    Public Class GridCheckBoxRowSelector
        Inherits GridCheckMarksSelection

        Public Sub New(ByVal View As GridView)
            MyBase.New(View)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.ABCP.Classes
    Public Class CLS_User
        ''' <summary>
        ''' Sign-in dialog: asks login and password until they match a user of dbtabpass or the
        ''' dialog is cancelled; fills Usuario. False when cancelled.
        ''' </summary>
        Public Shared Function Login(ByRef Usuario As PROCNASA.Classes.CLS_USUARIO, ByVal Owner As IWin32Window, ByVal ChangeUser As Boolean, ByVal Parameters As Object, ByVal Message As String) As Boolean
            Using Dialog As New Form With {.Text = "Iniciar sesión", .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                           .ClientSize = New Size(300, 120), .MaximizeBox = False, .MinimizeBox = False}
                Dim LoginText As New TextBox With {.Name = "LoginTextBox", .Location = New Point(100, 12), .Width = 180}
                Dim PasswordText As New TextBox With {.Name = "PasswordTextBox", .Location = New Point(100, 42), .Width = 180, .UseSystemPasswordChar = True}
                Dim OkButton As New Button With {.Text = "Aceptar", .Location = New Point(124, 80), .DialogResult = DialogResult.OK}
                Dim CancelButton_ As New Button With {.Text = "Cancelar", .Location = New Point(206, 80), .DialogResult = DialogResult.Cancel}
                Dialog.Controls.AddRange({New Label With {.Text = "Usuario", .Location = New Point(12, 15)}, LoginText,
                                          New Label With {.Text = "Contraseña", .Location = New Point(12, 45)}, PasswordText, OkButton, CancelButton_})
                Dialog.AcceptButton = OkButton
                Dialog.CancelButton = CancelButton_
                Do
                    If Dialog.ShowDialog(Owner) <> DialogResult.OK Then Return False
                    If PROCNASA.Classes.CLS_USUARIO.ExistUsuario_(LoginText.Text, PasswordText.Text) Then
                        Usuario = PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_(LoginText.Text)
                        Return True
                    End If
                    MessageBox.Show(Owner, "Usuario o contraseña incorrectos.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    PasswordText.Clear()
                Loop
            End Using
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
    ''' <summary>
    ''' Licence check of the product. The licence service cannot be reached here, so every product
    ''' is reported expired.
    ''' </summary>
    Public Class CLS_SatelliteBAL
        Public Function VerifyProductExpiration(ByVal ProductName As String) As Boolean
            Return False
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common
    ''' <summary>
    ''' The program's event log, "EventLog.log" beside the executable.
    ''' </summary>
    Public Class CLS_EventLog
        Public Shared Sub AppendToLogFile(ByVal Text As String)
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EventLog.log"), String.Format("{0:yyyy-MM-dd HH:mm:ss} {1}{2}", Now, Text, Environment.NewLine))
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.eBook
    Public Class CLS_Report
        ''' <summary>
        ''' The report of the file, with its parameters' values.
        ''' </summary>
        Public Shared Function LoadRPT(ByVal FileName As String, ByVal Parameters As Hashtable, ByVal ConnectionString As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Report As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Report.Load(FileName)
            For Each Key In Parameters.Keys
                Report.SetParameterValue(Key.ToString, Parameters(Key))
            Next
            Return Report
        End Function
    End Class
End Namespace
