<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserPermissionForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserPermissionForm))
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEditUser = New DevExpress.XtraEditors.TextEdit()
        Me.GridControlAsignarCorreo = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAsignarCorreo = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnNombre = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIdJefe = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTelefono = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnPuesto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnAutorizacionUser = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditAutorizacion = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridControlProveedor = New DevExpress.XtraGrid.GridControl()
        Me.GridViewProveedor = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnRFC = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRazonSocial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTelefon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnAutorizacionClient = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEditClient = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnIdCliente = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEmailProveedor = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TextEditEmail = New DevExpress.XtraEditors.TextEdit()
        Me.CheckEditUnasSignedMail = New DevExpress.XtraEditors.CheckEdit()
        Me.Root = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItemGuardar = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSearch = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAsignarCorreo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAsignarCorreo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditAutorizacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewProveedor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEditUnasSignedMail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemGuardar, Me.BarButtonItemSearch})
        Me.RibbonControl.MaxItemId = 12
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(1013, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(1013, 312)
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
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.TextEditUser)
        Me.LayoutControl1.Controls.Add(Me.GridControlAsignarCorreo)
        Me.LayoutControl1.Controls.Add(Me.GridControlProveedor)
        Me.LayoutControl1.Controls.Add(Me.TextEditEmail)
        Me.LayoutControl1.Controls.Add(Me.CheckEditUnasSignedMail)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.Root = Me.Root
        Me.LayoutControl1.Size = New System.Drawing.Size(1013, 312)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'TextEditUser
        '
        Me.TextEditUser.Location = New System.Drawing.Point(72, 42)
        Me.TextEditUser.MenuManager = Me.RibbonControl
        Me.TextEditUser.Name = "TextEditUser"
        Me.TextEditUser.Properties.ReadOnly = True
        Me.TextEditUser.Size = New System.Drawing.Size(188, 20)
        Me.TextEditUser.StyleController = Me.LayoutControl1
        Me.TextEditUser.TabIndex = 8
        '
        'GridControlAsignarCorreo
        '
        Me.GridControlAsignarCorreo.Location = New System.Drawing.Point(24, 108)
        Me.GridControlAsignarCorreo.MainView = Me.GridViewAsignarCorreo
        Me.GridControlAsignarCorreo.MenuManager = Me.RibbonControl
        Me.GridControlAsignarCorreo.Name = "GridControlAsignarCorreo"
        Me.GridControlAsignarCorreo.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEditAutorizacion})
        Me.GridControlAsignarCorreo.Size = New System.Drawing.Size(473, 180)
        Me.GridControlAsignarCorreo.TabIndex = 7
        Me.GridControlAsignarCorreo.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAsignarCorreo})
        '
        'GridViewAsignarCorreo
        '
        Me.GridViewAsignarCorreo.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnId, Me.GridColumnNombre, Me.GridColumnEmail, Me.GridColumnIdJefe, Me.GridColumnTelefono, Me.GridColumnPuesto, Me.GridColumnAutorizacionUser})
        Me.GridViewAsignarCorreo.GridControl = Me.GridControlAsignarCorreo
        Me.GridViewAsignarCorreo.Name = "GridViewAsignarCorreo"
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
        'GridColumnIdJefe
        '
        Me.GridColumnIdJefe.Caption = "Idjefe"
        Me.GridColumnIdJefe.FieldName = "IDJEFE"
        Me.GridColumnIdJefe.Name = "GridColumnIdJefe"
        Me.GridColumnIdJefe.OptionsColumn.ReadOnly = True
        '
        'GridColumnTelefono
        '
        Me.GridColumnTelefono.Caption = "Telefono"
        Me.GridColumnTelefono.FieldName = "TELEFONO"
        Me.GridColumnTelefono.Name = "GridColumnTelefono"
        Me.GridColumnTelefono.OptionsColumn.ReadOnly = True
        Me.GridColumnTelefono.Visible = True
        Me.GridColumnTelefono.VisibleIndex = 2
        '
        'GridColumnPuesto
        '
        Me.GridColumnPuesto.Caption = "Puesto"
        Me.GridColumnPuesto.FieldName = "jefe"
        Me.GridColumnPuesto.Name = "GridColumnPuesto"
        Me.GridColumnPuesto.OptionsColumn.ReadOnly = True
        Me.GridColumnPuesto.Visible = True
        Me.GridColumnPuesto.VisibleIndex = 3
        '
        'GridColumnAutorizacionUser
        '
        Me.GridColumnAutorizacionUser.Caption = "Autorización"
        Me.GridColumnAutorizacionUser.ColumnEdit = Me.RepositoryItemCheckEditAutorizacion
        Me.GridColumnAutorizacionUser.FieldName = "AutorizacionUser"
        Me.GridColumnAutorizacionUser.Name = "GridColumnAutorizacionUser"
        Me.GridColumnAutorizacionUser.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        '
        'RepositoryItemCheckEditAutorizacion
        '
        Me.RepositoryItemCheckEditAutorizacion.AutoHeight = False
        Me.RepositoryItemCheckEditAutorizacion.Name = "RepositoryItemCheckEditAutorizacion"
        Me.RepositoryItemCheckEditAutorizacion.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'GridControlProveedor
        '
        Me.GridControlProveedor.Location = New System.Drawing.Point(525, 108)
        Me.GridControlProveedor.MainView = Me.GridViewProveedor
        Me.GridControlProveedor.MenuManager = Me.RibbonControl
        Me.GridControlProveedor.Name = "GridControlProveedor"
        Me.GridControlProveedor.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEditClient})
        Me.GridControlProveedor.Size = New System.Drawing.Size(464, 180)
        Me.GridControlProveedor.TabIndex = 6
        Me.GridControlProveedor.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewProveedor})
        '
        'GridViewProveedor
        '
        Me.GridViewProveedor.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnRFC, Me.GridColumnRazonSocial, Me.GridColumnTelefon, Me.GridColumnAutorizacionClient, Me.GridColumnIdCliente, Me.GridColumnEmailProveedor})
        Me.GridViewProveedor.GridControl = Me.GridControlProveedor
        Me.GridViewProveedor.Name = "GridViewProveedor"
        '
        'GridColumnRFC
        '
        Me.GridColumnRFC.Caption = "RFC"
        Me.GridColumnRFC.FieldName = "RFC"
        Me.GridColumnRFC.Name = "GridColumnRFC"
        Me.GridColumnRFC.OptionsColumn.ReadOnly = True
        '
        'GridColumnRazonSocial
        '
        Me.GridColumnRazonSocial.Caption = "Razon Social"
        Me.GridColumnRazonSocial.FieldName = "RazonSocial"
        Me.GridColumnRazonSocial.Name = "GridColumnRazonSocial"
        Me.GridColumnRazonSocial.OptionsColumn.ReadOnly = True
        '
        'GridColumnTelefon
        '
        Me.GridColumnTelefon.Caption = "Telefono"
        Me.GridColumnTelefon.FieldName = "Telefono"
        Me.GridColumnTelefon.Name = "GridColumnTelefon"
        Me.GridColumnTelefon.OptionsColumn.ReadOnly = True
        '
        'GridColumnAutorizacionClient
        '
        Me.GridColumnAutorizacionClient.Caption = "Autorización"
        Me.GridColumnAutorizacionClient.ColumnEdit = Me.RepositoryItemCheckEditClient
        Me.GridColumnAutorizacionClient.FieldName = "AutorizacionClient"
        Me.GridColumnAutorizacionClient.Name = "GridColumnAutorizacionClient"
        Me.GridColumnAutorizacionClient.UnboundType = DevExpress.Data.UnboundColumnType.[Boolean]
        '
        'RepositoryItemCheckEditClient
        '
        Me.RepositoryItemCheckEditClient.AutoHeight = False
        Me.RepositoryItemCheckEditClient.Name = "RepositoryItemCheckEditClient"
        '
        'GridColumnIdCliente
        '
        Me.GridColumnIdCliente.Caption = "Id"
        Me.GridColumnIdCliente.FieldName = "IdCliente"
        Me.GridColumnIdCliente.Name = "GridColumnIdCliente"
        Me.GridColumnIdCliente.OptionsColumn.ReadOnly = True
        '
        'GridColumnEmailProveedor
        '
        Me.GridColumnEmailProveedor.Caption = "Email"
        Me.GridColumnEmailProveedor.FieldName = "Email"
        Me.GridColumnEmailProveedor.Name = "GridColumnEmailProveedor"
        Me.GridColumnEmailProveedor.Visible = True
        Me.GridColumnEmailProveedor.VisibleIndex = 0
        '
        'TextEditEmail
        '
        Me.TextEditEmail.Location = New System.Drawing.Point(359, 42)
        Me.TextEditEmail.MenuManager = Me.RibbonControl
        Me.TextEditEmail.Name = "TextEditEmail"
        Me.TextEditEmail.Properties.ReadOnly = True
        Me.TextEditEmail.Size = New System.Drawing.Size(387, 20)
        Me.TextEditEmail.StyleController = Me.LayoutControl1
        Me.TextEditEmail.TabIndex = 5
        '
        'CheckEditUnasSignedMail
        '
        Me.CheckEditUnasSignedMail.Location = New System.Drawing.Point(750, 42)
        Me.CheckEditUnasSignedMail.MenuManager = Me.RibbonControl
        Me.CheckEditUnasSignedMail.Name = "CheckEditUnasSignedMail"
        Me.CheckEditUnasSignedMail.Properties.Caption = "Ver facturas Sin destinario."
        Me.CheckEditUnasSignedMail.Size = New System.Drawing.Size(239, 19)
        Me.CheckEditUnasSignedMail.StyleController = Me.LayoutControl1
        Me.CheckEditUnasSignedMail.TabIndex = 4
        '
        'Root
        '
        Me.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.Root.GroupBordersVisible = False
        Me.Root.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup1, Me.LayoutControlGroup2, Me.LayoutControlGroup3})
        Me.Root.Name = "Root"
        Me.Root.Size = New System.Drawing.Size(1013, 312)
        Me.Root.TextVisible = False
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5, Me.LayoutControlItem2, Me.LayoutControlItem1})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "LayoutControlGroup1"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(993, 66)
        Me.LayoutControlGroup1.Text = "Datos Generales"
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.TextEditUser
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(240, 24)
        Me.LayoutControlItem5.Text = "Usuario :"
        Me.LayoutControlItem5.TextAlignMode = DevExpress.XtraLayout.TextAlignModeItem.CustomSize
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(43, 13)
        Me.LayoutControlItem5.TextToControlDistance = 5
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.TextEditEmail
        Me.LayoutControlItem2.Location = New System.Drawing.Point(240, 0)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(486, 24)
        Me.LayoutControlItem2.Text = "Correo electronico:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.CheckEditUnasSignedMail
        Me.LayoutControlItem1.Location = New System.Drawing.Point(726, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(243, 24)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup2.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 66)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(501, 226)
        Me.LayoutControlGroup2.Text = "Asignar Usuario"
        Me.LayoutControlGroup2.TextLocation = DevExpress.Utils.Locations.Default
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.GridControlAsignarCorreo
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(477, 184)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.AppearanceItemCaption.Font = New System.Drawing.Font("Snap ITC", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayoutControlGroup3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(501, 66)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(492, 226)
        Me.LayoutControlGroup3.Text = "Asignar Cliente"
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.GridControlProveedor
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(468, 184)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Principal"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemGuardar)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemSearch)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'BarButtonItemGuardar
        '
        Me.BarButtonItemGuardar.Caption = "Guardar"
        Me.BarButtonItemGuardar.Id = 10
        Me.BarButtonItemGuardar.ImageOptions.Image = Global.LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.My.Resources.Resources.export_16x16
        Me.BarButtonItemGuardar.ImageOptions.LargeImage = Global.LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.My.Resources.Resources.export_32x32
        Me.BarButtonItemGuardar.Name = "BarButtonItemGuardar"
        '
        'BarButtonItemSearch
        '
        Me.BarButtonItemSearch.Caption = "Buscar"
        Me.BarButtonItemSearch.Id = 11
        Me.BarButtonItemSearch.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSearch.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSearch.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItemSearch.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItemSearch.Name = "BarButtonItemSearch"
        '
        'UserPermissionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1013, 473)
        Me.IconOptions.Icon = CType(resources.GetObject("xVAC110010.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "xVAC110010"
        Me.Text = "Permiso"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAsignarCorreo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAsignarCorreo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditAutorizacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewProveedor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEditClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEditUnasSignedMail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Root, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents CheckEditUnasSignedMail As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Root As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridControlAsignarCorreo As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAsignarCorreo As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControlProveedor As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewProveedor As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents TextEditEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridColumnId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnNombre As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnIdJefe As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTelefono As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnPuesto As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRFC As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnRazonSocial As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTelefon As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnAutorizacionUser As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditAutorizacion As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents GridColumnAutorizacionClient As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEditClient As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarButtonItemGuardar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents TextEditUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GridColumnIdCliente As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents BarButtonItemSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnEmailProveedor As DevExpress.XtraGrid.Columns.GridColumn
End Class
