' Stand-in for DevExpress WinForms (XtraBars, Ribbon), written from the program's callers; built on System.Windows.Forms (TabControl + ToolStrip).
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
        Near
        Far
    End Enum

    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum

    <Flags>
    Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
    End Enum

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As BarItem
    End Class

    Public Class BarItemImageOptions
        Public Property Image As Image
        Public Property LargeImage As Image
        Public Property ImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public Property AllowGlyphSkinning As DefaultBoolean = DefaultBoolean.Default
    End Class

    ''' <summary>Base of every bar item. Clicking its toolbar/menu entry (or PerformClick) raises ItemClick while Enabled.</summary>
    Public Class BarItem
        Inherits Component
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _hint As String = ""

        Public Event ItemClick As ItemClickEventHandler

        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property Description As String = ""
        Public Property SuperTip As SuperToolTip
        Public Property CategoryGuid As Guid
        ''' <summary>
        ''' RibbonStyle, PaintStyle and Alignment are only stored, and the ToolStrip entries ignore
        ''' them. DevExpress uses them to choose large or small layout, caption or glyph display,
        ''' and right-hand placement.
        ''' </summary>
        Public Property RibbonStyle As RibbonItemStyles
        Public Property PaintStyle As BarItemPaintStyle
        Public Property Alignment As BarItemLinkAlignment
        Public ReadOnly Property ImageOptions As New BarItemImageOptions
        Public ReadOnly Property ItemAppearance As New StateAppearances

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Notifier.Raise(Me)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Notifier.Raise(Me)
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                Notifier.Raise(Me)
            End Set
        End Property

        Public Property Hint As String
            Get
                Return _hint
            End Get
            Set(value As String)
                _hint = If(value, "")
                Notifier.Raise(Me)
            End Set
        End Property

        ''' <summary>Legacy alias of ImageOptions.Image.</summary>
        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
                Notifier.Raise(Me)
            End Set
        End Property

        ''' <summary>Raises ItemClick (sender and e.Item = this item) unless the item is disabled.</summary>
        Public Sub PerformClick()
            If Enabled Then RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Public Sub New()
        End Sub

        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            manager?.Items.Add(Me)
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem
    End Class

    ''' <summary>
    ''' Holds no editor. AddLink renders it as a plain button or menu item showing its caption,
    ''' unlike DevExpress, where a bar edit item hosts an input editor.
    ''' </summary>
    Public Class BarEditItem
        Inherits BarItem
        Public Property EditWidth As Integer
    End Class

    ''' <summary>Drop-down of links (LinksPersistInfo); shown as a drop-down button or sub-menu.</summary>
    Public Class BarSubItem
        Inherits BarItem
        Public ReadOnly Property LinksPersistInfo As New DXCollection(Of LinkPersistInfo)

        Public Sub AddItem(item As BarItem)
            LinksPersistInfo.Add(New LinkPersistInfo(item))
        End Sub
    End Class

    Public Class LinkPersistInfo
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub

        Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, caption As String)
            Me.New(item)
            Me.UserDefine = userDefine
            Me.Caption = caption
        End Sub

        Public ReadOnly Property Item As BarItem
        Public Property UserDefine As BarLinkUserDefines
        Public Property Caption As String
    End Class

    Public Class BarManagerCategory
        Public Sub New(name As String, guid As Guid)
            Me.Name = name
            Me.Guid = guid
        End Sub

        Public Property Name As String
        Public Property Guid As Guid
    End Class

    Public Class BarManager
        Inherits Component
        ''' <summary>
        ''' Only a list of items: no bars are created or docked on a form, unlike DevExpress's
        ''' BarManager.
        ''' </summary>
        Public ReadOnly Property Items As New DXCollection(Of BarItem)
    End Class

    ''' <summary>
    ''' Has no ShowPopup. Its links appear only when the menu is a ribbon's
    ''' ApplicationButtonDropDownControl, unlike DevExpress, where the menu is shown at a point on
    ''' demand.
    ''' </summary>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container?.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Ribbon As RibbonControl
        Public ReadOnly Property ItemLinks As New DXCollection(Of BarItem)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

#Region "ToolStrip rendering shared by the ribbon and the status bar"
    ''' <summary>Rebuilds a control's ToolStrip items when one of the objects it used changes (deferred once a handle exists).</summary>
    Friend Class UiSync
        Friend ReadOnly Used As New HashSet(Of Object)
        Friend Init As Integer
        Private _pending As Boolean
        Private ReadOnly _owner As Control
        Private ReadOnly _build As Action

        Friend Sub New(owner As Control, build As Action)
            _owner = owner
            _build = build
            AddHandler Notifier.Changed, AddressOf OnNotify
            AddHandler owner.Disposed, Sub() RemoveHandler Notifier.Changed, AddressOf OnNotify
        End Sub

        Private Sub OnNotify(sender As Object, e As EventArgs)
            If Used.Contains(sender) Then Request()
        End Sub

        Friend Sub Request()
            If Init > 0 OrElse _owner.IsDisposed Then Return
            If Not _owner.IsHandleCreated Then
                Run()
            ElseIf Not _pending Then
                _pending = True
                _owner.BeginInvoke(New MethodInvoker(AddressOf Run))
            End If
        End Sub

        Private Sub Run()
            _pending = False
            If _owner.IsDisposed Then Return
            Used.Clear()
            _build()
        End Sub
    End Class

    Friend Module BarUI
        Friend Function Shown(item As BarItem) As Boolean
            Return item.Visibility = BarItemVisibility.Always OrElse item.Visibility = BarItemVisibility.OnlyInRuntime
        End Function

        ''' <summary>Adds the ToolStrip entry for one link: button / menu item (click = PerformClick), drop-down for sub items, label for static items.</summary>
        Friend Sub AddLink(target As ToolStripItemCollection, item As BarItem, caption As String, inMenu As Boolean, ribbon As RibbonControl, used As HashSet(Of Object))
            If item Is Nothing Then Return
            used.Add(item)
            If Not Shown(item) Then Return
            Dim t As ToolStripItem
            Dim sb = TryCast(item, BarSubItem)
            If sb IsNot Nothing Then
                used.Add(sb.LinksPersistInfo)
                Dim dd As ToolStripDropDownItem = If(inMenu, New ToolStripMenuItem(), DirectCast(New ToolStripDropDownButton(), ToolStripDropDownItem))
                For Each l In sb.LinksPersistInfo
                    AddLink(dd.DropDownItems, l.Item, If((l.UserDefine And BarLinkUserDefines.Caption) <> 0, l.Caption, Nothing), True, ribbon, used)
                Next
                t = dd
            ElseIf TypeOf item Is BarStaticItem Then
                t = New ToolStripStatusLabel()
            Else
                t = If(inMenu, New ToolStripMenuItem(), DirectCast(New ToolStripButton(), ToolStripItem))
                AddHandler t.Click, Sub() item.PerformClick()
            End If
            t.Text = If(caption, item.Caption)
            t.Name = item.Name
            t.Tag = item
            t.Enabled = item.Enabled
            t.ToolTipText = If(item.SuperTip?.ToText(), item.Hint)
            t.Image = ItemImage(item, ribbon)
            target.Add(t)
        End Sub

        Private Function ItemImage(item As BarItem, ribbon As RibbonControl) As Image
            Dim o = item.ImageOptions
            If o.Image IsNot Nothing Then Return o.Image
            If o.LargeImage IsNot Nothing Then Return o.LargeImage
            If ribbon Is Nothing Then Return Nothing
            Return If(Pick(ribbon.LargeImages, o.LargeImageIndex), Pick(ribbon.Images, o.ImageIndex))
        End Function

        Private Function Pick(images As Object, index As Integer) As Image
            Dim c = TryCast(images, ImageCollection)
            Return If(c IsNot Nothing AndAlso index >= 0 AndAlso index < c.Images.Count, c.Images(index), Nothing)
        End Function
    End Module
#End Region

End Namespace

Namespace DevExpress.XtraBars.Ribbon

    <Flags>
    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
        SmallWithoutText = 4
        All = 7
    End Enum

    Public Class RibbonPage
        Inherits Component
        Private _text As String = ""
        Private _visible As Boolean = True

        Public Property Name As String = ""
        Public ReadOnly Property Groups As New DXCollection(Of RibbonPageGroup)

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Notifier.Raise(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Notifier.Raise(Me)
            End Set
        End Property
    End Class

    Public Class RibbonPageGroup
        Inherits Component
        Private _text As String = ""
        Private _visible As Boolean = True

        Public Property Name As String = ""
        Public ReadOnly Property ItemLinks As New DXCollection(Of BarItem)

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Notifier.Raise(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Notifier.Raise(Me)
            End Set
        End Property
    End Class

    Public Class RibbonQuickAccessToolbar
        Public Property ShowCustomizeItem As Boolean = True
    End Class

    ''' <summary>
    ''' Ribbon shown as a TabControl (one tab per visible RibbonPage) holding a ToolStrip whose entries are the visible groups'
    ''' item links (group caption label, separator between groups). ApplicationButtonDropDownControl (a PopupMenu) shows as a drop-down above the tabs.
    ''' </summary>
    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly _tabs As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly _appBar As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .Visible = False}
        Private ReadOnly _sync As UiSync
        Private _appMenu As Object

        Public Sub New()
            Dock = DockStyle.Top
            Height = 120
            Controls.Add(_tabs)
            Controls.Add(_appBar)
            _sync = New UiSync(Me, AddressOf Rebuild)
            _sync.Used.Add(Pages)
        End Sub

        Public ReadOnly Property Manager As New BarManager
        Public ReadOnly Property Pages As New DXCollection(Of RibbonPage)
        Public ReadOnly Property Categories As New DXCollection(Of BarManagerCategory)
        ''' <summary>
        ''' ExpandCollapseItem, SearchEditItem, Toolbar and Categories are only held, and Rebuild
        ''' shows none of them, unlike DevExpress, which draws the ribbon's collapse button and
        ''' quick access toolbar.
        ''' </summary>
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public ReadOnly Property SearchEditItem As New BarEditItem
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property ApplicationButtonImageOptions As New BarItemImageOptions
        Public Property Images As Object
        Public Property LargeImages As Object
        Public Property MaxItemId As Integer
        Public Property StatusBar As RibbonStatusBar

        Public ReadOnly Property Items As DXCollection(Of BarItem)
            Get
                Return Manager.Items
            End Get
        End Property

        ''' <summary>
        ''' Only a PopupMenu is shown, as the "Menú" drop-down, and any other value hides that bar.
        ''' DevExpress also accepts an application menu or a backstage view here.
        ''' </summary>
        Public Property ApplicationButtonDropDownControl As Object
            Get
                Return _appMenu
            End Get
            Set(value As Object)
                _appMenu = value
                _sync.Request()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _sync.Init += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _sync.Init -= 1
            _sync.Request()
        End Sub

        ''' <summary>
        ''' Tabs and strips are rebuilt from scratch, so a change to any page, group or item
        ''' replaces every entry. Unlike DevExpress, which draws each group as a captioned panel, a
        ''' group becomes a gray label after a separator.
        ''' </summary>
        Private Sub Rebuild()
            Dim used = _sync.Used
            used.Add(Pages)
            Dim sel = _tabs.SelectedIndex
            For Each tp In _tabs.TabPages.Cast(Of TabPage)().ToList()
                tp.Dispose()
            Next
            _tabs.TabPages.Clear()
            For Each p In Pages
                used.Add(p)
                used.Add(p.Groups)
                If Not p.Visible Then Continue For
                Dim strip As New ToolStrip With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden, .ImageScalingSize = New Size(32, 32)}
                For Each g In p.Groups
                    used.Add(g)
                    used.Add(g.ItemLinks)
                    If Not g.Visible Then Continue For
                    If strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator())
                    If g.Text <> "" Then strip.Items.Add(New ToolStripLabel(g.Text) With {.ForeColor = SystemColors.GrayText})
                    For Each it In g.ItemLinks
                        AddLink(strip.Items, it, Nothing, False, Me, used)
                    Next
                Next
                Dim tp As New TabPage(p.Text) With {.Name = p.Name}
                tp.Controls.Add(strip)
                _tabs.TabPages.Add(tp)
            Next
            If sel >= 0 AndAlso sel < _tabs.TabCount Then _tabs.SelectedIndex = sel
            _appBar.Items.Clear()
            Dim pm = TryCast(_appMenu, PopupMenu)
            _appBar.Visible = pm IsNot Nothing
            If pm IsNot Nothing Then
                used.Add(pm.ItemLinks)
                Dim dd As New ToolStripDropDownButton("Menú") With {.Image = ApplicationButtonImageOptions.Image}
                For Each it In pm.ItemLinks
                    AddLink(dd.DropDownItems, it, Nothing, True, Me, used)
                Next
                _appBar.Items.Add(dd)
            End If
        End Sub
    End Class

    ''' <summary>Status bar (a StatusStrip) showing its ItemLinks: static items as labels with their Caption, buttons clickable.</summary>
    Public Class RibbonStatusBar
        Inherits StatusStrip
        Private ReadOnly _sync As UiSync

        Public Sub New()
            _sync = New UiSync(Me, AddressOf Rebuild)
            _sync.Used.Add(ItemLinks)
        End Sub

        Public ReadOnly Property ItemLinks As New DXCollection(Of BarItem)
        Public Property Ribbon As RibbonControl

        Private Sub Rebuild()
            _sync.Used.Add(ItemLinks)
            Items.Clear()
            For Each it In ItemLinks
                AddLink(Items, it, Nothing, False, Ribbon, _sync.Used)
            Next
        End Sub
    End Class

    Public Class FormIconOptions
        Private ReadOnly _form As Form

        Friend Sub New(form As Form)
            _form = form
        End Sub

        Public Property Icon As Icon
            Get
                Return _form.Icon
            End Get
            Set(value As Icon)
                If value IsNot Nothing Then _form.Icon = value
            End Set
        End Property
    End Class

    ''' <summary>A Form with a Ribbon and a StatusBar (add both to Controls, as the designer does).</summary>
    Public Class RibbonForm
        Inherits Form

        Public Sub New()
            IconOptions = New FormIconOptions(Me)
        End Sub

        ''' <summary>
        ''' Setting Ribbon or StatusBar neither adds nor docks them, and unlike DevExpress the
        ''' ribbon is not merged into the title bar.
        ''' </summary>
        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar
        Public ReadOnly Property IconOptions As FormIconOptions
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking

    ''' <summary>Placeholder: the program only imports this namespace.</summary>
    Public Class DockManager
        Inherits Component
    End Class

End Namespace

Namespace DevExpress.XtraTabbedMdi

    ''' <summary>Placeholder: the program only imports this namespace.</summary>
    Public Class XtraTabbedMdiManager
        Inherits Component
    End Class

End Namespace
