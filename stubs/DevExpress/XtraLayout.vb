' Stand-in for DevExpress WinForms (XtraLayout), written from the program's callers; built on System.Windows.Forms.
Imports DevExpress.Utils

Namespace DevExpress.XtraLayout

    Public Enum TextAlignModeItem
        UseParentOptions
        AutoSize
        CustomSize
    End Enum

    Public MustInherit Class BaseLayoutItem
        Inherits Component
        Implements ISupportInitialize
        Friend Owner As LayoutControl
        Private _text As String = ""

        Public Property Name As String = ""
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True
        ''' <summary>
        ''' TextLocation is stored but never read here: captions are always placed to the left of
        ''' the control. In DevExpress, this property can put the caption above, below or to the
        ''' right.
        ''' </summary>
        Public Property TextLocation As Locations
        Public ReadOnly Property AppearanceItemCaption As New AppearanceObject

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Owner?.PerformLayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem
        Public Property Control As Control
        ''' <summary>
        ''' TextAlignMode is stored but never read by this stub's layout, which uses TextSize.Width
        ''' whenever it is positive. In DevExpress, this mode decides whether caption widths are
        ''' aligned with the parent or auto-sized per item, and TextSize applies only in CustomSize
        ''' mode.
        ''' </summary>
        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextToControlDistance As Integer = 5
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem

        Public Sub New()
            TextVisible = False
        End Sub

        Public Property AllowHotTrack As Boolean
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem
        Public ReadOnly Property Items As New DXCollection(Of BaseLayoutItem)
        Public Property GroupBordersVisible As Boolean = True
        ''' <summary>
        ''' EnableIndentsWithoutBorders is never read here: a group without borders always gets no
        ''' inner padding. In DevExpress, this setting can add indents to borderless groups.
        ''' </summary>
        Public Property EnableIndentsWithoutBorders As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class LayoutCustomizationFormOptions
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
    End Class

    Public Class LayoutOptionsView
        Public Property UseDefaultDragAndDropRendering As Boolean
    End Class

    ''' <summary>
    ''' Places the controls of Root's items: each group maps its children's designed rectangles (Location/Size; a vertical
    ''' list when sizes are unset) onto its own area, scaled to fit; items with a visible Text get a caption label on the left;
    ''' bordered groups get a caption label and a frame.
    ''' </summary>
    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize
        Private ReadOnly _labels As New Dictionary(Of BaseLayoutItem, Label)
        Private ReadOnly _frames As New List(Of Rectangle)
        Private _root As LayoutControlGroup
        Private _init As Integer

        Public ReadOnly Property OptionsCustomizationForm As New LayoutCustomizationFormOptions
        Public ReadOnly Property OptionsView As New LayoutOptionsView

        Public Property Root As LayoutControlGroup
            Get
                Return _root
            End Get
            Set(value As LayoutControlGroup)
                _root = value
                PerformLayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _init += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _init -= 1
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If _init > 0 OrElse _root Is Nothing Then Return
            _frames.Clear()
            Place(_root, Rectangle.Inflate(ClientRectangle, -2, -2))
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each r In _frames
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
            Next
        End Sub

        Private Shared Function Designed(item As BaseLayoutItem, index As Integer) As Rectangle
            Return If(item.Size.IsEmpty, New Rectangle(0, index * 30, 100, 28), New Rectangle(item.Location, item.Size))
        End Function

        Private Sub Place(item As BaseLayoutItem, r As Rectangle)
            item.Owner = Me
            Dim hasText = item.TextVisible AndAlso item.Text <> "" AndAlso Not TypeOf item Is EmptySpaceItem
            Dim g = TryCast(item, LayoutControlGroup)
            If g IsNot Nothing Then
                Dim inner = r
                If g.GroupBordersVisible Then
                    _frames.Add(r)
                    Dim top = If(hasText, Caption(g, r.X + 6, r.Y + 2, r.Width - 12).Height + 4, 6)
                    inner = Rectangle.FromLTRB(r.Left + 6, r.Top + top, r.Right - 6, r.Bottom - 6)
                End If
                If Not (g.GroupBordersVisible AndAlso hasText) Then HideCaption(g)
                Dim w = 1, h = 1
                For i = 0 To g.Items.Count - 1
                    Dim d = Designed(g.Items(i), i)
                    w = Math.Max(w, d.Right)
                    h = Math.Max(h, d.Bottom)
                Next
                For i = 0 To g.Items.Count - 1
                    Dim d = Designed(g.Items(i), i)
                    Place(g.Items(i), New Rectangle(inner.X + d.X * inner.Width \ w, inner.Y + d.Y * inner.Height \ h, d.Width * inner.Width \ w, d.Height * inner.Height \ h))
                Next
                Return
            End If
            Dim li = TryCast(item, LayoutControlItem)
            If li Is Nothing OrElse li.Control Is Nothing Then Return
            If li.Control.Parent IsNot Me Then Controls.Add(li.Control)
            Dim cr = r
            If hasText Then
                Dim lbl = Caption(li, r.X, r.Y + 3, If(li.TextSize.Width > 0, li.TextSize.Width, -1))
                Dim tw = lbl.Width + li.TextToControlDistance
                cr = New Rectangle(r.X + tw, r.Y, Math.Max(0, r.Width - tw), r.Height)
            Else
                HideCaption(li)
            End If
            ' containers (grids, panels) stretch; editors and buttons keep at most their designed height
            If Not (TypeOf li.Control Is ContainerControl OrElse TypeOf li.Control Is Panel) AndAlso Not li.Size.IsEmpty Then cr.Height = Math.Min(cr.Height, li.Size.Height)
            li.Control.Bounds = Rectangle.Inflate(cr, -2, -2)
        End Sub

        Private Function Caption(item As BaseLayoutItem, x As Integer, y As Integer, width As Integer) As Label
            Dim lbl As Label = Nothing
            If Not _labels.TryGetValue(item, lbl) Then
                lbl = New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
                _labels(item) = lbl
                Controls.Add(lbl)
            End If
            Dim a = item.AppearanceItemCaption
            Dim f = If(a.Font, If(TypeOf item Is LayoutControlGroup, New Font(Font, FontStyle.Bold), Font))
            If a.FontStyleDelta <> FontStyle.Regular Then f = New Font(f, f.Style Or a.FontStyleDelta)
            lbl.Font = f
            lbl.Text = item.Text
            Dim sz = TextRenderer.MeasureText(item.Text, f)
            lbl.Bounds = New Rectangle(x, y, Math.Max(width, sz.Width + 2), sz.Height + 2)
            lbl.Visible = True
            Return lbl
        End Function

        Private Sub HideCaption(item As BaseLayoutItem)
            Dim lbl As Label = Nothing
            If _labels.TryGetValue(item, lbl) Then lbl.Visible = False
        End Sub
    End Class

End Namespace
