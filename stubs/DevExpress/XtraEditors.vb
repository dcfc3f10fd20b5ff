' Stand-in for DevExpress WinForms (XtraEditors, Repository, SplashScreen, WaitForm), written from the program's callers; built on System.Windows.Forms.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Ellipsis
        Glyph
        Combo
        DropDown
        Search
        Clear
        Close
    End Enum

    Public Enum CheckStyles
        Standard
        Radio
        UserDefined
        Custom
    End Enum

    Public Enum StyleIndeterminate
        Checked
        Unchecked
        Inactive
    End Enum

    Public Class EditorButton
        Public Sub New()
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Editor settings ("Properties"); Owner is the editor control when the item belongs to one.</summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Friend Owner As Control
        Private _readOnly As Boolean

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                ' Only text and up-down owners receive ReadOnly here, so a read-only CheckEdit, a
                ' progress bar or any other owner still reacts to the user, whereas DevExpress
                ' blocks user changes in any read-only editor.
                If TypeOf Owner Is TextBoxBase Then DirectCast(Owner, TextBoxBase).ReadOnly = value
                If TypeOf Owner Is UpDownBase Then DirectCast(Owner, UpDownBase).ReadOnly = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class MaskProperties
        Public Property EditMask As String = ""
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Public Property MaxLength As Integer
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property Mask As New MaskProperties
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public ReadOnly Property Buttons As New DXCollection(Of EditorButton)
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New DXCollection(Of Object)
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit
        Public Property IsFloatValue As Boolean = True
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
    End Class

    Public Class CheckEditImageOptions
        Public Property ImageChecked As Image
        Public Property ImageUnchecked As Image
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private _caption As String = ""

        Public Property CheckStyle As CheckStyles
        Public Property NullStyle As StyleIndeterminate
        Public Property PictureChecked As Image
        Public ReadOnly Property ImageOptions As New CheckEditImageOptions

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                If Owner IsNot Nothing Then Owner.Text = _caption
            End Set
        End Property
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property NullText As String = ""
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Private _min As Integer
        Private _max As Integer = 100

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value
                If TypeOf Owner Is ProgressBar Then DirectCast(Owner, ProgressBar).Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value
                If TypeOf Owner Is ProgressBar Then DirectCast(Owner, ProgressBar).Maximum = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    ''' <summary>A TextBox; EditValue is its Text.</summary>
    Public Class TextEdit
        Inherits TextBox

        Public Sub New()
            Properties.Owner = Me
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemTextEdit
        Public Property MenuManager As Object
        Public Property StyleController As Object

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                ' EditValue is stored as its string form, and the getter returns Text. An Integer
                ' 5 comes back as "5" and Nothing comes back as "". In DevExpress, EditValue keeps
                ' the object that was assigned, with its type.
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    ''' <summary>A CheckBox; EditValue is Checked (Boolean); Properties.Caption is its Text.</summary>
    Public Class CheckEdit
        Inherits CheckBox

        Public Sub New()
            Properties.Owner = Me
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemCheckEdit
        Public Property MenuManager As Object
        Public Property StyleController As Object

        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                ' Nothing and DBNull uncheck the box here, and the getter always returns a
                ' Boolean. In DevExpress a CheckEdit can keep a null EditValue and show it in the
                ' indeterminate state.
                Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
            End Set
        End Property
    End Class

    ''' <summary>An editable ComboBox filled from Properties.Items; EditValue is its Text (any value is kept).</summary>
    Public Class ComboBoxEdit
        Inherits ComboBox

        Public Sub New()
            Properties.Owner = Me
            Properties.Items.OnChange = Sub()
                                            Items.Clear()
                                            Items.AddRange(Properties.Items.ToArray())
                                        End Sub
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemComboBox
        Public Property MenuManager As Object
        Public Property StyleController As Object

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class

    ''' <summary>A NumericUpDown without range limits (Properties.MinValue/MaxValue are kept only); EditValue is Value (Decimal).</summary>
    Public Class SpinEdit
        Inherits NumericUpDown

        Public Sub New()
            Properties.Owner = Me
            Minimum = -999999999999D
            Maximum = 999999999999D
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemSpinEdit
        Public Property MenuManager As Object
        Public Property StyleController As Object

        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(value As Object)
                ' Nothing and DBNull become 0 here. A value beyond ±999999999999 makes
                ' NumericUpDown throw. In DevExpress, SpinEdit.EditValue can stay null and show an
                ' empty box.
                Me.Value = If(value Is Nothing OrElse IsDBNull(value), 0D, CDec(value))
            End Set
        End Property
    End Class

    ''' <summary>A Button whose PerformClick raises Click even when hidden or disabled.</summary>
    Public Class SimpleButton
        Inherits Button
        Public Property StyleController As Object

        Public Shadows Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ProgressBarControl
        Inherits ProgressBar

        Public Sub New()
            Properties.Owner = Me
        End Sub

        Public ReadOnly Property Properties As New RepositoryItemProgressBar
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>Draws Caption (bold) over Description.</summary>
    Public Class ProgressPanel
        Inherits Control
        Private _caption As String = "Loading"
        Private _description As String = ""

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceCaption As New AppearanceObject
        Public ReadOnly Property AppearanceDescription As New AppearanceObject

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = If(value, "")
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim f1 = If(AppearanceCaption.Font, New Font(Font, FontStyle.Bold))
            Dim f2 = If(AppearanceDescription.Font, Font)
            Dim h = TextRenderer.MeasureText(_caption, f1).Height
            TextRenderer.DrawText(e.Graphics, _caption, f1, New Point(8, 6), ForeColor)
            TextRenderer.DrawText(e.Graphics, _description, f2, New Point(8, 10 + h), ForeColor)
        End Sub
    End Class

    ''' <summary>Base of the program's wait forms: a borderless Form; SetCaption/SetDescription set Text by default.</summary>
    Public Class WaitForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            Size = New Size(260, 80)
        End Sub

        Public Overridable Sub SetCaption(caption As String)
            Text = caption
        End Sub

        Public Overridable Sub SetDescription(description As String)
        End Sub

        Public Overridable Sub ProcessCommand(cmd As [Enum], arg As Object)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    ''' <summary>Shows an instance of the wait-form type (modeless, on the calling thread) between ShowWaitForm and CloseWaitForm.</summary>
    Public Class SplashScreenManager
        Inherits Component
        Private ReadOnly _parent As Form
        Private ReadOnly _type As Type
        Private _form As Form

        ''' <summary>
        ''' useFadeIn and useFadeOut are ignored, so the form appears and closes at once. DevExpress
        ''' animates the opacity when these are True.
        ''' </summary>
        Public Sub New(parentForm As Form, waitFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            _parent = parentForm
            _type = waitFormType
        End Sub

        ''' <summary>
        ''' Stored only, because CloseWaitForm closes the form immediately. In DevExpress this many
        ''' milliseconds pass before the wait form closes.
        ''' </summary>
        Public Property ClosingDelay As Integer

        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return _form IsNot Nothing AndAlso Not _form.IsDisposed AndAlso _form.Visible
            End Get
        End Property

        Public Sub ShowWaitForm()
            If IsSplashFormVisible Then Return
            _form = If(If(_type Is Nothing, Nothing, TryCast(Activator.CreateInstance(_type), Form)), New XtraWaitForm.WaitForm())
            _form.StartPosition = FormStartPosition.CenterScreen
            _form.ShowInTaskbar = False
            _form.TopMost = True
            _form.Show()
            _form.Refresh()
        End Sub

        Public Sub CloseWaitForm()
            If _form Is Nothing Then Return
            _form.Close()
            _form.Dispose()
            _form = Nothing
        End Sub

        Public Sub SetWaitFormCaption(caption As String)
            Dim w = TryCast(_form, XtraWaitForm.WaitForm)
            If w IsNot Nothing Then w.SetCaption(caption) Else If _form IsNot Nothing Then _form.Text = caption
            _form?.Refresh()
        End Sub

        Public Sub SetWaitFormDescription(description As String)
            TryCast(_form, XtraWaitForm.WaitForm)?.SetDescription(description)
            _form?.Refresh()
        End Sub
    End Class

End Namespace
