Imports LORVAVEX.MINETRA.WinForms

Partial Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivedInvoicesForm))
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PUUIDGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RelGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PIdGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PFechaGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TFechaGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ImporteGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PSerieGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PBookGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FolioNumberGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PCanceladosRepositoryItemCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumnEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnSerie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFolio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.EmisorClaveGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRfc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnRazonSocial = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnSubtotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDescuento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIVA = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIvaRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnIsrRetenido = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnTotalOriginalUSD = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnCancelado = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledSATGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.GridColumnId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUsuario = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnBookId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnFechaAlta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnUUID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMoneda = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnParidad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnDepartamento = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnPagadoImage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IsCancelledInGuardataGridColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumEstadoPagado = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumMetodoDePago = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnHasAttachment = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnReferencia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnEstatusERP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumnMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.LayoutViewColumn1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_PUUIDGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn2 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_RelGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn3 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_PIdGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn10 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn4 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_PFechaGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn5 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_ImporteGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn6 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_PSerieGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn7 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_PBookGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn8 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_FolioNumberGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewColumn9 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_IsCancelledGridColumn = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.AdvBandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn5 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn6 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn7 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn8 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn9 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn10 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn11 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn12 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn13 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn14 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn15 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn16 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn17 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn18 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PagadoImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.SmallImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PrincipalRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.OptionsRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ViewXMLBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.CancelBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportCFDBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.HistorialBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.btnValidarContraSAT = New DevExpress.XtraBars.BarButtonItem()
        Me.EnviaAcuseBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.CancelacionesPendientesBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemCapturarNumDocumento = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemInterfaseVNERP = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVNERPREPO = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemVNERPREPOV = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitlizadorRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.iDatosExtras = New DevExpress.XtraBars.BarButtonItem()
        Me.CbbBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.DigitalizacionBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AdjuntarPDFBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.GuardataRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.Sent2GuardataBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.EstatusRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.sbiPagado = New DevExpress.XtraBars.BarSubItem()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.PreviewPrintBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SearchBarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.OtrosRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ExportXmlBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ExportPdfBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.iProgramado = New DevExpress.XtraBars.BarButtonItem()
        Me.iPagado = New DevExpress.XtraBars.BarButtonItem()
        Me.iCancelEstatusPaid = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.MonthBarEditItem = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.MonthLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.YearBarEditItem = New DevExpress.XtraEditors.SpinEdit()
        Me.YearLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.SearchBarButtonItem = New DevExpress.XtraEditors.SimpleButton()
        Me.bbtnAutoFilter = New DevExpress.XtraBars.BarButtonItem()
        Me.CachedRpt_Fctrk_CFDsListado1 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.XtraProgressControl1 = New LORVAVEX.MINETRA.WinForms.XtraProgressControl()
        Me.CachedRpt_Fctrk_CFDsListado2 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CachedRpt_Fctrk_CFDsListado3 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.CachedRpt_Fctrk_CFDsListado4 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.CachedRpt_Fctrk_CFDsListado5 = New LORVAVEX.MINETRA.Satelites.Facturak.CachedRpt_Fctrk_CFDsListado()
        Me.ProgressPanel1 = New DevExpress.XtraWaitForm.ProgressPanel()
        Me.CachedsinfSaldosDiarios011 = New LORVAVEX.MINETRA.SinfCore.CachedsinfSaldosDiarios01()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(Global.LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.WaitForm1), True, True)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientPanel.SuspendLayout()
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_PUUIDGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_RelGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_PIdGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_PFechaGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_ImporteGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_PSerieGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_PBookGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_FolioNumberGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_IsCancelledGridColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AdvBandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PagadoImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.PreviewBarButtonItem, Me.ViewXMLBarButtonItem, Me.CancelBarButtonItem, Me.ImportCFDBarButtonItem, Me.PreviewPrintBarButtonItem, Me.ExportBarButtonItem, Me.DigitalizacionBarButtonItem, Me.CbbBarButtonItem, Me.SearchBarButtonItem1, Me.ExportXmlBarButtonItem, Me.ExportPdfBarButtonItem, Me.Sent2GuardataBarButtonItem, Me.iPagado, Me.HistorialBarButtonItem, Me.sbiPagado, Me.iProgramado, Me.iCancelEstatusPaid, Me.iDatosExtras, Me.btnValidarContraSAT, Me.AdjuntarPDFBarButtonItem, Me.EnviaAcuseBarButtonItem, Me.CancelacionesPendientesBarButtonItem, Me.BarButtonItemCapturarNumDocumento, Me.BarButtonItemInterfaseVNERP, Me.BarButtonItemVNERPREPO, Me.BarButtonItemVNERPREPOV})
        Me.RibbonControl.LargeImages = Me.LargeImageCollection
        Me.RibbonControl.MaxItemId = 39
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.PrincipalRibbonPage})
        Me.RibbonControl.SearchEditItem.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.RibbonControl.SearchEditItem.EditWidth = 150
        Me.RibbonControl.SearchEditItem.Id = -5000
        Me.RibbonControl.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl.Size = New System.Drawing.Size(1182, 130)
        Me.RibbonControl.Toolbar.ShowCustomizeItem = False
        '
        'ClientPanel
        '
        Me.ClientPanel.Controls.Add(Me.ProgressPanel1)
        Me.ClientPanel.Controls.Add(Me.GridControl2)
        Me.ClientPanel.Controls.Add(Me.GridControl1)
        Me.ClientPanel.Controls.Add(Me.PanelControl1)
        Me.ClientPanel.Controls.Add(Me.XtraProgressControl1)
        Me.ClientPanel.Location = New System.Drawing.Point(0, 130)
        Me.ClientPanel.Size = New System.Drawing.Size(1182, 416)
        '
        'GeneralSmallImageCollection
        '
        Me.GeneralSmallImageCollection.ImageStream = CType(resources.GetObject("GeneralSmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.GeneralSmallImageCollection.Images.SetKeyName(0, "exit_24_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(1, "user_32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(2, "win_32_hot.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(3, "Help.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(4, "check_add_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(5, "check_check_32x32 .png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(6, "check_total_32x32.png")
        Me.GeneralSmallImageCollection.Images.SetKeyName(7, "check_delete_32x32.png")
        '
        'GridView3
        '
        Me.GridView3.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.PUUIDGridColumn, Me.RelGridColumn, Me.PIdGridColumn, Me.PFechaGridColumn, Me.TFechaGridColumn, Me.ImporteGridColumn, Me.PSerieGridColumn, Me.PBookGridColumn, Me.FolioNumberGridColumn, Me.IsCancelledGridColumn})
        Me.GridView3.CustomizationFormBounds = New System.Drawing.Rectangle(795, 278, 260, 232)
        Me.GridView3.GridControl = Me.GridControl1
        Me.GridView3.Name = "GridView3"
        '
        'PUUIDGridColumn
        '
        Me.PUUIDGridColumn.Caption = "UUID"
        Me.PUUIDGridColumn.FieldName = "PUUID"
        Me.PUUIDGridColumn.Name = "PUUIDGridColumn"
        Me.PUUIDGridColumn.OptionsColumn.AllowEdit = False
        Me.PUUIDGridColumn.Visible = True
        Me.PUUIDGridColumn.VisibleIndex = 0
        '
        'RelGridColumn
        '
        Me.RelGridColumn.Caption = "UUIDRel"
        Me.RelGridColumn.FieldName = "UUID"
        Me.RelGridColumn.Name = "RelGridColumn"
        Me.RelGridColumn.OptionsColumn.AllowEdit = False
        '
        'PIdGridColumn
        '
        Me.PIdGridColumn.Caption = "Id"
        Me.PIdGridColumn.FieldName = "PId"
        Me.PIdGridColumn.Name = "PIdGridColumn"
        Me.PIdGridColumn.OptionsColumn.AllowEdit = False
        '
        'PFechaGridColumn
        '
        Me.PFechaGridColumn.Caption = "Fecha Pago"
        Me.PFechaGridColumn.FieldName = "PFecha"
        Me.PFechaGridColumn.Name = "PFechaGridColumn"
        Me.PFechaGridColumn.OptionsColumn.AllowEdit = False
        Me.PFechaGridColumn.Visible = True
        Me.PFechaGridColumn.VisibleIndex = 1
        '
        'TFechaGridColumn
        '
        Me.TFechaGridColumn.Caption = "Fecha Timbrado"
        Me.TFechaGridColumn.FieldName = "TFecha"
        Me.TFechaGridColumn.Name = "TFechaGridColumn"
        Me.TFechaGridColumn.Visible = True
        Me.TFechaGridColumn.VisibleIndex = 2
        '
        'ImporteGridColumn
        '
        Me.ImporteGridColumn.Caption = "Importe"
        Me.ImporteGridColumn.FieldName = "PImporte"
        Me.ImporteGridColumn.Name = "ImporteGridColumn"
        Me.ImporteGridColumn.OptionsColumn.AllowEdit = False
        Me.ImporteGridColumn.Visible = True
        Me.ImporteGridColumn.VisibleIndex = 3
        '
        'PSerieGridColumn
        '
        Me.PSerieGridColumn.Caption = "Serie"
        Me.PSerieGridColumn.FieldName = "FolioSeries"
        Me.PSerieGridColumn.Name = "PSerieGridColumn"
        Me.PSerieGridColumn.OptionsColumn.AllowEdit = False
        Me.PSerieGridColumn.Visible = True
        Me.PSerieGridColumn.VisibleIndex = 4
        '
        'PBookGridColumn
        '
        Me.PBookGridColumn.Caption = "BookID"
        Me.PBookGridColumn.FieldName = "PBookId"
        Me.PBookGridColumn.Name = "PBookGridColumn"
        Me.PBookGridColumn.OptionsColumn.AllowEdit = False
        '
        'FolioNumberGridColumn
        '
        Me.FolioNumberGridColumn.Caption = "Folio"
        Me.FolioNumberGridColumn.FieldName = "FolioNumber"
        Me.FolioNumberGridColumn.Name = "FolioNumberGridColumn"
        Me.FolioNumberGridColumn.OptionsColumn.AllowEdit = False
        Me.FolioNumberGridColumn.Visible = True
        Me.FolioNumberGridColumn.VisibleIndex = 5
        '
        'IsCancelledGridColumn
        '
        Me.IsCancelledGridColumn.Caption = "Cancelado"
        Me.IsCancelledGridColumn.ColumnEdit = Me.PCanceladosRepositoryItemCheckEdit
        Me.IsCancelledGridColumn.FieldName = "IsCancelled"
        Me.IsCancelledGridColumn.Name = "IsCancelledGridColumn"
        Me.IsCancelledGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledGridColumn.Visible = True
        Me.IsCancelledGridColumn.VisibleIndex = 6
        '
        'PCanceladosRepositoryItemCheckEdit
        '
        Me.PCanceladosRepositoryItemCheckEdit.AutoHeight = False
        Me.PCanceladosRepositoryItemCheckEdit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.PCanceladosRepositoryItemCheckEdit.ImageOptions.ImageChecked = My.Resources.Resources.Delete
        Me.PCanceladosRepositoryItemCheckEdit.Name = "PCanceladosRepositoryItemCheckEdit"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode2.LevelTemplate = Me.GridView3
        GridLevelNode2.RelationName = "Pagos"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode2})
        Me.GridControl1.Location = New System.Drawing.Point(0, 39)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.RibbonControl
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2})
        Me.GridControl1.Size = New System.Drawing.Size(1182, 377)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.LayoutView1, Me.AdvBandedGridView1, Me.BandedGridView1, Me.GridView4, Me.GridView3})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumnEmail, Me.GridColumnSerie, Me.GridColumnFolio, Me.GridColumnFecha, Me.EmisorClaveGridColumn, Me.GridColumnRfc, Me.GridColumnRazonSocial, Me.GridColumnSubtotal, Me.GridColumnDescuento, Me.GridColumnIVA, Me.GridColumnIvaRetenido, Me.GridColumnIsrRetenido, Me.GridColumnTotal, Me.GridColumnTotalOriginalUSD, Me.GridColumnCancelado, Me.IsCancelledSATGridColumn, Me.GridColumnId, Me.GridColumnUsuario, Me.GridColumnBookId, Me.GridColumnFechaAlta, Me.GridColumnUUID, Me.GridColumnMoneda, Me.GridColumnParidad, Me.GridColumnDepartamento, Me.GridColumnPagadoImage, Me.IsInGuardataGridColumn, Me.IsCancelledInGuardataGridColumn, Me.GridColumEstadoPagado, Me.GridColumMetodoDePago, Me.GridColumnHasAttachment, Me.GridColumnReferencia, Me.GridColumnEstatusERP, Me.GridColumnMessage})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsInGuardata", Me.IsInGuardataGridColumn, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", Me.GridColumnSubtotal, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", Me.GridColumnIVA, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", Me.GridColumnIvaRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", Me.GridColumnIsrRetenido, "{0:c2}"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", Me.GridColumnTotal, "{0:c2}")})
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowFooter = True
        '
        'GridColumnEmail
        '
        Me.GridColumnEmail.Caption = "Email"
        Me.GridColumnEmail.FieldName = "Email"
        Me.GridColumnEmail.Name = "GridColumnEmail"
        Me.GridColumnEmail.Visible = True
        Me.GridColumnEmail.VisibleIndex = 0
        Me.GridColumnEmail.Width = 41
        '
        'GridColumnSerie
        '
        Me.GridColumnSerie.Caption = "Serie"
        Me.GridColumnSerie.FieldName = "FolioSeries"
        Me.GridColumnSerie.Name = "GridColumnSerie"
        Me.GridColumnSerie.OptionsColumn.AllowEdit = False
        Me.GridColumnSerie.OptionsColumn.ReadOnly = True
        Me.GridColumnSerie.Visible = True
        Me.GridColumnSerie.VisibleIndex = 1
        Me.GridColumnSerie.Width = 41
        '
        'GridColumnFolio
        '
        Me.GridColumnFolio.Caption = "Folio"
        Me.GridColumnFolio.FieldName = "FolioNumber"
        Me.GridColumnFolio.Name = "GridColumnFolio"
        Me.GridColumnFolio.OptionsColumn.AllowEdit = False
        Me.GridColumnFolio.OptionsColumn.ReadOnly = True
        Me.GridColumnFolio.Visible = True
        Me.GridColumnFolio.VisibleIndex = 2
        Me.GridColumnFolio.Width = 41
        '
        'GridColumnFecha
        '
        Me.GridColumnFecha.Caption = "F. Facturación"
        Me.GridColumnFecha.FieldName = "InvoiceDate"
        Me.GridColumnFecha.Name = "GridColumnFecha"
        Me.GridColumnFecha.OptionsColumn.AllowEdit = False
        Me.GridColumnFecha.OptionsColumn.ReadOnly = True
        Me.GridColumnFecha.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)})
        Me.GridColumnFecha.Visible = True
        Me.GridColumnFecha.VisibleIndex = 3
        Me.GridColumnFecha.Width = 41
        '
        'EmisorClaveGridColumn
        '
        Me.EmisorClaveGridColumn.Caption = "Clave"
        Me.EmisorClaveGridColumn.FieldName = "EmisorClave"
        Me.EmisorClaveGridColumn.Name = "EmisorClaveGridColumn"
        Me.EmisorClaveGridColumn.OptionsColumn.AllowEdit = False
        Me.EmisorClaveGridColumn.OptionsColumn.ReadOnly = True
        Me.EmisorClaveGridColumn.Visible = True
        Me.EmisorClaveGridColumn.VisibleIndex = 4
        Me.EmisorClaveGridColumn.Width = 41
        '
        'GridColumnRfc
        '
        Me.GridColumnRfc.Caption = "R.F.C."
        Me.GridColumnRfc.FieldName = "EmisorRFC"
        Me.GridColumnRfc.Name = "GridColumnRfc"
        Me.GridColumnRfc.OptionsColumn.AllowEdit = False
        Me.GridColumnRfc.OptionsColumn.ReadOnly = True
        Me.GridColumnRfc.Visible = True
        Me.GridColumnRfc.VisibleIndex = 5
        Me.GridColumnRfc.Width = 41
        '
        'GridColumnRazonSocial
        '
        Me.GridColumnRazonSocial.Caption = "Razón Social"
        Me.GridColumnRazonSocial.FieldName = "EmisorName"
        Me.GridColumnRazonSocial.Name = "GridColumnRazonSocial"
        Me.GridColumnRazonSocial.OptionsColumn.AllowEdit = False
        Me.GridColumnRazonSocial.OptionsColumn.ReadOnly = True
        Me.GridColumnRazonSocial.Visible = True
        Me.GridColumnRazonSocial.VisibleIndex = 6
        Me.GridColumnRazonSocial.Width = 53
        '
        'GridColumnSubtotal
        '
        Me.GridColumnSubtotal.Caption = "SubTotal"
        Me.GridColumnSubtotal.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnSubtotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnSubtotal.FieldName = "SubTotal"
        Me.GridColumnSubtotal.Name = "GridColumnSubtotal"
        Me.GridColumnSubtotal.OptionsColumn.AllowEdit = False
        Me.GridColumnSubtotal.OptionsColumn.ReadOnly = True
        Me.GridColumnSubtotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "SubTotal", "{0:c2}")})
        Me.GridColumnSubtotal.Visible = True
        Me.GridColumnSubtotal.VisibleIndex = 7
        Me.GridColumnSubtotal.Width = 41
        '
        'GridColumnDescuento
        '
        Me.GridColumnDescuento.Caption = "Descuento"
        Me.GridColumnDescuento.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnDescuento.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnDescuento.FieldName = "Descuento"
        Me.GridColumnDescuento.Name = "GridColumnDescuento"
        Me.GridColumnDescuento.OptionsColumn.AllowEdit = False
        Me.GridColumnDescuento.OptionsColumn.ReadOnly = True
        Me.GridColumnDescuento.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Descuento", "{0:c2}")})
        Me.GridColumnDescuento.Visible = True
        Me.GridColumnDescuento.VisibleIndex = 8
        Me.GridColumnDescuento.Width = 41
        '
        'GridColumnIVA
        '
        Me.GridColumnIVA.Caption = "I.V.A."
        Me.GridColumnIVA.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIVA.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIVA.FieldName = "IVA"
        Me.GridColumnIVA.Name = "GridColumnIVA"
        Me.GridColumnIVA.OptionsColumn.AllowEdit = False
        Me.GridColumnIVA.OptionsColumn.ReadOnly = True
        Me.GridColumnIVA.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IVA", "{0:c2}")})
        Me.GridColumnIVA.Visible = True
        Me.GridColumnIVA.VisibleIndex = 9
        Me.GridColumnIVA.Width = 41
        '
        'GridColumnIvaRetenido
        '
        Me.GridColumnIvaRetenido.Caption = "IVA Retenido"
        Me.GridColumnIvaRetenido.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIvaRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIvaRetenido.FieldName = "IvaRetenido"
        Me.GridColumnIvaRetenido.Name = "GridColumnIvaRetenido"
        Me.GridColumnIvaRetenido.OptionsColumn.AllowEdit = False
        Me.GridColumnIvaRetenido.OptionsColumn.ReadOnly = True
        Me.GridColumnIvaRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IvaRetenido", "{0:c2}")})
        Me.GridColumnIvaRetenido.Width = 59
        '
        'GridColumnIsrRetenido
        '
        Me.GridColumnIsrRetenido.Caption = "ISR Retenido"
        Me.GridColumnIsrRetenido.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnIsrRetenido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnIsrRetenido.FieldName = "IsrRetenido"
        Me.GridColumnIsrRetenido.Name = "GridColumnIsrRetenido"
        Me.GridColumnIsrRetenido.OptionsColumn.AllowEdit = False
        Me.GridColumnIsrRetenido.OptionsColumn.ReadOnly = True
        Me.GridColumnIsrRetenido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "IsrRetenido", "{0:c2}")})
        Me.GridColumnIsrRetenido.Width = 59
        '
        'GridColumnTotal
        '
        Me.GridColumnTotal.Caption = "Total"
        Me.GridColumnTotal.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnTotal.FieldName = "Total"
        Me.GridColumnTotal.Name = "GridColumnTotal"
        Me.GridColumnTotal.OptionsColumn.AllowEdit = False
        Me.GridColumnTotal.OptionsColumn.ReadOnly = True
        Me.GridColumnTotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Total", "{0:c2}")})
        Me.GridColumnTotal.Visible = True
        Me.GridColumnTotal.VisibleIndex = 10
        Me.GridColumnTotal.Width = 41
        '
        'GridColumnTotalOriginalUSD
        '
        Me.GridColumnTotalOriginalUSD.Caption = "Total Original USD"
        Me.GridColumnTotalOriginalUSD.FieldName = "Total_MonExt"
        Me.GridColumnTotalOriginalUSD.Name = "GridColumnTotalOriginalUSD"
        Me.GridColumnTotalOriginalUSD.OptionsColumn.AllowEdit = False
        Me.GridColumnTotalOriginalUSD.OptionsColumn.ReadOnly = True
        Me.GridColumnTotalOriginalUSD.Visible = True
        Me.GridColumnTotalOriginalUSD.VisibleIndex = 11
        Me.GridColumnTotalOriginalUSD.Width = 63
        '
        'GridColumnCancelado
        '
        Me.GridColumnCancelado.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnCancelado.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnCancelado.Caption = "Estatus"
        Me.GridColumnCancelado.FieldName = "isCancelled"
        Me.GridColumnCancelado.Name = "GridColumnCancelado"
        Me.GridColumnCancelado.OptionsColumn.AllowEdit = False
        Me.GridColumnCancelado.OptionsColumn.ReadOnly = True
        Me.GridColumnCancelado.Visible = True
        Me.GridColumnCancelado.VisibleIndex = 12
        Me.GridColumnCancelado.Width = 70
        '
        'IsCancelledSATGridColumn
        '
        Me.IsCancelledSATGridColumn.Caption = "Cancelado SAT"
        Me.IsCancelledSATGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsCancelledSATGridColumn.FieldName = "IsCancelledSAT"
        Me.IsCancelledSATGridColumn.Name = "IsCancelledSATGridColumn"
        Me.IsCancelledSATGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledSATGridColumn.OptionsColumn.ReadOnly = True
        Me.IsCancelledSATGridColumn.Visible = True
        Me.IsCancelledSATGridColumn.VisibleIndex = 16
        Me.IsCancelledSATGridColumn.Width = 59
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.RepositoryItemCheckEdit1.ImageOptions.ImageChecked = My.Resources.Resources.Check
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        '
        'GridColumnId
        '
        Me.GridColumnId.Caption = "Id"
        Me.GridColumnId.FieldName = "NUM_DOC"
        Me.GridColumnId.Name = "GridColumnId"
        Me.GridColumnId.Width = 30
        '
        'GridColumnUsuario
        '
        Me.GridColumnUsuario.Caption = "Usuario"
        Me.GridColumnUsuario.FieldName = "USUARIO"
        Me.GridColumnUsuario.Name = "GridColumnUsuario"
        Me.GridColumnUsuario.Width = 50
        '
        'GridColumnBookId
        '
        Me.GridColumnBookId.Caption = "BookId"
        Me.GridColumnBookId.FieldName = "CVE_BLOQ"
        Me.GridColumnBookId.Name = "GridColumnBookId"
        Me.GridColumnBookId.OptionsColumn.AllowEdit = False
        Me.GridColumnBookId.OptionsColumn.AllowShowHide = False
        Me.GridColumnBookId.OptionsColumn.AllowSize = False
        Me.GridColumnBookId.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumnBookId.OptionsColumn.ReadOnly = True
        Me.GridColumnBookId.Width = 30
        '
        'GridColumnFechaAlta
        '
        Me.GridColumnFechaAlta.Caption = "F. Registro"
        Me.GridColumnFechaAlta.FieldName = "FHA_ALTA"
        Me.GridColumnFechaAlta.Name = "GridColumnFechaAlta"
        Me.GridColumnFechaAlta.OptionsColumn.AllowEdit = False
        Me.GridColumnFechaAlta.OptionsColumn.ReadOnly = True
        Me.GridColumnFechaAlta.ToolTip = "Fecha Recepción"
        Me.GridColumnFechaAlta.Width = 59
        '
        'GridColumnUUID
        '
        Me.GridColumnUUID.Caption = "UUID"
        Me.GridColumnUUID.FieldName = "UUID"
        Me.GridColumnUUID.Name = "GridColumnUUID"
        Me.GridColumnUUID.OptionsColumn.AllowEdit = False
        Me.GridColumnUUID.OptionsColumn.ReadOnly = True
        Me.GridColumnUUID.Visible = True
        Me.GridColumnUUID.VisibleIndex = 19
        Me.GridColumnUUID.Width = 59
        '
        'GridColumnMoneda
        '
        Me.GridColumnMoneda.Caption = "Moneda"
        Me.GridColumnMoneda.FieldName = "Moneda"
        Me.GridColumnMoneda.Name = "GridColumnMoneda"
        Me.GridColumnMoneda.OptionsColumn.AllowEdit = False
        Me.GridColumnMoneda.OptionsColumn.ReadOnly = True
        Me.GridColumnMoneda.Width = 50
        '
        'GridColumnParidad
        '
        Me.GridColumnParidad.Caption = "Paridad"
        Me.GridColumnParidad.DisplayFormat.FormatString = "{0:c2}"
        Me.GridColumnParidad.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumnParidad.FieldName = "Paridad"
        Me.GridColumnParidad.Name = "GridColumnParidad"
        Me.GridColumnParidad.OptionsColumn.AllowEdit = False
        Me.GridColumnParidad.OptionsColumn.ReadOnly = True
        Me.GridColumnParidad.Width = 40
        '
        'GridColumnDepartamento
        '
        Me.GridColumnDepartamento.Caption = "Departamento"
        Me.GridColumnDepartamento.FieldName = "Departamento"
        Me.GridColumnDepartamento.Name = "GridColumnDepartamento"
        Me.GridColumnDepartamento.OptionsColumn.AllowEdit = False
        Me.GridColumnDepartamento.OptionsColumn.ReadOnly = True
        Me.GridColumnDepartamento.Width = 50
        '
        'GridColumnPagadoImage
        '
        Me.GridColumnPagadoImage.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumnPagadoImage.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumnPagadoImage.Caption = "Pagado"
        Me.GridColumnPagadoImage.FieldName = "Image"
        Me.GridColumnPagadoImage.Name = "GridColumnPagadoImage"
        Me.GridColumnPagadoImage.OptionsColumn.AllowEdit = False
        Me.GridColumnPagadoImage.OptionsColumn.ReadOnly = True
        Me.GridColumnPagadoImage.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.GridColumnPagadoImage.Visible = True
        Me.GridColumnPagadoImage.VisibleIndex = 14
        Me.GridColumnPagadoImage.Width = 39
        '
        'IsInGuardataGridColumn
        '
        Me.IsInGuardataGridColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.IsInGuardataGridColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IsInGuardataGridColumn.Caption = "Guardata"
        Me.IsInGuardataGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsInGuardataGridColumn.FieldName = "IsInGuardata"
        Me.IsInGuardataGridColumn.Name = "IsInGuardataGridColumn"
        Me.IsInGuardataGridColumn.OptionsColumn.AllowEdit = False
        Me.IsInGuardataGridColumn.OptionsColumn.ReadOnly = True
        Me.IsInGuardataGridColumn.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.IsInGuardataGridColumn.Visible = True
        Me.IsInGuardataGridColumn.VisibleIndex = 13
        Me.IsInGuardataGridColumn.Width = 41
        '
        'IsCancelledInGuardataGridColumn
        '
        Me.IsCancelledInGuardataGridColumn.Caption = "Cancelado en Guardata"
        Me.IsCancelledInGuardataGridColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.IsCancelledInGuardataGridColumn.FieldName = "IsCancelledInGuardata"
        Me.IsCancelledInGuardataGridColumn.Name = "IsCancelledInGuardataGridColumn"
        Me.IsCancelledInGuardataGridColumn.OptionsColumn.AllowEdit = False
        Me.IsCancelledInGuardataGridColumn.OptionsColumn.ReadOnly = True
        Me.IsCancelledInGuardataGridColumn.Visible = True
        Me.IsCancelledInGuardataGridColumn.VisibleIndex = 15
        Me.IsCancelledInGuardataGridColumn.Width = 59
        '
        'GridColumEstadoPagado
        '
        Me.GridColumEstadoPagado.Caption = "Estatus Pagado"
        Me.GridColumEstadoPagado.FieldName = "Nombre"
        Me.GridColumEstadoPagado.Name = "GridColumEstadoPagado"
        Me.GridColumEstadoPagado.OptionsColumn.AllowEdit = False
        '
        'GridColumMetodoDePago
        '
        Me.GridColumMetodoDePago.Caption = "Metodo Pago"
        Me.GridColumMetodoDePago.FieldName = "MetodoDePago"
        Me.GridColumMetodoDePago.Name = "GridColumMetodoDePago"
        Me.GridColumMetodoDePago.OptionsColumn.ReadOnly = True
        Me.GridColumMetodoDePago.Visible = True
        Me.GridColumMetodoDePago.VisibleIndex = 18
        Me.GridColumMetodoDePago.Width = 59
        '
        'GridColumnHasAttachment
        '
        Me.GridColumnHasAttachment.Caption = "Adjuntos"
        Me.GridColumnHasAttachment.FieldName = "HasAttachment"
        Me.GridColumnHasAttachment.Name = "GridColumnHasAttachment"
        Me.GridColumnHasAttachment.OptionsColumn.AllowEdit = False
        Me.GridColumnHasAttachment.Visible = True
        Me.GridColumnHasAttachment.VisibleIndex = 17
        Me.GridColumnHasAttachment.Width = 59
        '
        'GridColumnReferencia
        '
        Me.GridColumnReferencia.Caption = "Num Documento"
        Me.GridColumnReferencia.FieldName = "Referencia"
        Me.GridColumnReferencia.Name = "GridColumnReferencia"
        Me.GridColumnReferencia.Visible = True
        Me.GridColumnReferencia.VisibleIndex = 20
        Me.GridColumnReferencia.Width = 59
        '
        'GridColumnEstatusERP
        '
        Me.GridColumnEstatusERP.Caption = "Estatus ERP"
        Me.GridColumnEstatusERP.FieldName = "Mensaje"
        Me.GridColumnEstatusERP.Name = "GridColumnEstatusERP"
        Me.GridColumnEstatusERP.OptionsColumn.ReadOnly = True
        Me.GridColumnEstatusERP.Visible = True
        Me.GridColumnEstatusERP.VisibleIndex = 21
        Me.GridColumnEstatusERP.Width = 76
        '
        'GridColumnMessage
        '
        Me.GridColumnMessage.Caption = "Resultado"
        Me.GridColumnMessage.FieldName = "Respuesta"
        Me.GridColumnMessage.Name = "GridColumnMessage"
        Me.GridColumnMessage.OptionsColumn.ReadOnly = True
        Me.GridColumnMessage.Visible = True
        Me.GridColumnMessage.VisibleIndex = 22
        Me.GridColumnMessage.Width = 58
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'LayoutView1
        '
        Me.LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LayoutViewColumn1, Me.LayoutViewColumn2, Me.LayoutViewColumn3, Me.LayoutViewColumn, Me.LayoutViewColumn4, Me.LayoutViewColumn5, Me.LayoutViewColumn6, Me.LayoutViewColumn7, Me.LayoutViewColumn8, Me.LayoutViewColumn9})
        Me.LayoutView1.GridControl = Me.GridControl1
        Me.LayoutView1.Name = "LayoutView1"
        Me.LayoutView1.TemplateCard = Me.LayoutViewCard1
        '
        'LayoutViewColumn1
        '
        Me.LayoutViewColumn1.Caption = "UUID"
        Me.LayoutViewColumn1.FieldName = "PUUID"
        Me.LayoutViewColumn1.LayoutViewField = Me.layoutViewField_PUUIDGridColumn
        Me.LayoutViewColumn1.Name = "LayoutViewColumn1"
        Me.LayoutViewColumn1.OptionsColumn.AllowEdit = False
        Me.layoutViewField_PUUIDGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_PUUIDGridColumn.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_PUUIDGridColumn.Name = "layoutViewField_PUUIDGridColumn"
        Me.layoutViewField_PUUIDGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_PUUIDGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn2
        '
        Me.LayoutViewColumn2.Caption = "UUIDRel"
        Me.LayoutViewColumn2.FieldName = "UUID"
        Me.LayoutViewColumn2.LayoutViewField = Me.layoutViewField_RelGridColumn
        Me.LayoutViewColumn2.Name = "LayoutViewColumn2"
        Me.LayoutViewColumn2.OptionsColumn.AllowEdit = False
        Me.layoutViewField_RelGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_RelGridColumn.Location = New System.Drawing.Point(0, 24)
        Me.layoutViewField_RelGridColumn.Name = "layoutViewField_RelGridColumn"
        Me.layoutViewField_RelGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_RelGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn3
        '
        Me.LayoutViewColumn3.Caption = "Id"
        Me.LayoutViewColumn3.FieldName = "PId"
        Me.LayoutViewColumn3.LayoutViewField = Me.layoutViewField_PIdGridColumn
        Me.LayoutViewColumn3.Name = "LayoutViewColumn3"
        Me.LayoutViewColumn3.OptionsColumn.AllowEdit = False
        Me.layoutViewField_PIdGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_PIdGridColumn.Location = New System.Drawing.Point(0, 48)
        Me.layoutViewField_PIdGridColumn.Name = "layoutViewField_PIdGridColumn"
        Me.layoutViewField_PIdGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_PIdGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn
        '
        Me.LayoutViewColumn.Caption = "Fecha Timbrado"
        Me.LayoutViewColumn.FieldName = "TFecha"
        Me.LayoutViewColumn.LayoutViewField = Me.layoutViewField_LayoutViewColumn10
        Me.LayoutViewColumn.Name = "LayoutViewColumn"
        Me.LayoutViewColumn.OptionsColumn.AllowEdit = False
        Me.layoutViewField_LayoutViewColumn10.EditorPreferredWidth = 10
        Me.layoutViewField_LayoutViewColumn10.Location = New System.Drawing.Point(0, 216)
        Me.layoutViewField_LayoutViewColumn10.Name = "layoutViewField_LayoutViewColumn10"
        Me.layoutViewField_LayoutViewColumn10.Size = New System.Drawing.Size(228, 20)
        Me.layoutViewField_LayoutViewColumn10.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn4
        '
        Me.LayoutViewColumn4.Caption = "Fecha Pag"
        Me.LayoutViewColumn4.FieldName = "PFecha"
        Me.LayoutViewColumn4.LayoutViewField = Me.layoutViewField_PFechaGridColumn
        Me.LayoutViewColumn4.Name = "LayoutViewColumn4"
        Me.LayoutViewColumn4.OptionsColumn.AllowEdit = False
        Me.layoutViewField_PFechaGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_PFechaGridColumn.Location = New System.Drawing.Point(0, 72)
        Me.layoutViewField_PFechaGridColumn.Name = "layoutViewField_PFechaGridColumn"
        Me.layoutViewField_PFechaGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_PFechaGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn5
        '
        Me.LayoutViewColumn5.Caption = "Importe"
        Me.LayoutViewColumn5.FieldName = "PImporte"
        Me.LayoutViewColumn5.LayoutViewField = Me.layoutViewField_ImporteGridColumn
        Me.LayoutViewColumn5.Name = "LayoutViewColumn5"
        Me.LayoutViewColumn5.OptionsColumn.AllowEdit = False
        Me.layoutViewField_ImporteGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_ImporteGridColumn.Location = New System.Drawing.Point(0, 96)
        Me.layoutViewField_ImporteGridColumn.Name = "layoutViewField_ImporteGridColumn"
        Me.layoutViewField_ImporteGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_ImporteGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn6
        '
        Me.LayoutViewColumn6.Caption = "Serie"
        Me.LayoutViewColumn6.FieldName = "FolioSeries"
        Me.LayoutViewColumn6.LayoutViewField = Me.layoutViewField_PSerieGridColumn
        Me.LayoutViewColumn6.Name = "LayoutViewColumn6"
        Me.LayoutViewColumn6.OptionsColumn.AllowEdit = False
        Me.layoutViewField_PSerieGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_PSerieGridColumn.Location = New System.Drawing.Point(0, 120)
        Me.layoutViewField_PSerieGridColumn.Name = "layoutViewField_PSerieGridColumn"
        Me.layoutViewField_PSerieGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_PSerieGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn7
        '
        Me.LayoutViewColumn7.Caption = "BookID"
        Me.LayoutViewColumn7.FieldName = "PBookId"
        Me.LayoutViewColumn7.LayoutViewField = Me.layoutViewField_PBookGridColumn
        Me.LayoutViewColumn7.Name = "LayoutViewColumn7"
        Me.LayoutViewColumn7.OptionsColumn.AllowEdit = False
        Me.layoutViewField_PBookGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_PBookGridColumn.Location = New System.Drawing.Point(0, 144)
        Me.layoutViewField_PBookGridColumn.Name = "layoutViewField_PBookGridColumn"
        Me.layoutViewField_PBookGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_PBookGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn8
        '
        Me.LayoutViewColumn8.Caption = "Folio"
        Me.LayoutViewColumn8.FieldName = "FolioNumber"
        Me.LayoutViewColumn8.LayoutViewField = Me.layoutViewField_FolioNumberGridColumn
        Me.LayoutViewColumn8.Name = "LayoutViewColumn8"
        Me.LayoutViewColumn8.OptionsColumn.AllowEdit = False
        Me.layoutViewField_FolioNumberGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_FolioNumberGridColumn.Location = New System.Drawing.Point(0, 168)
        Me.layoutViewField_FolioNumberGridColumn.Name = "layoutViewField_FolioNumberGridColumn"
        Me.layoutViewField_FolioNumberGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_FolioNumberGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewColumn9
        '
        Me.LayoutViewColumn9.Caption = "Cancelado"
        Me.LayoutViewColumn9.FieldName = "IsCancelled"
        Me.LayoutViewColumn9.LayoutViewField = Me.layoutViewField_IsCancelledGridColumn
        Me.LayoutViewColumn9.Name = "LayoutViewColumn9"
        Me.LayoutViewColumn9.OptionsColumn.AllowEdit = False
        Me.layoutViewField_IsCancelledGridColumn.EditorPreferredWidth = 141
        Me.layoutViewField_IsCancelledGridColumn.Location = New System.Drawing.Point(0, 192)
        Me.layoutViewField_IsCancelledGridColumn.Name = "layoutViewField_IsCancelledGridColumn"
        Me.layoutViewField_IsCancelledGridColumn.Size = New System.Drawing.Size(228, 24)
        Me.layoutViewField_IsCancelledGridColumn.TextSize = New System.Drawing.Size(80, 13)
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_PUUIDGridColumn, Me.layoutViewField_RelGridColumn, Me.layoutViewField_PIdGridColumn, Me.layoutViewField_PFechaGridColumn, Me.layoutViewField_ImporteGridColumn, Me.layoutViewField_PSerieGridColumn, Me.layoutViewField_PBookGridColumn, Me.layoutViewField_FolioNumberGridColumn, Me.layoutViewField_IsCancelledGridColumn, Me.layoutViewField_LayoutViewColumn10})
        Me.LayoutViewCard1.Name = "layoutViewTemplateCard"
        '
        'AdvBandedGridView1
        '
        Me.AdvBandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1})
        Me.AdvBandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn1, Me.BandedGridColumn2, Me.BandedGridColumn3, Me.BandedGridColumn4, Me.BandedGridColumn5, Me.BandedGridColumn6, Me.BandedGridColumn7, Me.BandedGridColumn8, Me.BandedGridColumn9})
        Me.AdvBandedGridView1.GridControl = Me.GridControl1
        Me.AdvBandedGridView1.Name = "AdvBandedGridView1"
        '
        'GridBand1
        '
        Me.GridBand1.Caption = "GridBand1"
        Me.GridBand1.Columns.Add(Me.BandedGridColumn1)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn2)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn3)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn4)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn5)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn6)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn7)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn8)
        Me.GridBand1.Columns.Add(Me.BandedGridColumn9)
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.VisibleIndex = 0
        Me.GridBand1.Width = 675
        '
        'BandedGridColumn1
        '
        Me.BandedGridColumn1.Caption = "UUID"
        Me.BandedGridColumn1.FieldName = "PUUID"
        Me.BandedGridColumn1.Name = "BandedGridColumn1"
        Me.BandedGridColumn1.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn1.Visible = True
        '
        'BandedGridColumn2
        '
        Me.BandedGridColumn2.Caption = "UUIDRel"
        Me.BandedGridColumn2.FieldName = "UUID"
        Me.BandedGridColumn2.Name = "BandedGridColumn2"
        Me.BandedGridColumn2.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn2.Visible = True
        '
        'BandedGridColumn3
        '
        Me.BandedGridColumn3.Caption = "Id"
        Me.BandedGridColumn3.FieldName = "PId"
        Me.BandedGridColumn3.Name = "BandedGridColumn3"
        Me.BandedGridColumn3.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn3.Visible = True
        '
        'BandedGridColumn4
        '
        Me.BandedGridColumn4.Caption = "Fecha"
        Me.BandedGridColumn4.FieldName = "PFecha"
        Me.BandedGridColumn4.Name = "BandedGridColumn4"
        Me.BandedGridColumn4.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn4.Visible = True
        '
        'BandedGridColumn5
        '
        Me.BandedGridColumn5.Caption = "Importe"
        Me.BandedGridColumn5.FieldName = "PImporte"
        Me.BandedGridColumn5.Name = "BandedGridColumn5"
        Me.BandedGridColumn5.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn5.Visible = True
        '
        'BandedGridColumn6
        '
        Me.BandedGridColumn6.Caption = "Serie"
        Me.BandedGridColumn6.FieldName = "FolioSeries"
        Me.BandedGridColumn6.Name = "BandedGridColumn6"
        Me.BandedGridColumn6.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn6.Visible = True
        '
        'BandedGridColumn7
        '
        Me.BandedGridColumn7.Caption = "BookID"
        Me.BandedGridColumn7.FieldName = "PBookId"
        Me.BandedGridColumn7.Name = "BandedGridColumn7"
        Me.BandedGridColumn7.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn7.Visible = True
        '
        'BandedGridColumn8
        '
        Me.BandedGridColumn8.Caption = "Folio"
        Me.BandedGridColumn8.FieldName = "FolioNumber"
        Me.BandedGridColumn8.Name = "BandedGridColumn8"
        Me.BandedGridColumn8.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn8.Visible = True
        '
        'BandedGridColumn9
        '
        Me.BandedGridColumn9.Caption = "Cancelado"
        Me.BandedGridColumn9.FieldName = "IsCancelled"
        Me.BandedGridColumn9.Name = "BandedGridColumn9"
        Me.BandedGridColumn9.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn9.Visible = True
        '
        'BandedGridView1
        '
        Me.BandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand2})
        Me.BandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn10, Me.BandedGridColumn11, Me.BandedGridColumn12, Me.BandedGridColumn13, Me.BandedGridColumn14, Me.BandedGridColumn15, Me.BandedGridColumn16, Me.BandedGridColumn17, Me.BandedGridColumn18})
        Me.BandedGridView1.GridControl = Me.GridControl1
        Me.BandedGridView1.Name = "BandedGridView1"
        '
        'GridBand2
        '
        Me.GridBand2.Caption = "GridBand1"
        Me.GridBand2.Columns.Add(Me.BandedGridColumn10)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn11)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn12)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn13)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn14)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn15)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn16)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn17)
        Me.GridBand2.Columns.Add(Me.BandedGridColumn18)
        Me.GridBand2.Name = "GridBand2"
        Me.GridBand2.VisibleIndex = 0
        Me.GridBand2.Width = 675
        '
        'BandedGridColumn10
        '
        Me.BandedGridColumn10.Caption = "UUID"
        Me.BandedGridColumn10.FieldName = "PUUID"
        Me.BandedGridColumn10.Name = "BandedGridColumn10"
        Me.BandedGridColumn10.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn10.Visible = True
        '
        'BandedGridColumn11
        '
        Me.BandedGridColumn11.Caption = "UUIDRel"
        Me.BandedGridColumn11.FieldName = "UUID"
        Me.BandedGridColumn11.Name = "BandedGridColumn11"
        Me.BandedGridColumn11.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn11.Visible = True
        '
        'BandedGridColumn12
        '
        Me.BandedGridColumn12.Caption = "Id"
        Me.BandedGridColumn12.FieldName = "PId"
        Me.BandedGridColumn12.Name = "BandedGridColumn12"
        Me.BandedGridColumn12.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn12.Visible = True
        '
        'BandedGridColumn13
        '
        Me.BandedGridColumn13.Caption = "Fecha"
        Me.BandedGridColumn13.FieldName = "PFecha"
        Me.BandedGridColumn13.Name = "BandedGridColumn13"
        Me.BandedGridColumn13.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn13.Visible = True
        '
        'BandedGridColumn14
        '
        Me.BandedGridColumn14.Caption = "Importe"
        Me.BandedGridColumn14.FieldName = "PImporte"
        Me.BandedGridColumn14.Name = "BandedGridColumn14"
        Me.BandedGridColumn14.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn14.Visible = True
        '
        'BandedGridColumn15
        '
        Me.BandedGridColumn15.Caption = "Serie"
        Me.BandedGridColumn15.FieldName = "FolioSeries"
        Me.BandedGridColumn15.Name = "BandedGridColumn15"
        Me.BandedGridColumn15.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn15.Visible = True
        '
        'BandedGridColumn16
        '
        Me.BandedGridColumn16.Caption = "BookID"
        Me.BandedGridColumn16.FieldName = "PBookId"
        Me.BandedGridColumn16.Name = "BandedGridColumn16"
        Me.BandedGridColumn16.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn16.Visible = True
        '
        'BandedGridColumn17
        '
        Me.BandedGridColumn17.Caption = "Folio"
        Me.BandedGridColumn17.FieldName = "FolioNumber"
        Me.BandedGridColumn17.Name = "BandedGridColumn17"
        Me.BandedGridColumn17.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn17.Visible = True
        '
        'BandedGridColumn18
        '
        Me.BandedGridColumn18.Caption = "Cancelado"
        Me.BandedGridColumn18.FieldName = "IsCancelled"
        Me.BandedGridColumn18.Name = "BandedGridColumn18"
        Me.BandedGridColumn18.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn18.Visible = True
        '
        'GridView4
        '
        Me.GridView4.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn9})
        Me.GridView4.GridControl = Me.GridControl1
        Me.GridView4.Name = "GridView4"
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "UUID"
        Me.GridColumn1.FieldName = "PUUID"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "UUIDRel"
        Me.GridColumn2.FieldName = "UUID"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        '
        'GridColumn3
        '
        Me.GridColumn3.Caption = "Id"
        Me.GridColumn3.FieldName = "PId"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Fecha"
        Me.GridColumn4.FieldName = "PFecha"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 3
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Importe"
        Me.GridColumn5.FieldName = "PImporte"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.AllowEdit = False
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 4
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "Serie"
        Me.GridColumn6.FieldName = "FolioSeries"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.OptionsColumn.AllowEdit = False
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 5
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "BookID"
        Me.GridColumn7.FieldName = "PBookId"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.AllowEdit = False
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 6
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Folio"
        Me.GridColumn8.FieldName = "FolioNumber"
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.OptionsColumn.AllowEdit = False
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 7
        '
        'GridColumn9
        '
        Me.GridColumn9.Caption = "Cancelado"
        Me.GridColumn9.FieldName = "IsCancelled"
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.AllowEdit = False
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 8
        '
        'PagadoImageCollection
        '
        Me.PagadoImageCollection.ImageStream = CType(resources.GetObject("PagadoImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.PagadoImageCollection.Images.SetKeyName(0, "Pag.png")
        Me.PagadoImageCollection.Images.SetKeyName(1, "Prog.png")
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.NullText = " "
        '
        'SmallImageCollection
        '
        Me.SmallImageCollection.ImageStream = CType(resources.GetObject("SmallImageCollection.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImageCollection.Images.SetKeyName(0, "Search.png")
        Me.SmallImageCollection.Images.SetKeyName(1, "FilterStart_16x16.png")
        Me.SmallImageCollection.Images.SetKeyName(2, "check_add_32x32.png")
        Me.SmallImageCollection.Images.SetKeyName(3, "check_check_32x32 .png")
        Me.SmallImageCollection.Images.SetKeyName(4, "check_total_32x32.png")
        '
        'PrincipalRibbonPage
        '
        Me.PrincipalRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.OptionsRibbonPageGroup, Me.DigitlizadorRibbonPageGroup, Me.GuardataRibbonPageGroup, Me.EstatusRibbonPageGroup, Me.RibbonPageGroup1, Me.OtrosRibbonPageGroup})
        Me.PrincipalRibbonPage.Name = "PrincipalRibbonPage"
        Me.PrincipalRibbonPage.Text = "Principal"
        '
        'OptionsRibbonPageGroup
        '
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.PreviewBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ViewXMLBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.CancelBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.ImportCFDBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.HistorialBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.btnValidarContraSAT)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.EnviaAcuseBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.CancelacionesPendientesBarButtonItem)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.BarButtonItemCapturarNumDocumento)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.BarButtonItemInterfaseVNERP)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.BarButtonItemVNERPREPO)
        Me.OptionsRibbonPageGroup.ItemLinks.Add(Me.BarButtonItemVNERPREPOV)
        Me.OptionsRibbonPageGroup.Name = "OptionsRibbonPageGroup"
        Me.OptionsRibbonPageGroup.Text = "Opciones"
        '
        'PreviewBarButtonItem
        '
        Me.PreviewBarButtonItem.Caption = "Visualizar"
        Me.PreviewBarButtonItem.Id = 7
        Me.PreviewBarButtonItem.ImageOptions.LargeImageIndex = 16
        Me.PreviewBarButtonItem.Name = "PreviewBarButtonItem"
        ToolTipTitleItem1.Text = "Visualización de Factura"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Muestra en pantalla la factura en su formato de impresión configurada."
        ToolTipTitleItem5.LeftIndent = 6
        ToolTipTitleItem5.Text = "Soporte Ejemplo"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem5)
        Me.PreviewBarButtonItem.SuperTip = SuperToolTip1
        '
        'ViewXMLBarButtonItem
        '
        Me.ViewXMLBarButtonItem.Caption = "Visor XML"
        Me.ViewXMLBarButtonItem.Id = 8
        Me.ViewXMLBarButtonItem.ImageOptions.LargeImageIndex = 17
        Me.ViewXMLBarButtonItem.Name = "ViewXMLBarButtonItem"
        ToolTipTitleItem2.Text = "Visor XML"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Visualiza el archivo XML de la factura seleccionada."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "Soporte Ejemplo"
        SuperToolTip2.Items.Add(ToolTipTitleItem2)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem6)
        Me.ViewXMLBarButtonItem.SuperTip = SuperToolTip2
        '
        'CancelBarButtonItem
        '
        Me.CancelBarButtonItem.Caption = "Cancelar"
        Me.CancelBarButtonItem.Id = 9
        Me.CancelBarButtonItem.ImageOptions.LargeImageIndex = 18
        Me.CancelBarButtonItem.Name = "CancelBarButtonItem"
        ToolTipTitleItem3.Text = "Cancelar Factura"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Opción para cancelar la factura seleccionada."
        ToolTipTitleItem7.LeftIndent = 6
        ToolTipTitleItem7.Text = "Soporte Ejemplo"
        SuperToolTip3.Items.Add(ToolTipTitleItem3)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem7)
        Me.CancelBarButtonItem.SuperTip = SuperToolTip3
        '
        'ImportCFDBarButtonItem
        '
        Me.ImportCFDBarButtonItem.Caption = "Importar CFDs"
        Me.ImportCFDBarButtonItem.Id = 10
        Me.ImportCFDBarButtonItem.ImageOptions.LargeImageIndex = 15
        Me.ImportCFDBarButtonItem.Name = "ImportCFDBarButtonItem"
        ToolTipTitleItem4.Text = "Importar CFD"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Abrir el módulo de importación de CFDs para las facturas recibidas."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "Soporte Ejemplo"
        SuperToolTip4.Items.Add(ToolTipTitleItem4)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ImportCFDBarButtonItem.SuperTip = SuperToolTip4
        '
        'HistorialBarButtonItem
        '
        Me.HistorialBarButtonItem.Caption = "Historial"
        Me.HistorialBarButtonItem.Id = 22
        Me.HistorialBarButtonItem.ImageOptions.LargeImageIndex = 29
        Me.HistorialBarButtonItem.Name = "HistorialBarButtonItem"
        '
        'btnValidarContraSAT
        '
        Me.btnValidarContraSAT.Caption = "Validar en SAT"
        Me.btnValidarContraSAT.Id = 31
        Me.btnValidarContraSAT.ImageOptions.LargeImageIndex = 35
        Me.btnValidarContraSAT.Name = "btnValidarContraSAT"
        '
        'EnviaAcuseBarButtonItem
        '
        Me.EnviaAcuseBarButtonItem.Caption = "Envía Acuse"
        Me.EnviaAcuseBarButtonItem.Enabled = False
        Me.EnviaAcuseBarButtonItem.Id = 33
        Me.EnviaAcuseBarButtonItem.ImageOptions.LargeImageIndex = 19
        Me.EnviaAcuseBarButtonItem.Name = "EnviaAcuseBarButtonItem"
        '
        'CancelacionesPendientesBarButtonItem
        '
        Me.CancelacionesPendientesBarButtonItem.Caption = "Cancelaciones P."
        Me.CancelacionesPendientesBarButtonItem.Id = 34
        Me.CancelacionesPendientesBarButtonItem.ImageOptions.LargeImageIndex = 18
        Me.CancelacionesPendientesBarButtonItem.Name = "CancelacionesPendientesBarButtonItem"
        ToolTipTitleItem9.Text = "Cancelaciones pendientes"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Comprobantes que están en proceso de cancelación y requieren de nuestra respues" &
    "ta."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "Soporte Ejemplo"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.CancelacionesPendientesBarButtonItem.SuperTip = SuperToolTip5
        '
        'BarButtonItemCapturarNumDocumento
        '
        Me.BarButtonItemCapturarNumDocumento.Caption = "Capturar Num Documento"
        Me.BarButtonItemCapturarNumDocumento.Id = 35
        Me.BarButtonItemCapturarNumDocumento.Name = "BarButtonItemCapturarNumDocumento"
        '
        'BarButtonItemInterfaseVNERP
        '
        Me.BarButtonItemInterfaseVNERP.Caption = "Enviar Interfase VN-ERP"
        Me.BarButtonItemInterfaseVNERP.Id = 36
        Me.BarButtonItemInterfaseVNERP.Name = "BarButtonItemInterfaseVNERP"
        '
        'BarButtonItemVNERPREPO
        '
        Me.BarButtonItemVNERPREPO.Caption = "Enviar Interface Caja"
        Me.BarButtonItemVNERPREPO.Id = 37
        Me.BarButtonItemVNERPREPO.Name = "BarButtonItemVNERPREPO"
        '
        'BarButtonItemVNERPREPOV
        '
        Me.BarButtonItemVNERPREPOV.Caption = "Enviar Interface Viajes"
        Me.BarButtonItemVNERPREPOV.Id = 38
        Me.BarButtonItemVNERPREPOV.Name = "BarButtonItemVNERPREPOV"
        '
        'DigitlizadorRibbonPageGroup
        '
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.iDatosExtras)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.CbbBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.DigitalizacionBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.ItemLinks.Add(Me.AdjuntarPDFBarButtonItem)
        Me.DigitlizadorRibbonPageGroup.Name = "DigitlizadorRibbonPageGroup"
        Me.DigitlizadorRibbonPageGroup.Text = "Digitalizador"
        '
        'iDatosExtras
        '
        Me.iDatosExtras.Caption = "Datos Extras"
        Me.iDatosExtras.Id = 29
        Me.iDatosExtras.ImageOptions.LargeImageIndex = 10
        Me.iDatosExtras.Name = "iDatosExtras"
        '
        'CbbBarButtonItem
        '
        Me.CbbBarButtonItem.Caption = "Ingresar CBB"
        Me.CbbBarButtonItem.Id = 16
        Me.CbbBarButtonItem.ImageOptions.LargeImageIndex = 21
        Me.CbbBarButtonItem.Name = "CbbBarButtonItem"
        '
        'DigitalizacionBarButtonItem
        '
        Me.DigitalizacionBarButtonItem.Caption = "Digitalización"
        Me.DigitalizacionBarButtonItem.Id = 13
        Me.DigitalizacionBarButtonItem.ImageOptions.LargeImageIndex = 20
        Me.DigitalizacionBarButtonItem.Name = "DigitalizacionBarButtonItem"
        '
        'AdjuntarPDFBarButtonItem
        '
        Me.AdjuntarPDFBarButtonItem.Caption = "Adjuntar PDF"
        Me.AdjuntarPDFBarButtonItem.Id = 32
        Me.AdjuntarPDFBarButtonItem.Name = "AdjuntarPDFBarButtonItem"
        '
        'GuardataRibbonPageGroup
        '
        Me.GuardataRibbonPageGroup.ItemLinks.Add(Me.Sent2GuardataBarButtonItem)
        Me.GuardataRibbonPageGroup.Name = "GuardataRibbonPageGroup"
        Me.GuardataRibbonPageGroup.Text = "Guardata"
        Me.GuardataRibbonPageGroup.Visible = False
        '
        'Sent2GuardataBarButtonItem
        '
        Me.Sent2GuardataBarButtonItem.Caption = "Enviar a Guardata"
        Me.Sent2GuardataBarButtonItem.Id = 20
        Me.Sent2GuardataBarButtonItem.ImageOptions.LargeImageIndex = 27
        Me.Sent2GuardataBarButtonItem.Name = "Sent2GuardataBarButtonItem"
        '
        'EstatusRibbonPageGroup
        '
        Me.EstatusRibbonPageGroup.ItemLinks.Add(Me.sbiPagado)
        Me.EstatusRibbonPageGroup.Name = "EstatusRibbonPageGroup"
        Me.EstatusRibbonPageGroup.Text = "Estatus"
        Me.EstatusRibbonPageGroup.Visible = False
        '
        'sbiPagado
        '
        Me.sbiPagado.Caption = "Pagado"
        Me.sbiPagado.Description = "Estado actual dle documento para pago."
        Me.sbiPagado.Hint = "Especifica el estado actual del documento para pago."
        Me.sbiPagado.Id = 24
        Me.sbiPagado.ImageOptions.LargeImageIndex = 31
        Me.sbiPagado.Name = "sbiPagado"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.PreviewPrintBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.ExportBarButtonItem)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.SearchBarButtonItem1)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Herramientas"
        '
        'PreviewPrintBarButtonItem
        '
        Me.PreviewPrintBarButtonItem.Caption = "Vista Previa"
        Me.PreviewPrintBarButtonItem.Id = 11
        Me.PreviewPrintBarButtonItem.ImageOptions.LargeImageIndex = 24
        Me.PreviewPrintBarButtonItem.Name = "PreviewPrintBarButtonItem"
        ToolTipTitleItem11.Text = "Previo"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Enviar los datos del cubo a una vista preeliminar."
        ToolTipTitleItem13.LeftIndent = 6
        ToolTipTitleItem13.Text = "Soporte Ejemplo"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip6.Items.Add(ToolTipTitleItem13)
        Me.PreviewPrintBarButtonItem.SuperTip = SuperToolTip6
        '
        'ExportBarButtonItem
        '
        Me.ExportBarButtonItem.Caption = "Exportar a Excel"
        Me.ExportBarButtonItem.Id = 12
        Me.ExportBarButtonItem.ImageOptions.LargeImageIndex = 23
        Me.ExportBarButtonItem.Name = "ExportBarButtonItem"
        ToolTipTitleItem14.Text = "Exportar a excel"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Exportar  la vista actual a un archivo de excel."
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "Soporte Ejemplo"
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip7.Items.Add(ToolTipTitleItem16)
        Me.ExportBarButtonItem.SuperTip = SuperToolTip7
        '
        'SearchBarButtonItem1
        '
        Me.SearchBarButtonItem1.Caption = "Buscar"
        Me.SearchBarButtonItem1.Id = 17
        Me.SearchBarButtonItem1.ImageOptions.LargeImageIndex = 22
        Me.SearchBarButtonItem1.Name = "SearchBarButtonItem1"
        '
        'OtrosRibbonPageGroup
        '
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportXmlBarButtonItem)
        Me.OtrosRibbonPageGroup.ItemLinks.Add(Me.ExportPdfBarButtonItem)
        Me.OtrosRibbonPageGroup.Name = "OtrosRibbonPageGroup"
        Me.OtrosRibbonPageGroup.Text = "Otras Herramientas"
        '
        'ExportXmlBarButtonItem
        '
        Me.ExportXmlBarButtonItem.Caption = "Exportar XML"
        Me.ExportXmlBarButtonItem.Id = 18
        Me.ExportXmlBarButtonItem.ImageOptions.LargeImageIndex = 26
        Me.ExportXmlBarButtonItem.Name = "ExportXmlBarButtonItem"
        '
        'ExportPdfBarButtonItem
        '
        Me.ExportPdfBarButtonItem.Caption = "Exportar PDF"
        Me.ExportPdfBarButtonItem.Id = 19
        Me.ExportPdfBarButtonItem.ImageOptions.LargeImageIndex = 25
        Me.ExportPdfBarButtonItem.Name = "ExportPdfBarButtonItem"
        '
        'iProgramado
        '
        Me.iProgramado.Caption = "Estatus Programado"
        Me.iProgramado.Description = "Establece el estado programado para pago."
        Me.iProgramado.Id = 25
        Me.iProgramado.ImageOptions.ImageIndex = 6
        Me.iProgramado.ImageOptions.LargeImageIndex = 32
        Me.iProgramado.Name = "iProgramado"
        '
        'iPagado
        '
        Me.iPagado.Caption = "Estatus Pagado"
        Me.iPagado.Description = "Establece el estado del documento como pagado."
        Me.iPagado.Id = 21
        Me.iPagado.ImageOptions.ImageIndex = 5
        Me.iPagado.ImageOptions.LargeImageIndex = 33
        Me.iPagado.Name = "iPagado"
        '
        'iCancelEstatusPaid
        '
        Me.iCancelEstatusPaid.Caption = "Remover Estatus"
        Me.iCancelEstatusPaid.Description = "Remueve el estatus programado/pagado"
        Me.iCancelEstatusPaid.Id = 28
        Me.iCancelEstatusPaid.ImageOptions.ImageIndex = 7
        Me.iCancelEstatusPaid.ImageOptions.LargeImageIndex = 34
        Me.iCancelEstatusPaid.Name = "iCancelEstatusPaid"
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
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.MonthBarEditItem)
        Me.PanelControl1.Controls.Add(Me.MonthLabelControl)
        Me.PanelControl1.Controls.Add(Me.YearBarEditItem)
        Me.PanelControl1.Controls.Add(Me.YearLabelControl)
        Me.PanelControl1.Controls.Add(Me.SearchBarButtonItem)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1182, 39)
        Me.PanelControl1.TabIndex = 0
        '
        'MonthBarEditItem
        '
        Me.MonthBarEditItem.Location = New System.Drawing.Point(137, 7)
        Me.MonthBarEditItem.Name = "MonthBarEditItem"
        Me.MonthBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MonthBarEditItem.Properties.Items.AddRange(New Object() {"Enero", "Febrero", "Marzo", "Abril", "Mayo", "Junio", "Julio", "Agosto", "Septiembre", "Octubre", "Noviembre", "Diciembre"})
        Me.MonthBarEditItem.Size = New System.Drawing.Size(100, 20)
        Me.MonthBarEditItem.TabIndex = 11
        '
        'MonthLabelControl
        '
        Me.MonthLabelControl.Location = New System.Drawing.Point(108, 10)
        Me.MonthLabelControl.Name = "MonthLabelControl"
        Me.MonthLabelControl.Size = New System.Drawing.Size(23, 13)
        Me.MonthLabelControl.TabIndex = 10
        Me.MonthLabelControl.Text = "Mes:"
        '
        'YearBarEditItem
        '
        Me.YearBarEditItem.EditValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.YearBarEditItem.Location = New System.Drawing.Point(41, 7)
        Me.YearBarEditItem.Name = "YearBarEditItem"
        Me.YearBarEditItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.YearBarEditItem.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.YearBarEditItem.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.YearBarEditItem.Properties.IsFloatValue = False
        Me.YearBarEditItem.Properties.Mask.EditMask = "N00"
        Me.YearBarEditItem.Properties.MaxLength = 4
        Me.YearBarEditItem.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.YearBarEditItem.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.YearBarEditItem.Size = New System.Drawing.Size(61, 20)
        Me.YearBarEditItem.TabIndex = 9
        '
        'YearLabelControl
        '
        Me.YearLabelControl.Location = New System.Drawing.Point(12, 10)
        Me.YearLabelControl.Name = "YearLabelControl"
        Me.YearLabelControl.Size = New System.Drawing.Size(23, 13)
        Me.YearLabelControl.TabIndex = 8
        Me.YearLabelControl.Text = "Año:"
        '
        'SearchBarButtonItem
        '
        Me.SearchBarButtonItem.Location = New System.Drawing.Point(243, 6)
        Me.SearchBarButtonItem.Name = "SearchBarButtonItem"
        Me.SearchBarButtonItem.Size = New System.Drawing.Size(75, 23)
        Me.SearchBarButtonItem.TabIndex = 7
        Me.SearchBarButtonItem.Text = "Buscar"
        '
        'bbtnAutoFilter
        '
        Me.bbtnAutoFilter.Caption = "Filtro"
        Me.bbtnAutoFilter.Id = 30
        Me.bbtnAutoFilter.ImageOptions.ImageIndex = 1
        Me.bbtnAutoFilter.Name = "bbtnAutoFilter"
        '
        'XtraProgressControl1
        '
        Me.XtraProgressControl1.Location = New System.Drawing.Point(315, 133)
        Me.XtraProgressControl1.MaxValue = 100
        Me.XtraProgressControl1.MinValue = 0
        Me.XtraProgressControl1.Name = "XtraProgressControl1"
        Me.XtraProgressControl1.ShowPorcentage = False
        Me.XtraProgressControl1.Size = New System.Drawing.Size(150, 150)
        Me.XtraProgressControl1.Step = 0
        Me.XtraProgressControl1.TabIndex = 7
        Me.XtraProgressControl1.Value = 0
        '
        'GridControl2
        '
        Me.GridControl2.Location = New System.Drawing.Point(0, 404)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.MenuManager = Me.RibbonControl
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(12, 10)
        Me.GridControl2.TabIndex = 8
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        Me.GridControl2.Visible = False
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        '
        'ProgressPanel1
        '
        Me.ProgressPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ProgressPanel1.Appearance.Options.UseBackColor = True
        Me.ProgressPanel1.AppearanceCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.ProgressPanel1.AppearanceCaption.Options.UseFont = True
        Me.ProgressPanel1.AppearanceDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ProgressPanel1.AppearanceDescription.Options.UseFont = True
        Me.ProgressPanel1.Caption = "Espere un momento"
        Me.ProgressPanel1.Description = "Validando Facturas ..."
        Me.ProgressPanel1.Location = New System.Drawing.Point(471, 180)
        Me.ProgressPanel1.Name = "ProgressPanel1"
        Me.ProgressPanel1.Size = New System.Drawing.Size(312, 67)
        Me.ProgressPanel1.TabIndex = 9
        Me.ProgressPanel1.Text = "ProgressPanel1"
        Me.ProgressPanel1.UseWaitCursor = True
        Me.ProgressPanel1.Visible = False
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'ReceivedInvoicesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(1182, 579)
        Me.DescripcionFormulario = "Formulario que muestra los comprobantes recibidos de los proveedores."
        Me.FechaCreacionFormulario = New Date(2019, 5, 14, 0, 0, 0, 0)
        Me.FechaModificacionFormulario = New Date(2019, 5, 15, 17, 54, 16, 0)
        Me.IconOptions.Icon = CType(resources.GetObject("ReceivedInvoicesForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ReceivedInvoicesForm"
        Me.ProgramadorAutor = "Ing. Autor Ejemplo"
        Me.ProgramadorUltimaModificación = "Ing. Editor Ejemplo"
        Me.Text = " "
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientPanel.ResumeLayout(False)
        CType(Me.GeneralSmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PCanceladosRepositoryItemCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_PUUIDGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_RelGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_PIdGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_PFechaGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_ImporteGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_PSerieGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_PBookGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_FolioNumberGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_IsCancelledGridColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AdvBandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PagadoImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.MonthBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearBarEditItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
