Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xFSAPConfig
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xFSAPConfig))
        Me.RibbonPagePrincipal = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroupGeneral = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItemGuardar = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditPoolSize = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditLanguage = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditSystemNum = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditAppServerHost = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditSystemId = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditClient = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditPassword = New DevExpress.XtraEditors.TextEdit()
        Me.TextEditUserName = New DevExpress.XtraEditors.TextEdit()
        Me.ServerSAPTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.MethodSAPTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEditPoolSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSystemNum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditAppServerHost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditSystemId.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerSAPTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MethodSAPTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemGuardar})
        Me.RibbonControl.LargeImages = Me.LargeImageCollection
        Me.RibbonControl.MaxItemId = 10
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPagePrincipal})
        Me.RibbonControl.Size = New System.Drawing.Size(458, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.LayoutControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(458, 292)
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
        'RibbonPagePrincipal
        '
        Me.RibbonPagePrincipal.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroupGeneral})
        Me.RibbonPagePrincipal.Name = "RibbonPagePrincipal"
        Me.RibbonPagePrincipal.Text = "Principal"
        '
        'RibbonPageGroupGeneral
        '
        Me.RibbonPageGroupGeneral.ItemLinks.Add(Me.BarButtonItemGuardar)
        Me.RibbonPageGroupGeneral.Name = "RibbonPageGroupGeneral"
        Me.RibbonPageGroupGeneral.Text = "General"
        '
        'BarButtonItemGuardar
        '
        Me.BarButtonItemGuardar.Caption = "Guardar"
        Me.BarButtonItemGuardar.Id = 9
        Me.BarButtonItemGuardar.ImageOptions.LargeImageIndex = 1
        Me.BarButtonItemGuardar.Name = "BarButtonItemGuardar"
        '
        'LargeImageCollection
        '
        Me.LargeImageCollection.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImageCollection.ImageStream = CType(resources.GetObject("LargeImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImageCollection.Images.SetKeyName(0, "Report Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(1, "Save 2.png")
        Me.LargeImageCollection.Images.SetKeyName(2, "Books 3 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(3, "exit_32_hot.png")
        Me.LargeImageCollection.Images.SetKeyName(4, "Data 0 Sitemap.png")
        Me.LargeImageCollection.Images.SetKeyName(5, "Search-Engines.png")
        Me.LargeImageCollection.Images.SetKeyName(6, "ExcelIcon64.png")
        Me.LargeImageCollection.Images.SetKeyName(7, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(8, "Printer Search.png")
        Me.LargeImageCollection.Images.SetKeyName(9, "Document 2 Add.png")
        Me.LargeImageCollection.Images.SetKeyName(10, "Document 2 Edit 2.png")
        Me.LargeImageCollection.Images.SetKeyName(11, "Security Security.png")
        Me.LargeImageCollection.Images.SetKeyName(12, "Security Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(13, "add_24.png")
        Me.LargeImageCollection.Images.SetKeyName(14, "Documents Forward.png")
        Me.LargeImageCollection.Images.SetKeyName(15, "Documents Down.png")
        Me.LargeImageCollection.Images.SetKeyName(16, "Documents Search.png")
        Me.LargeImageCollection.Images.SetKeyName(17, "XML Data 1.png")
        Me.LargeImageCollection.Images.SetKeyName(18, "Documents Delete.png")
        Me.LargeImageCollection.Images.SetKeyName(19, "Email Send.png")
        Me.LargeImageCollection.Images.SetKeyName(20, "scanner_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(21, "Barcode Progress.png")
        Me.LargeImageCollection.Images.SetKeyName(22, "Search.png")
        Me.LargeImageCollection.Images.SetKeyName(23, "Excel.png")
        Me.LargeImageCollection.Images.SetKeyName(24, "Printer.png")
        Me.LargeImageCollection.Images.SetKeyName(25, "ACP_PDF%202_file_document.png")
        Me.LargeImageCollection.Images.SetKeyName(26, "xml.png")
        Me.LargeImageCollection.Images.SetKeyName(27, "guardata-01.png")
        Me.LargeImageCollection.Images.SetKeyName(28, "Symbol Check.png")
        Me.LargeImageCollection.Images.SetKeyName(29, "1431575904_history.png")
        Me.LargeImageCollection.Images.SetKeyName(30, "Wiki_warning_amber.png")
        Me.LargeImageCollection.Images.SetKeyName(31, "check_add_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(32, "check_total_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(33, "check_check_32x32 .png")
        Me.LargeImageCollection.Images.SetKeyName(34, "check_delete_32x32.png")
        Me.LargeImageCollection.Images.SetKeyName(35, "isat.png")
        Me.LargeImageCollection.Images.SetKeyName(36, "Document 2 Check.png")
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.SimpleButton1)
        Me.LayoutControl1.Controls.Add(Me.TextEditPoolSize)
        Me.LayoutControl1.Controls.Add(Me.TextEditLanguage)
        Me.LayoutControl1.Controls.Add(Me.TextEditSystemNum)
        Me.LayoutControl1.Controls.Add(Me.TextEditAppServerHost)
        Me.LayoutControl1.Controls.Add(Me.TextEditSystemId)
        Me.LayoutControl1.Controls.Add(Me.TextEditClient)
        Me.LayoutControl1.Controls.Add(Me.TextEditPassword)
        Me.LayoutControl1.Controls.Add(Me.TextEditUserName)
        Me.LayoutControl1.Controls.Add(Me.ServerSAPTextEdit)
        Me.LayoutControl1.Controls.Add(Me.MethodSAPTextEdit)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Nullable(Of System.Drawing.Rectangle)(New System.Drawing.Rectangle(567, 185, 650, 400))
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(458, 292)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(247, 252)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(117, 22)
        Me.SimpleButton1.StyleController = Me.LayoutControl1
        Me.SimpleButton1.TabIndex = 12
        Me.SimpleButton1.Text = "Test Connection"
        '
        'TextEditPoolSize
        '
        Me.TextEditPoolSize.Location = New System.Drawing.Point(107, 204)
        Me.TextEditPoolSize.MenuManager = Me.RibbonControl
        Me.TextEditPoolSize.Name = "TextEditPoolSize"
        Me.TextEditPoolSize.Size = New System.Drawing.Size(257, 20)
        Me.TextEditPoolSize.StyleController = Me.LayoutControl1
        Me.TextEditPoolSize.TabIndex = 11
        '
        'TextEditLanguage
        '
        Me.TextEditLanguage.Location = New System.Drawing.Point(107, 180)
        Me.TextEditLanguage.MenuManager = Me.RibbonControl
        Me.TextEditLanguage.Name = "TextEditLanguage"
        Me.TextEditLanguage.Size = New System.Drawing.Size(257, 20)
        Me.TextEditLanguage.StyleController = Me.LayoutControl1
        Me.TextEditLanguage.TabIndex = 10
        '
        'TextEditSystemNum
        '
        Me.TextEditSystemNum.Location = New System.Drawing.Point(107, 156)
        Me.TextEditSystemNum.MenuManager = Me.RibbonControl
        Me.TextEditSystemNum.Name = "TextEditSystemNum"
        Me.TextEditSystemNum.Size = New System.Drawing.Size(257, 20)
        Me.TextEditSystemNum.StyleController = Me.LayoutControl1
        Me.TextEditSystemNum.TabIndex = 9
        '
        'TextEditAppServerHost
        '
        Me.TextEditAppServerHost.Location = New System.Drawing.Point(107, 132)
        Me.TextEditAppServerHost.MenuManager = Me.RibbonControl
        Me.TextEditAppServerHost.Name = "TextEditAppServerHost"
        Me.TextEditAppServerHost.Size = New System.Drawing.Size(257, 20)
        Me.TextEditAppServerHost.StyleController = Me.LayoutControl1
        Me.TextEditAppServerHost.TabIndex = 8
        '
        'TextEditSystemId
        '
        Me.TextEditSystemId.Location = New System.Drawing.Point(107, 108)
        Me.TextEditSystemId.MenuManager = Me.RibbonControl
        Me.TextEditSystemId.Name = "TextEditSystemId"
        Me.TextEditSystemId.Size = New System.Drawing.Size(257, 20)
        Me.TextEditSystemId.StyleController = Me.LayoutControl1
        Me.TextEditSystemId.TabIndex = 7
        '
        'TextEditClient
        '
        Me.TextEditClient.Location = New System.Drawing.Point(107, 84)
        Me.TextEditClient.MenuManager = Me.RibbonControl
        Me.TextEditClient.Name = "TextEditClient"
        Me.TextEditClient.Size = New System.Drawing.Size(257, 20)
        Me.TextEditClient.StyleController = Me.LayoutControl1
        Me.TextEditClient.TabIndex = 6
        '
        'TextEditPassword
        '
        Me.TextEditPassword.Location = New System.Drawing.Point(107, 60)
        Me.TextEditPassword.MenuManager = Me.RibbonControl
        Me.TextEditPassword.Name = "TextEditPassword"
        Me.TextEditPassword.Size = New System.Drawing.Size(257, 20)
        Me.TextEditPassword.StyleController = Me.LayoutControl1
        Me.TextEditPassword.TabIndex = 5
        '
        'TextEditUserName
        '
        Me.TextEditUserName.Location = New System.Drawing.Point(107, 36)
        Me.TextEditUserName.MenuManager = Me.RibbonControl
        Me.TextEditUserName.Name = "TextEditUserName"
        Me.TextEditUserName.Size = New System.Drawing.Size(257, 20)
        Me.TextEditUserName.StyleController = Me.LayoutControl1
        Me.TextEditUserName.TabIndex = 4
        '
        'ServerSAPTextEdit
        '
        Me.ServerSAPTextEdit.Location = New System.Drawing.Point(107, 12)
        Me.ServerSAPTextEdit.MenuManager = Me.RibbonControl
        Me.ServerSAPTextEdit.Name = "ServerSAPTextEdit"
        Me.ServerSAPTextEdit.Size = New System.Drawing.Size(257, 20)
        Me.ServerSAPTextEdit.StyleController = Me.LayoutControl1
        Me.ServerSAPTextEdit.TabIndex = 13
        '
        'MethodSAPTextEdit
        '
        Me.MethodSAPTextEdit.Location = New System.Drawing.Point(107, 228)
        Me.MethodSAPTextEdit.MenuManager = Me.RibbonControl
        Me.MethodSAPTextEdit.Name = "MethodSAPTextEdit"
        Me.MethodSAPTextEdit.Size = New System.Drawing.Size(257, 20)
        Me.MethodSAPTextEdit.StyleController = Me.LayoutControl1
        Me.MethodSAPTextEdit.TabIndex = 14
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.EmptySpaceItem1, Me.LayoutControlItem2, Me.LayoutControlItem3, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.LayoutControlItem6, Me.LayoutControlItem7, Me.LayoutControlItem8, Me.EmptySpaceItem2, Me.LayoutControlItem9, Me.LayoutControlItem11, Me.LayoutControlItem10})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(458, 292)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem1.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem1.Control = Me.TextEditUserName
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem1.Text = "User Name"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(92, 13)
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 240)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(235, 32)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem2.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem2.Control = Me.TextEditPassword
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem2.Text = "Password"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem3.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem3.Control = Me.TextEditClient
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem3.Text = "Client"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem4.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem4.Control = Me.TextEditSystemId
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem4.Text = "System Id"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem5.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem5.Control = Me.TextEditAppServerHost
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem5.Text = "App Server Host"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem6.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem6.Control = Me.TextEditSystemNum
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem6.Text = "System Num"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem7.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem7.Control = Me.TextEditLanguage
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem7.Text = "Language"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.AppearanceItemCaption.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.LayoutControlItem8.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem8.Control = Me.TextEditPoolSize
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 192)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem8.Text = "Pool Size"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(92, 13)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(356, 0)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(82, 272)
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.SimpleButton1
        Me.LayoutControlItem9.Location = New System.Drawing.Point(235, 240)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(121, 32)
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem9.TextVisible = False
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem11.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem11.Control = Me.MethodSAPTextEdit
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 216)
        Me.LayoutControlItem11.Name = "LayoutControlItem11"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem11.Text = "Metodo SAP"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(92, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.AppearanceItemCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LayoutControlItem10.AppearanceItemCaption.Options.UseFont = True
        Me.LayoutControlItem10.Control = Me.ServerSAPTextEdit
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "LayoutControlItem10"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(356, 24)
        Me.LayoutControlItem10.Text = "Server SAP"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(92, 13)
        '
        'xFSAPConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 453)
        Me.Name = "xFSAPConfig"
        Me.Text = "xFSAPConfig"
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEditPoolSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSystemNum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditAppServerHost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditSystemId.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditClient.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerSAPTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MethodSAPTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarButtonItemGuardar As BarButtonItem
    Friend WithEvents RibbonPagePrincipal As RibbonPage
    Friend WithEvents RibbonPageGroupGeneral As RibbonPageGroup
    Friend WithEvents LargeImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TextEditPoolSize As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditLanguage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditSystemNum As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditAppServerHost As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditSystemId As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditClient As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEditUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents ServerSAPTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents MethodSAPTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
End Class
