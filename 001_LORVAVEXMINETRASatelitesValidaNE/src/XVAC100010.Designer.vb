<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XVAC100010
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XVAC100010))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.GridControlGeneral = New DevExpress.XtraGrid.GridControl()
        Me.GridViewGeneral = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNombre = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTelefono = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnPuesto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItemAsignarPermiso = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearch = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.GridControlGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemAsignarPermiso, Me.BarButtonItemSearch})
        Me.RibbonControl.MaxItemId = 12
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(517, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(517, 301)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "1412975925_Revert.png")
        '
        'RepositoryItemProgressBar1
        '
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.GridControlGeneral)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(517, 301)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'GridControlGeneral
        '
        Me.GridControlGeneral.Location = New System.Drawing.Point(12, 12)
        Me.GridControlGeneral.MainView = Me.GridViewGeneral
        Me.GridControlGeneral.MenuManager = Me.RibbonControl
        Me.GridControlGeneral.Name = "GridControlGeneral"
        Me.GridControlGeneral.Size = New System.Drawing.Size(493, 277)
        Me.GridControlGeneral.TabIndex = 4
        Me.GridControlGeneral.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewGeneral})
        '
        'GridViewGeneral
        '
        Me.GridViewGeneral.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnId, Me.GridColumnNombre, Me.GridColumnEmail, Me.GridColumnTelefono, Me.GridColumnPuesto})
        Me.GridViewGeneral.GridControl = Me.GridControlGeneral
        Me.GridViewGeneral.Name = "GridViewGeneral"
        '
        'GridColumnId
        '
        Me.GridColumnId.Caption = "Id"
        Me.GridColumnId.FieldName = "id"
        Me.GridColumnId.Name = "GridColumnId"
        Me.GridColumnId.OptionsColumn.ReadOnly = True
        '
        'GridColumnNombre
        '
        Me.GridColumnNombre.Caption = "Nombre"
        Me.GridColumnNombre.FieldName = "NOMBREPW"
        Me.GridColumnNombre.Name = "GridColumnNombre"
        Me.GridColumnNombre.OptionsColumn.ReadOnly = True
        Me.GridColumnNombre.Visible = True
        Me.GridColumnNombre.VisibleIndex = 0
        '
        'GridColumnEmail
        '
        Me.GridColumnEmail.Caption = "Email"
        Me.GridColumnEmail.FieldName = "EMAIL"
        Me.GridColumnEmail.Name = "GridColumnEmail"
        Me.GridColumnEmail.OptionsColumn.ReadOnly = True
        Me.GridColumnEmail.Visible = True
        Me.GridColumnEmail.VisibleIndex = 1
        '
        'GridColumnTelefono
        '
        Me.GridColumnTelefono.Caption = "Telefono"
        Me.GridColumnTelefono.FieldName = "TELEFONO"
        Me.GridColumnTelefono.Name = "GridColumnTelefono"
        Me.GridColumnTelefono.OptionsColumn.ReadOnly = True
        Me.GridColumnTelefono.Visible = True
        Me.GridColumnTelefono.VisibleIndex = 3
        '
        'GridColumnPuesto
        '
        Me.GridColumnPuesto.Caption = "Puesto"
        Me.GridColumnPuesto.FieldName = "jefe"
        Me.GridColumnPuesto.Name = "GridColumnPuesto"
        Me.GridColumnPuesto.OptionsColumn.ReadOnly = True
        Me.GridColumnPuesto.Visible = True
        Me.GridColumnPuesto.VisibleIndex = 2
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(517, 301)
        Me.Root.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.GridControlGeneral
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(497, 281)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Principal"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemAsignarPermiso)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemSearch)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'BarButtonItemAsignarPermiso
        '
        Me.BarButtonItemAsignarPermiso.Caption = "Asignar permiso"
        Me.BarButtonItemAsignarPermiso.Id = 10
        Me.BarButtonItemAsignarPermiso.ImageOptions.Image = My.Resources.Resources.bouser_16x16
        Me.BarButtonItemAsignarPermiso.ImageOptions.LargeImage = My.Resources.Resources.bouser_32x32
        Me.BarButtonItemAsignarPermiso.Name = "BarButtonItemAsignarPermiso"
        '
        'BarButtonItemSearch
        '
        Me.BarButtonItemSearch.Caption = "Buscar"
        Me.BarButtonItemSearch.Id = 11
        Me.BarButtonItemSearch.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSearch.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSearch.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSearch.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemSearch.Name = "BarButtonItemSearch"
        '
        'XVAC100010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 462)
        Me.IconOptions.Icon = CType(resources.GetObject("XVAC100010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "XVAC100010"
        Me.Text = "Usuarios"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.GridControlGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents GridControlGeneral As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewGeneral As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents GridColumnId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNombre As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTelefono As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnPuesto As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemAsignarPermiso As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemSearch As DevExpress.XtraBars.BarButtonItem
End Class
