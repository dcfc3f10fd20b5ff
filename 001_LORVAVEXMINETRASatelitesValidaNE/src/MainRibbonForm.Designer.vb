Partial Class MainRibbonForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainRibbonForm))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem3 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem5 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem6 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip4 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem7 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem4 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem8 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip5 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem9 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem5 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem10 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip6 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem11 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem6 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem12 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip7 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem13 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem7 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem14 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip8 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem15 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem8 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem16 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip9 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem17 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem9 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem18 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip10 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem19 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem10 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem10 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem20 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip11 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem21 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem11 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem11 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem22 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip12 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem23 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem12 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem12 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem24 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip13 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem25 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem13 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipTitleItem26 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip14 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem27 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem14 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem14 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem28 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip15 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem29 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem15 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem15 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem30 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip16 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem31 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem16 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem16 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem32 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip17 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem33 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem17 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem17 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem34 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip18 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem35 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem18 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem18 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem36 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip19 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem37 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem19 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem19 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem38 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip20 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem39 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem20 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem20 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem40 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip21 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem41 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem21 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem21 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem42 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip22 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem43 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem22 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem22 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem44 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip23 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem45 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem23 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem23 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem46 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip24 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem47 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem24 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem24 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem48 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim SuperToolTip25 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem49 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipItem25 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem25 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipTitleItem50 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.ReglasImpresionBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConfigReciboNetBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.AsistConfigInicialRecibonetBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConfigReglasImpresionBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.FormatosImpresionBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.MonitorInterfaseBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem7 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem8 = New DevExpress.XtraBars.BarSubItem()
        Me.rbbtnNueva = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnPendienteEmitir = New DevExpress.XtraBars.BarButtonItem()
        Me.PendienteEnvioBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ManagerBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.PrefacturasFijasBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.RetencionesFormButton = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnSalidaInventarios = New DevExpress.XtraBars.BarButtonItem()
        Me.NuevaPrefacturaBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.AnticiposPendientesEmitirBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem9 = New DevExpress.XtraBars.BarSubItem()
        Me.rbbtnEmitidas = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnCanceladas = New DevExpress.XtraBars.BarButtonItem()
        Me.RetencionesEmitidasFormButton = New DevExpress.XtraBars.BarButtonItem()
        Me.PagosEmitidasFormButton = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasCanceladasBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasCreditosBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.MonitorCancelacionesBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnSatFile = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem()
        Me.ChkVerificationBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.IVADetBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AddendaBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ListadoCertificadoBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ListaSellosFoliosBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ListaFoliosSATBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportacionExcelPrefacturasBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportacionPrefacturasExcelBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportacionFacturasExcelInterfaseBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportacionFacturasExcelInterfaseTMPBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ImportacionFacturasExcelInterfase2018BButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.AcualizacionSellosFoliosSATBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.DescargaCertificadosBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.InterfaseAlphamicrosBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem11 = New DevExpress.XtraBars.BarSubItem()
        Me.CFDIFacturakBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ReselloBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ReconstruirPrefacturaBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ParametrosUsoBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem23 = New DevExpress.XtraBars.BarSubItem()
        Me.ImportArchivoExcelMiveViaBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem24 = New DevExpress.XtraBars.BarSubItem()
        Me.ImportArchivosExcelBellaLiaBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem25 = New DevExpress.XtraBars.BarSubItem()
        Me.FacturasEmitidasSelneliaBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem26 = New DevExpress.XtraBars.BarSubItem()
        Me.PendientesEmitirBelsarelBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem27 = New DevExpress.XtraBars.BarSubItem()
        Me.PendientesEmitirGalbedexBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem28 = New DevExpress.XtraBars.BarSubItem()
        Me.EstacionamientoGarberexBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem29 = New DevExpress.XtraBars.BarSubItem()
        Me.BrisavanRegencyMeridaBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem31 = New DevExpress.XtraBars.BarSubItem()
        Me.ConectorFacturakAlbedorBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConectorReciboNetAlbedorBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.SmallImageStatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.rbbtnPendienteEnvio = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnSalir1 = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnSalir2 = New DevExpress.XtraBars.BarButtonItem()
        Me.rbbtnSalir = New DevExpress.XtraBars.BarButtonItem()
        Me.blblForma = New DevExpress.XtraBars.BarStaticItem()
        Me.blblVersion = New DevExpress.XtraBars.BarStaticItem()
        Me.blblUsuario = New DevExpress.XtraBars.BarStaticItem()
        Me.blblProyecto = New DevExpress.XtraBars.BarStaticItem()
        Me.ImportCFDBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ReceivedInvoicesBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.AntPendXEmitBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem6 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem10 = New DevExpress.XtraBars.BarSubItem()
        Me.SelectEsquemaImportDocumentBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConfigGralValidaNetBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.AsistConfigInicialValidanetBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemConf_Fac_rec = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasRecibidasBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasRecibidas2BButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasRecibidas3BButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.FacturasRecibidas4BButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConectorValidaNetSAPEvnerenBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConectorValidaNetAlbedorBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ConectorValidaNetDorvovikBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.CHKValidaNetBButtonItm = New DevExpress.XtraBars.BarButtonItem()
        Me.ClientesMenuBSubItm = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem12 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem13 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem14 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem15 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem16 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem17 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem18 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem19 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem20 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem21 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem22 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem30 = New DevExpress.XtraBars.BarSubItem()
        Me.BarSubItem32 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemReTimbrado = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemPrePagos = New DevExpress.XtraBars.BarButtonItem()
        Me.UsuariosAgrupacionBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ReconstruccionTablasBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemFacturasRecib = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemUsuarioControl = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImage = New DevExpress.Utils.ImageCollection(Me.components)
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.ProcessesRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.ProcessesRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.DescargarCatalogosCfdi33BarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallImageStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.PopupMenu1
        Me.RibbonControl.ApplicationButtonImageOptions.Image = CType(resources.GetObject("RibbonControl.ApplicationButtonImageOptions.Image"), System.Drawing.Image)
        Me.RibbonControl.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {New DevExpress.XtraBars.BarManagerCategory("Configuracion", New System.Guid("ccb65908-327c-4036-891c-b54813d313a6")), New DevExpress.XtraBars.BarManagerCategory("Operacion", New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")), New DevExpress.XtraBars.BarManagerCategory("SatatusBar", New System.Guid("870e6238-ab15-4dd4-9005-0f1d5e785e1e"))})
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.Images = Me.SmallImageStatus
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.RibbonControl.SearchEditItem, Me.rbbtnNueva, Me.rbbtnPendienteEmitir, Me.rbbtnPendienteEnvio, Me.rbbtnEmitidas, Me.rbbtnCanceladas, Me.rbbtnSatFile, Me.rbbtnSalir1, Me.rbbtnSalir2, Me.rbbtnSalir, Me.blblForma, Me.blblVersion, Me.blblUsuario, Me.blblProyecto, Me.BarSubItem1, Me.IVADetBarButtonItem, Me.ChkVerificationBarButtonItem, Me.ImportCFDBarButtonItem, Me.AddendaBarButtonItem, Me.ReceivedInvoicesBarButtonItem, Me.PendienteEnvioBarButtonItem, Me.CFDIFacturakBarButtonItem, Me.ManagerBarButtonItem, Me.PrefacturasFijasBarButtonItem, Me.ImportBarButtonItem, Me.ReselloBarButtonItem, Me.BarButtonItem1, Me.RetencionesFormButton, Me.RetencionesEmitidasFormButton, Me.rbbtnSalidaInventarios, Me.PagosEmitidasFormButton, Me.ReconstruirPrefacturaBarButtonItem, Me.AntPendXEmitBarButtonItem, Me.BarSubItem2, Me.BarSubItem3, Me.BarSubItem4, Me.BarSubItem5, Me.BarButtonItem2, Me.BarSubItem6, Me.BarSubItem7, Me.BarSubItem8, Me.BarSubItem9, Me.BarSubItem10, Me.BarSubItem11, Me.ListadoCertificadoBButtonItm, Me.ListaSellosFoliosBButtonItm, Me.ListaFoliosSATBButtonItm, Me.ReglasImpresionBButtonItm, Me.ConfigGralValidaNetBButtonItm, Me.ConfigReciboNetBButtonItm, Me.AsistConfigInicialValidanetBButtonItm, Me.AsistConfigInicialRecibonetBButtonItm, Me.ImportacionExcelPrefacturasBButtonItm, Me.FacturasCanceladasBButtonItm, Me.FacturasRecibidasBButtonItm, Me.FacturasRecibidas2BButtonItm, Me.InterfaseAlphamicrosBButtonItm, Me.NuevaPrefacturaBButtonItm, Me.SelectEsquemaImportDocumentBButtonItm, Me.ConfigReglasImpresionBButtonItm, Me.FormatosImpresionBButtonItm, Me.FacturasRecibidas3BButtonItm, Me.FacturasRecibidas4BButtonItm, Me.ImportacionPrefacturasExcelBButtonItm, Me.ImportArchivoExcelMiveViaBButtonItm, Me.ImportArchivosExcelBellaLiaBButtonItm, Me.ImportacionFacturasExcelInterfaseBButtonItm, Me.ImportacionFacturasExcelInterfaseTMPBButtonItm, Me.ImportacionFacturasExcelInterfase2018BButtonItm, Me.FacturasEmitidasSelneliaBButtonItm, Me.PendientesEmitirBelsarelBButtonItm, Me.PendientesEmitirGalbedexBButtonItm, Me.EstacionamientoGarberexBButtonItm, Me.BrisavanRegencyMeridaBButtonItm, Me.MonitorInterfaseBButtonItm, Me.ConectorValidaNetSAPEvnerenBButtonItm, Me.ConectorValidaNetAlbedorBButtonItm, Me.ConectorFacturakAlbedorBButtonItm, Me.ConectorReciboNetAlbedorBButtonItm, Me.ConectorValidaNetDorvovikBButtonItm, Me.AcualizacionSellosFoliosSATBButtonItm, Me.DescargaCertificadosBButtonItm, Me.FacturasCreditosBButtonItm, Me.CHKValidaNetBButtonItm, Me.AnticiposPendientesEmitirBButtonItm, Me.ClientesMenuBSubItm, Me.BarSubItem12, Me.BarSubItem13, Me.BarSubItem14, Me.BarSubItem15, Me.BarSubItem16, Me.BarSubItem17, Me.BarSubItem18, Me.BarSubItem19, Me.BarSubItem20, Me.BarSubItem21, Me.BarSubItem22, Me.BarSubItem23, Me.BarSubItem24, Me.BarSubItem25, Me.BarSubItem26, Me.BarSubItem27, Me.BarSubItem28, Me.BarSubItem29, Me.BarSubItem30, Me.BarSubItem31, Me.BarSubItem32, Me.ParametrosUsoBarButtonItem, Me.BarButtonItem4, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItemConf_Fac_rec, Me.BarButtonItemReTimbrado, Me.MonitorCancelacionesBarButtonItem, Me.BarButtonItemPrePagos, Me.UsuariosAgrupacionBarButtonItem, Me.ReconstruccionTablasBarButtonItem, Me.BarButtonItem8, Me.BarButtonItem3, Me.BarButtonItem9, Me.BarButtonItemFacturasRecib, Me.BarButtonItemUsuarioControl})
        Me.RibbonControl.LargeImages = Me.LargeImage
        Me.RibbonControl.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl.MaxItemId = 228
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPage2, Me.ProcessesRibbonPage})
        Me.RibbonControl.Size = New System.Drawing.Size(615, 143)
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        '
        'PopupMenu1
        '
        Me.PopupMenu1.ItemLinks.Add(Me.BarSubItem2)
        Me.PopupMenu1.ItemLinks.Add(Me.BarSubItem3)
        Me.PopupMenu1.ItemLinks.Add(Me.BarSubItem4)
        Me.PopupMenu1.ItemLinks.Add(Me.BarSubItem5)
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu1.Ribbon = Me.RibbonControl
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Configuración"
        Me.BarSubItem2.Id = 131
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ReglasImpresionBButtonItm, "S. Reglas de Impresión [AAJ2]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConfigReciboNetBButtonItm, "T. Configuración ReciboNet [AAK2]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.AsistConfigInicialRecibonetBButtonItm, "U. Asistente Config Inicial ReciboNet [AALA]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConfigReglasImpresionBButtonItm, "V. Config Reglas de Impresión [RI, 70]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.FormatosImpresionBButtonItm, "W. Formatos Impresión [FI, 71]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.MonitorInterfaseBButtonItm, "X. Monitor Interfase [76]")})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "J.  Configuración Addenda"
        Me.BarButtonItem2.Id = 135
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'ReglasImpresionBButtonItm
        '
        Me.ReglasImpresionBButtonItm.Caption = "Reglas de Impresión [AAJ2]"
        Me.ReglasImpresionBButtonItm.Id = 146
        Me.ReglasImpresionBButtonItm.Name = "ReglasImpresionBButtonItm"
        '
        'ConfigReciboNetBButtonItm
        '
        Me.ConfigReciboNetBButtonItm.Caption = "Configuración ReciboNet [AAK2]"
        Me.ConfigReciboNetBButtonItm.Id = 148
        Me.ConfigReciboNetBButtonItm.Name = "ConfigReciboNetBButtonItm"
        '
        'AsistConfigInicialRecibonetBButtonItm
        '
        Me.AsistConfigInicialRecibonetBButtonItm.Caption = "Asistente Config Inicial ReciboNet [AALA]"
        Me.AsistConfigInicialRecibonetBButtonItm.Id = 150
        Me.AsistConfigInicialRecibonetBButtonItm.Name = "AsistConfigInicialRecibonetBButtonItm"
        '
        'ConfigReglasImpresionBButtonItm
        '
        Me.ConfigReglasImpresionBButtonItm.Caption = "Config Reglas de Impresión [RI, 70]"
        Me.ConfigReglasImpresionBButtonItm.Id = 158
        Me.ConfigReglasImpresionBButtonItm.Name = "ConfigReglasImpresionBButtonItm"
        '
        'FormatosImpresionBButtonItm
        '
        Me.FormatosImpresionBButtonItm.Caption = "Formatos Impresión [FI, 71]"
        Me.FormatosImpresionBButtonItm.Id = 159
        Me.FormatosImpresionBButtonItm.Name = "FormatosImpresionBButtonItm"
        '
        'MonitorInterfaseBButtonItm
        '
        Me.MonitorInterfaseBButtonItm.Caption = "Monitor Interfase [76]"
        Me.MonitorInterfaseBButtonItm.Id = 173
        Me.MonitorInterfaseBButtonItm.Name = "MonitorInterfaseBButtonItm"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Operación"
        Me.BarSubItem3.Id = 132
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.BarSubItem1, " Catálogos"), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem7), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnSatFile, "A. Archivo SAT [CCD]")})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "&B. Catálogos"
        Me.BarSubItem1.Id = 37
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarSubItem7
        '
        Me.BarSubItem7.Caption = "Facturación"
        Me.BarSubItem7.Id = 137
        Me.BarSubItem7.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem8), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem9)})
        Me.BarSubItem7.Name = "BarSubItem7"
        '
        'BarSubItem8
        '
        Me.BarSubItem8.Caption = "Facturación"
        Me.BarSubItem8.Id = 138
        Me.BarSubItem8.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnNueva, "A. Nueva Factura [CA]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnPendienteEmitir, "B. Pendientes Emitir [CB, 50]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.PendienteEnvioBarButtonItem, "C. Pendientes por Enviar [CCA]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ManagerBarButtonItem, "D. Administrador de Facturas [CCAB]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.PrefacturasFijasBarButtonItem, "E. Prefacturas Fijas [XFEC8400]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportBarButtonItem, "F. Importacion a prefacturas"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.RetencionesFormButton, "G. Retenciones [XFEC870010]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnSalidaInventarios, "H. Salida de Inventarios [XFEC760010]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.NuevaPrefacturaBButtonItm, "I.   Nueva Prefactura [130110]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.AnticiposPendientesEmitirBButtonItm, "J.  Anticipos Pendientes por Emitir [ANTPXE]")})
        Me.BarSubItem8.Name = "BarSubItem8"
        '
        'rbbtnNueva
        '
        Me.rbbtnNueva.Caption = "Nueva Factura"
        Me.rbbtnNueva.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnNueva.Id = 5
        Me.rbbtnNueva.ImageOptions.LargeImageIndex = 0
        Me.rbbtnNueva.Name = "rbbtnNueva"
        ToolTipTitleItem1.Text = "Nueva Factura"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = "Esta opción abre un formulario en el cual le permite seleccionar la serie con la q" &
    "ue se desea crear una nueva prefactura."
        ToolTipTitleItem2.LeftIndent = 6
        ToolTipTitleItem2.Text = "RalleNia"
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipTitleItem2)
        Me.rbbtnNueva.SuperTip = SuperToolTip1
        '
        'rbbtnPendienteEmitir
        '
        Me.rbbtnPendienteEmitir.Caption = "Pendientes Emitir"
        Me.rbbtnPendienteEmitir.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnPendienteEmitir.Id = 6
        Me.rbbtnPendienteEmitir.ImageOptions.LargeImageIndex = 1
        Me.rbbtnPendienteEmitir.Name = "rbbtnPendienteEmitir"
        ToolTipTitleItem3.Text = "Pendientes Emitir"
        ToolTipItem2.LeftIndent = 6
        ToolTipItem2.Text = "Permite Visualizar/Administrar todas las prefacturas creadas y aun sin timbrar."
        ToolTipTitleItem4.LeftIndent = 6
        ToolTipTitleItem4.Text = "RalleNia"
        SuperToolTip2.Items.Add(ToolTipTitleItem3)
        SuperToolTip2.Items.Add(ToolTipItem2)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipTitleItem4)
        Me.rbbtnPendienteEmitir.SuperTip = SuperToolTip2
        '
        'PendienteEnvioBarButtonItem
        '
        Me.PendienteEnvioBarButtonItem.Caption = "Pendientes por Enviar"
        Me.PendienteEnvioBarButtonItem.Id = 57
        Me.PendienteEnvioBarButtonItem.ImageOptions.LargeImageIndex = 2
        Me.PendienteEnvioBarButtonItem.Name = "PendienteEnvioBarButtonItem"
        ToolTipTitleItem5.Text = "Pendientes por Enviar"
        ToolTipItem3.LeftIndent = 6
        ToolTipItem3.Text = "Permite Visualizar/Enviar por correo las facturas timbradas."
        ToolTipTitleItem6.LeftIndent = 6
        ToolTipTitleItem6.Text = "RalleNia"
        SuperToolTip3.Items.Add(ToolTipTitleItem5)
        SuperToolTip3.Items.Add(ToolTipItem3)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipTitleItem6)
        Me.PendienteEnvioBarButtonItem.SuperTip = SuperToolTip3
        '
        'ManagerBarButtonItem
        '
        Me.ManagerBarButtonItem.Caption = "Administrador de Facturas"
        Me.ManagerBarButtonItem.Id = 63
        Me.ManagerBarButtonItem.ImageOptions.LargeImageIndex = 28
        Me.ManagerBarButtonItem.Name = "ManagerBarButtonItem"
        ToolTipTitleItem7.Text = "Administrador de Facturas"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Esta opción permite realizar procesos de facturacion en una misma ventana."
        ToolTipTitleItem8.LeftIndent = 6
        ToolTipTitleItem8.Text = "RalleNia"
        SuperToolTip4.Items.Add(ToolTipTitleItem7)
        SuperToolTip4.Items.Add(ToolTipItem4)
        SuperToolTip4.Items.Add(ToolTipSeparatorItem4)
        SuperToolTip4.Items.Add(ToolTipTitleItem8)
        Me.ManagerBarButtonItem.SuperTip = SuperToolTip4
        '
        'PrefacturasFijasBarButtonItem
        '
        Me.PrefacturasFijasBarButtonItem.Caption = "Prefacturas Fijas"
        Me.PrefacturasFijasBarButtonItem.Id = 64
        Me.PrefacturasFijasBarButtonItem.ImageOptions.LargeImageIndex = 1
        Me.PrefacturasFijasBarButtonItem.Name = "PrefacturasFijasBarButtonItem"
        ToolTipTitleItem9.Text = "Prefacturas Fijas"
        ToolTipItem5.LeftIndent = 6
        ToolTipItem5.Text = "Abre la pantalla que permite ver las prefacturas que se configuraron como prefact" &
    "uras fijas."
        ToolTipTitleItem10.LeftIndent = 6
        ToolTipTitleItem10.Text = "RalleNia"
        SuperToolTip5.Items.Add(ToolTipTitleItem9)
        SuperToolTip5.Items.Add(ToolTipItem5)
        SuperToolTip5.Items.Add(ToolTipSeparatorItem5)
        SuperToolTip5.Items.Add(ToolTipTitleItem10)
        Me.PrefacturasFijasBarButtonItem.SuperTip = SuperToolTip5
        '
        'ImportBarButtonItem
        '
        Me.ImportBarButtonItem.Caption = "Importacion a prefacturas"
        Me.ImportBarButtonItem.Id = 65
        Me.ImportBarButtonItem.ImageOptions.LargeImageIndex = 29
        Me.ImportBarButtonItem.Name = "ImportBarButtonItem"
        ToolTipTitleItem11.Text = "Importación a prefacturas"
        ToolTipItem6.LeftIndent = 6
        ToolTipItem6.Text = "Permite importar facturas apartir de un formato de excel (.xls)"
        ToolTipTitleItem12.LeftIndent = 6
        ToolTipTitleItem12.Text = "RalleNia"
        SuperToolTip6.Items.Add(ToolTipTitleItem11)
        SuperToolTip6.Items.Add(ToolTipItem6)
        SuperToolTip6.Items.Add(ToolTipSeparatorItem6)
        SuperToolTip6.Items.Add(ToolTipTitleItem12)
        Me.ImportBarButtonItem.SuperTip = SuperToolTip6
        '
        'RetencionesFormButton
        '
        Me.RetencionesFormButton.Caption = "Retenciones"
        Me.RetencionesFormButton.Id = 70
        Me.RetencionesFormButton.ImageOptions.LargeImageIndex = 1
        Me.RetencionesFormButton.Name = "RetencionesFormButton"
        ToolTipTitleItem13.Text = "Retenciones"
        ToolTipItem7.LeftIndent = 6
        ToolTipItem7.Text = "Mediante esta opción podrá capturar los datos necesarios para registrar las Reten" &
    "ciones."
        ToolTipTitleItem14.LeftIndent = 6
        ToolTipTitleItem14.Text = "RalleNia"
        SuperToolTip7.Items.Add(ToolTipTitleItem13)
        SuperToolTip7.Items.Add(ToolTipItem7)
        SuperToolTip7.Items.Add(ToolTipSeparatorItem7)
        SuperToolTip7.Items.Add(ToolTipTitleItem14)
        Me.RetencionesFormButton.SuperTip = SuperToolTip7
        '
        'rbbtnSalidaInventarios
        '
        Me.rbbtnSalidaInventarios.Caption = "Salida de Inventarios"
        Me.rbbtnSalidaInventarios.Id = 73
        Me.rbbtnSalidaInventarios.ImageOptions.LargeImageIndex = 14
        Me.rbbtnSalidaInventarios.Name = "rbbtnSalidaInventarios"
        ToolTipTitleItem15.Text = "Salida de Inventarios"
        ToolTipItem8.LeftIndent = 6
        ToolTipItem8.Text = "Permite visualizar facturas emitidas con el fin de generar salidas de almacén."
        ToolTipTitleItem16.LeftIndent = 6
        ToolTipTitleItem16.Text = "RalleNia"
        SuperToolTip8.Items.Add(ToolTipTitleItem15)
        SuperToolTip8.Items.Add(ToolTipItem8)
        SuperToolTip8.Items.Add(ToolTipSeparatorItem8)
        SuperToolTip8.Items.Add(ToolTipTitleItem16)
        Me.rbbtnSalidaInventarios.SuperTip = SuperToolTip8
        '
        'NuevaPrefacturaBButtonItm
        '
        Me.NuevaPrefacturaBButtonItm.Caption = "Nueva Prefactura [130110]"
        Me.NuevaPrefacturaBButtonItm.Id = 156
        Me.NuevaPrefacturaBButtonItm.Name = "NuevaPrefacturaBButtonItm"
        '
        'AnticiposPendientesEmitirBButtonItm
        '
        Me.AnticiposPendientesEmitirBButtonItm.Caption = "Anticipos Pendientes por Emitir [ANTPXE]"
        Me.AnticiposPendientesEmitirBButtonItm.Id = 183
        Me.AnticiposPendientesEmitirBButtonItm.Name = "AnticiposPendientesEmitirBButtonItm"
        '
        'BarSubItem9
        '
        Me.BarSubItem9.Caption = "Consulta"
        Me.BarSubItem9.Id = 139
        Me.BarSubItem9.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnEmitidas, "A. Facturas Emitidas [CCB]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.rbbtnCanceladas, "B. Facturas Canceladas [CCC]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.RetencionesEmitidasFormButton, "C. Retenciones " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Emitidas"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.PagosEmitidasFormButton, "D. PagosEmitidas"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.FacturasCanceladasBButtonItm, "E. Facturas Canceladas [CCC2]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.FacturasCreditosBButtonItm, "F. Facturas de los Créditos [XFEC500610]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.MonitorCancelacionesBarButtonItem, "G.Monitor Cancelaciones [MCAN]")})
        Me.BarSubItem9.Name = "BarSubItem9"
        '
        'rbbtnEmitidas
        '
        Me.rbbtnEmitidas.Caption = "Facturas Emitidas"
        Me.rbbtnEmitidas.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnEmitidas.Id = 8
        Me.rbbtnEmitidas.ImageOptions.LargeImageIndex = 3
        Me.rbbtnEmitidas.Name = "rbbtnEmitidas"
        ToolTipTitleItem17.Text = "Facturas Emitidas"
        ToolTipItem9.LeftIndent = 6
        ToolTipItem9.Text = "Esta opción permite visualizar las facturas emitidas por mes."
        ToolTipTitleItem18.LeftIndent = 6
        ToolTipTitleItem18.Text = "RalleNia"
        SuperToolTip9.Items.Add(ToolTipTitleItem17)
        SuperToolTip9.Items.Add(ToolTipItem9)
        SuperToolTip9.Items.Add(ToolTipSeparatorItem9)
        SuperToolTip9.Items.Add(ToolTipTitleItem18)
        Me.rbbtnEmitidas.SuperTip = SuperToolTip9
        '
        'rbbtnCanceladas
        '
        Me.rbbtnCanceladas.Caption = "Facturas Canceladas"
        Me.rbbtnCanceladas.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnCanceladas.Id = 9
        Me.rbbtnCanceladas.ImageOptions.LargeImageIndex = 4
        Me.rbbtnCanceladas.Name = "rbbtnCanceladas"
        ToolTipTitleItem19.Text = "Facturas Canceladas"
        ToolTipItem10.LeftIndent = 6
        ToolTipItem10.Text = "Permite visualizar las facturas canceladas."
        ToolTipTitleItem20.LeftIndent = 6
        ToolTipTitleItem20.Text = "RalleNia"
        SuperToolTip10.Items.Add(ToolTipTitleItem19)
        SuperToolTip10.Items.Add(ToolTipItem10)
        SuperToolTip10.Items.Add(ToolTipSeparatorItem10)
        SuperToolTip10.Items.Add(ToolTipTitleItem20)
        Me.rbbtnCanceladas.SuperTip = SuperToolTip10
        '
        'RetencionesEmitidasFormButton
        '
        Me.RetencionesEmitidasFormButton.Caption = "Retenciones " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Emitidas"
        Me.RetencionesEmitidasFormButton.Id = 71
        Me.RetencionesEmitidasFormButton.ImageOptions.LargeImageIndex = 3
        Me.RetencionesEmitidasFormButton.Name = "RetencionesEmitidasFormButton"
        ToolTipTitleItem21.Text = "Retenciones Emitidas"
        ToolTipItem11.LeftIndent = 6
        ToolTipItem11.Text = "Permite visualizar las Retenciones Emitidas."
        ToolTipTitleItem22.LeftIndent = 6
        ToolTipTitleItem22.Text = "RalleNia"
        SuperToolTip11.Items.Add(ToolTipTitleItem21)
        SuperToolTip11.Items.Add(ToolTipItem11)
        SuperToolTip11.Items.Add(ToolTipSeparatorItem11)
        SuperToolTip11.Items.Add(ToolTipTitleItem22)
        Me.RetencionesEmitidasFormButton.SuperTip = SuperToolTip11
        '
        'PagosEmitidasFormButton
        '
        Me.PagosEmitidasFormButton.Caption = "PagosEmitidas"
        Me.PagosEmitidasFormButton.Id = 122
        Me.PagosEmitidasFormButton.ImageOptions.LargeImageIndex = 33
        Me.PagosEmitidasFormButton.Name = "PagosEmitidasFormButton"
        ToolTipTitleItem23.Text = "Pagos Emitidos"
        ToolTipItem12.LeftIndent = 6
        ToolTipItem12.Text = "Permite administrar los pagos emitidos por mes."
        ToolTipTitleItem24.LeftIndent = 6
        ToolTipTitleItem24.Text = "RalleNia"
        SuperToolTip12.Items.Add(ToolTipTitleItem23)
        SuperToolTip12.Items.Add(ToolTipItem12)
        SuperToolTip12.Items.Add(ToolTipSeparatorItem12)
        SuperToolTip12.Items.Add(ToolTipTitleItem24)
        Me.PagosEmitidasFormButton.SuperTip = SuperToolTip12
        '
        'FacturasCanceladasBButtonItm
        '
        Me.FacturasCanceladasBButtonItm.Caption = "Facturas Canceladas [CCC2]"
        Me.FacturasCanceladasBButtonItm.Id = 152
        Me.FacturasCanceladasBButtonItm.Name = "FacturasCanceladasBButtonItm"
        '
        'FacturasCreditosBButtonItm
        '
        Me.FacturasCreditosBButtonItm.Caption = "Facturas de los Créditos [XFEC500610]"
        Me.FacturasCreditosBButtonItm.Id = 181
        Me.FacturasCreditosBButtonItm.Name = "FacturasCreditosBButtonItm"
        '
        'MonitorCancelacionesBarButtonItem
        '
        Me.MonitorCancelacionesBarButtonItem.Caption = "Monitor Cancelaciones [MCAN]"
        Me.MonitorCancelacionesBarButtonItem.Id = 219
        Me.MonitorCancelacionesBarButtonItem.Name = "MonitorCancelacionesBarButtonItem"
        ToolTipTitleItem25.Text = "Monitor de cancelaciones"
        ToolTipItem13.LeftIndent = 6
        ToolTipItem13.Text = "Interfaz para monitorear los comprobantes que se encuentran en proceso de cancela" &
    "ción y que requieren una respuesta."
        ToolTipTitleItem26.LeftIndent = 6
        ToolTipTitleItem26.Text = "RalleNia"
        SuperToolTip13.Items.Add(ToolTipTitleItem25)
        SuperToolTip13.Items.Add(ToolTipItem13)
        SuperToolTip13.Items.Add(ToolTipTitleItem26)
        Me.MonitorCancelacionesBarButtonItem.SuperTip = SuperToolTip13
        '
        'rbbtnSatFile
        '
        Me.rbbtnSatFile.Caption = "Archivo SAT"
        Me.rbbtnSatFile.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnSatFile.Id = 10
        Me.rbbtnSatFile.ImageOptions.LargeImageIndex = 5
        Me.rbbtnSatFile.Name = "rbbtnSatFile"
        ToolTipTitleItem27.Text = "Archvo SAT"
        ToolTipItem14.LeftIndent = 6
        ToolTipItem14.Text = "Esta opción permite exportar a un archivo de texto la información de los comproba" &
    "ntes del mes seleccionado."
        ToolTipTitleItem28.LeftIndent = 6
        ToolTipTitleItem28.Text = "RalleNia"
        SuperToolTip14.Items.Add(ToolTipTitleItem27)
        SuperToolTip14.Items.Add(ToolTipItem14)
        SuperToolTip14.Items.Add(ToolTipSeparatorItem14)
        SuperToolTip14.Items.Add(ToolTipTitleItem28)
        Me.rbbtnSatFile.SuperTip = SuperToolTip14
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "Procesos"
        Me.BarSubItem4.Id = 133
        Me.BarSubItem4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ChkVerificationBarButtonItem, "&B. Verificación de tablas [DC]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.IVADetBarButtonItem, "&J.  Manejo IVA en Detalle [DB]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.AddendaBarButtonItem, "&K.  Books de Addendas"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ListadoCertificadoBButtonItm, "L. Listado Certificado [AD2]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ListaSellosFoliosBButtonItm, "M. Listado Sellos y Folios SAT [AD3]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ListaFoliosSATBButtonItm, "N. Lista folios SAT [AE2]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportacionExcelPrefacturasBButtonItm, "O. Importacion de Excel a prefacturas [CCACD]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportacionPrefacturasExcelBButtonItm, "P. Importación Prefacturas de Excel [64]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportacionFacturasExcelInterfaseBButtonItm, "Q. Importación de Facturas Excel Interfase [EXL]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportacionFacturasExcelInterfaseTMPBButtonItm, "R. Importación de Facturas Excel Interfase [EXL_TMP]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportacionFacturasExcelInterfase2018BButtonItm, "S. Importación de Facturas Excel Interfase [EXL_2018]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.AcualizacionSellosFoliosSATBButtonItm, "T. Actualización de Sellos y Folios del SAT [72]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.DescargaCertificadosBButtonItm, "U. Descarga Certificados [DH]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.InterfaseAlphamicrosBButtonItm, "V. Interfase Alphamicros [GF]"), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem11)})
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'ChkVerificationBarButtonItem
        '
        Me.ChkVerificationBarButtonItem.Caption = "A. Verificación de tablas"
        Me.ChkVerificationBarButtonItem.Id = 40
        Me.ChkVerificationBarButtonItem.ImageOptions.LargeImageIndex = 7
        Me.ChkVerificationBarButtonItem.Name = "ChkVerificationBarButtonItem"
        ToolTipTitleItem29.Text = "Verificación de tablas"
        ToolTipItem15.LeftIndent = 6
        ToolTipItem15.Text = "Verifica y actualiza las tablas de Facturak."
        ToolTipTitleItem30.LeftIndent = 6
        ToolTipTitleItem30.Text = "RalleNia"
        SuperToolTip15.Items.Add(ToolTipTitleItem29)
        SuperToolTip15.Items.Add(ToolTipItem15)
        SuperToolTip15.Items.Add(ToolTipSeparatorItem15)
        SuperToolTip15.Items.Add(ToolTipTitleItem30)
        Me.ChkVerificationBarButtonItem.SuperTip = SuperToolTip15
        '
        'IVADetBarButtonItem
        '
        Me.IVADetBarButtonItem.Caption = "&B. Manejo IVA en Detalle"
        Me.IVADetBarButtonItem.Id = 39
        Me.IVADetBarButtonItem.ImageOptions.LargeImageIndex = 3
        Me.IVADetBarButtonItem.Name = "IVADetBarButtonItem"
        ToolTipTitleItem31.Text = "Manejo IVA en Detalle"
        ToolTipItem16.LeftIndent = 6
        ToolTipItem16.Text = "Esta opción permite realizar la configuración de impuestos detallada."
        ToolTipTitleItem32.LeftIndent = 6
        ToolTipTitleItem32.Text = "RalleNia"
        SuperToolTip16.Items.Add(ToolTipTitleItem31)
        SuperToolTip16.Items.Add(ToolTipItem16)
        SuperToolTip16.Items.Add(ToolTipSeparatorItem16)
        SuperToolTip16.Items.Add(ToolTipTitleItem32)
        Me.IVADetBarButtonItem.SuperTip = SuperToolTip16
        '
        'AddendaBarButtonItem
        '
        Me.AddendaBarButtonItem.Caption = "&D.  Books de Addendas"
        Me.AddendaBarButtonItem.Id = 42
        Me.AddendaBarButtonItem.ImageOptions.LargeImageIndex = 0
        Me.AddendaBarButtonItem.Name = "AddendaBarButtonItem"
        ToolTipTitleItem33.Text = "Books de Addenda"
        ToolTipItem17.LeftIndent = 6
        ToolTipItem17.Text = "Permite seleccionar la addenda que se quiere configurar o verificar"
        ToolTipTitleItem34.LeftIndent = 6
        ToolTipTitleItem34.Text = "RalleNia"
        SuperToolTip17.Items.Add(ToolTipTitleItem33)
        SuperToolTip17.Items.Add(ToolTipItem17)
        SuperToolTip17.Items.Add(ToolTipSeparatorItem17)
        SuperToolTip17.Items.Add(ToolTipTitleItem34)
        Me.AddendaBarButtonItem.SuperTip = SuperToolTip17
        '
        'ListadoCertificadoBButtonItm
        '
        Me.ListadoCertificadoBButtonItm.Caption = "Listado Certificado [AD2]"
        Me.ListadoCertificadoBButtonItm.Id = 143
        Me.ListadoCertificadoBButtonItm.Name = "ListadoCertificadoBButtonItm"
        '
        'ListaSellosFoliosBButtonItm
        '
        Me.ListaSellosFoliosBButtonItm.Caption = "Listado Sellos y Folios SAT [AD3]"
        Me.ListaSellosFoliosBButtonItm.Id = 144
        Me.ListaSellosFoliosBButtonItm.Name = "ListaSellosFoliosBButtonItm"
        '
        'ListaFoliosSATBButtonItm
        '
        Me.ListaFoliosSATBButtonItm.Caption = "Lista folios SAT [AE2]"
        Me.ListaFoliosSATBButtonItm.Id = 145
        Me.ListaFoliosSATBButtonItm.Name = "ListaFoliosSATBButtonItm"
        '
        'ImportacionExcelPrefacturasBButtonItm
        '
        Me.ImportacionExcelPrefacturasBButtonItm.Caption = "Importacion de Excel a prefacturas [CCACD]"
        Me.ImportacionExcelPrefacturasBButtonItm.Id = 151
        Me.ImportacionExcelPrefacturasBButtonItm.Name = "ImportacionExcelPrefacturasBButtonItm"
        '
        'ImportacionPrefacturasExcelBButtonItm
        '
        Me.ImportacionPrefacturasExcelBButtonItm.Caption = "Importación Prefacturas de Excel [64]"
        Me.ImportacionPrefacturasExcelBButtonItm.Id = 162
        Me.ImportacionPrefacturasExcelBButtonItm.Name = "ImportacionPrefacturasExcelBButtonItm"
        '
        'ImportacionFacturasExcelInterfaseBButtonItm
        '
        Me.ImportacionFacturasExcelInterfaseBButtonItm.Caption = "Importación de Facturas Excel Interfase [EXL]"
        Me.ImportacionFacturasExcelInterfaseBButtonItm.Id = 165
        Me.ImportacionFacturasExcelInterfaseBButtonItm.Name = "ImportacionFacturasExcelInterfaseBButtonItm"
        '
        'ImportacionFacturasExcelInterfaseTMPBButtonItm
        '
        Me.ImportacionFacturasExcelInterfaseTMPBButtonItm.Caption = "Importación de Facturas Excel Interfase [EXL_TMP]"
        Me.ImportacionFacturasExcelInterfaseTMPBButtonItm.Id = 166
        Me.ImportacionFacturasExcelInterfaseTMPBButtonItm.Name = "ImportacionFacturasExcelInterfaseTMPBButtonItm"
        '
        'ImportacionFacturasExcelInterfase2018BButtonItm
        '
        Me.ImportacionFacturasExcelInterfase2018BButtonItm.Caption = "Importación de Facturas Excel Interfase [EXL_2018]"
        Me.ImportacionFacturasExcelInterfase2018BButtonItm.Id = 167
        Me.ImportacionFacturasExcelInterfase2018BButtonItm.Name = "ImportacionFacturasExcelInterfase2018BButtonItm"
        '
        'AcualizacionSellosFoliosSATBButtonItm
        '
        Me.AcualizacionSellosFoliosSATBButtonItm.Caption = "Actualización de Sellos y Folios del SAT [72]"
        Me.AcualizacionSellosFoliosSATBButtonItm.Id = 179
        Me.AcualizacionSellosFoliosSATBButtonItm.Name = "AcualizacionSellosFoliosSATBButtonItm"
        '
        'DescargaCertificadosBButtonItm
        '
        Me.DescargaCertificadosBButtonItm.Caption = "Descarga Certificados [DH]"
        Me.DescargaCertificadosBButtonItm.Id = 180
        Me.DescargaCertificadosBButtonItm.Name = "DescargaCertificadosBButtonItm"
        '
        'InterfaseAlphamicrosBButtonItm
        '
        Me.InterfaseAlphamicrosBButtonItm.Caption = "Interfase Alphamicros [GF]"
        Me.InterfaseAlphamicrosBButtonItm.Id = 155
        Me.InterfaseAlphamicrosBButtonItm.Name = "InterfaseAlphamicrosBButtonItm"
        '
        'BarSubItem11
        '
        Me.BarSubItem11.Caption = "Utilerias"
        Me.BarSubItem11.Id = 142
        Me.BarSubItem11.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.CFDIFacturakBarButtonItem, "&A. CFDI Facturak [CCB3]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ReselloBarButtonItem, "B. Resellado [66]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.BarButtonItem1, "C. Captura Complemento Notario"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ReconstruirPrefacturaBarButtonItem, "D. Reconstruir Prefactura [REPFAC]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ParametrosUsoBarButtonItem, "E. Parámetros en uso [DJ]")})
        Me.BarSubItem11.Name = "BarSubItem11"
        '
        'CFDIFacturakBarButtonItem
        '
        Me.CFDIFacturakBarButtonItem.Caption = "&A. CFDI Facturak"
        Me.CFDIFacturakBarButtonItem.Description = "Esta opcion permite ver los CFDis que se registraron en el servicio de facturak"
        Me.CFDIFacturakBarButtonItem.Id = 58
        Me.CFDIFacturakBarButtonItem.ImageOptions.LargeImageIndex = 20
        Me.CFDIFacturakBarButtonItem.Name = "CFDIFacturakBarButtonItem"
        ToolTipTitleItem35.Text = "CFDI Facturak"
        ToolTipItem18.LeftIndent = 6
        ToolTipItem18.Text = "Esta opcion le permite ver los folios registrados en el servicio de CFDI de factu" &
    "rak."
        ToolTipTitleItem36.LeftIndent = 6
        ToolTipTitleItem36.Text = "RalleNia"
        SuperToolTip18.Items.Add(ToolTipTitleItem35)
        SuperToolTip18.Items.Add(ToolTipItem18)
        SuperToolTip18.Items.Add(ToolTipSeparatorItem18)
        SuperToolTip18.Items.Add(ToolTipTitleItem36)
        Me.CFDIFacturakBarButtonItem.SuperTip = SuperToolTip18
        '
        'ReselloBarButtonItem
        '
        Me.ReselloBarButtonItem.Caption = "Resellado"
        Me.ReselloBarButtonItem.Id = 66
        Me.ReselloBarButtonItem.ImageOptions.LargeImageIndex = 30
        Me.ReselloBarButtonItem.Name = "ReselloBarButtonItem"
        ToolTipTitleItem37.Text = "Resellado"
        ToolTipItem19.LeftIndent = 6
        ToolTipItem19.Text = "Pertime resellar una factura."
        ToolTipTitleItem38.LeftIndent = 6
        ToolTipTitleItem38.Text = "RalleNia"
        SuperToolTip19.Items.Add(ToolTipTitleItem37)
        SuperToolTip19.Items.Add(ToolTipItem19)
        SuperToolTip19.Items.Add(ToolTipSeparatorItem19)
        SuperToolTip19.Items.Add(ToolTipTitleItem38)
        Me.ReselloBarButtonItem.SuperTip = SuperToolTip19
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Captura Complemento Notario"
        Me.BarButtonItem1.Id = 69
        Me.BarButtonItem1.ImageOptions.LargeImageIndex = 11
        Me.BarButtonItem1.Name = "BarButtonItem1"
        ToolTipTitleItem39.Text = "Captura Complemento Notario"
        ToolTipItem20.LeftIndent = 6
        ToolTipItem20.Text = "Esta opción permite la captura de los datos necesarios para el registro del Compl" &
    "emento Notario"
        ToolTipTitleItem40.LeftIndent = 6
        ToolTipTitleItem40.Text = "RalleNia"
        SuperToolTip20.Items.Add(ToolTipTitleItem39)
        SuperToolTip20.Items.Add(ToolTipItem20)
        SuperToolTip20.Items.Add(ToolTipSeparatorItem20)
        SuperToolTip20.Items.Add(ToolTipTitleItem40)
        Me.BarButtonItem1.SuperTip = SuperToolTip20
        '
        'ReconstruirPrefacturaBarButtonItem
        '
        Me.ReconstruirPrefacturaBarButtonItem.Caption = "Reconstruir Prefactura"
        Me.ReconstruirPrefacturaBarButtonItem.Id = 129
        Me.ReconstruirPrefacturaBarButtonItem.ImageOptions.LargeImageIndex = 34
        Me.ReconstruirPrefacturaBarButtonItem.Name = "ReconstruirPrefacturaBarButtonItem"
        ToolTipTitleItem41.Text = "Recontruir Prefactura"
        ToolTipItem21.LeftIndent = 6
        ToolTipItem21.Text = "Permite reconstruir prefacturas."
        ToolTipTitleItem42.LeftIndent = 6
        ToolTipTitleItem42.Text = "RalleNia"
        SuperToolTip21.Items.Add(ToolTipTitleItem41)
        SuperToolTip21.Items.Add(ToolTipItem21)
        SuperToolTip21.Items.Add(ToolTipSeparatorItem21)
        SuperToolTip21.Items.Add(ToolTipTitleItem42)
        Me.ReconstruirPrefacturaBarButtonItem.SuperTip = SuperToolTip21
        '
        'ParametrosUsoBarButtonItem
        '
        Me.ParametrosUsoBarButtonItem.Caption = "Parámetros en uso"
        Me.ParametrosUsoBarButtonItem.Id = 212
        Me.ParametrosUsoBarButtonItem.ImageOptions.LargeImageIndex = 35
        Me.ParametrosUsoBarButtonItem.Name = "ParametrosUsoBarButtonItem"
        ToolTipTitleItem43.Text = "Parámetros en uso"
        ToolTipItem22.LeftIndent = 6
        ToolTipItem22.Text = "Permite visualizar los parámetros que están en uso en Facturak."
        ToolTipTitleItem44.LeftIndent = 6
        ToolTipTitleItem44.Text = "RalleNia"
        SuperToolTip22.Items.Add(ToolTipTitleItem43)
        SuperToolTip22.Items.Add(ToolTipItem22)
        SuperToolTip22.Items.Add(ToolTipSeparatorItem22)
        SuperToolTip22.Items.Add(ToolTipTitleItem44)
        Me.ParametrosUsoBarButtonItem.SuperTip = SuperToolTip22
        '
        'BarSubItem5
        '
        Me.BarSubItem5.Caption = "Clientes"
        Me.BarSubItem5.Id = 134
        Me.BarSubItem5.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem23), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem24), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem25), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem26), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem27), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem28), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem29), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem31)})
        Me.BarSubItem5.Name = "BarSubItem5"
        '
        'BarSubItem23
        '
        Me.BarSubItem23.Caption = "Open and Audio"
        Me.BarSubItem23.Id = 202
        Me.BarSubItem23.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportArchivoExcelMiveViaBButtonItm, "A. Importación Archivos Excel (Open and Audio) [64.11]")})
        Me.BarSubItem23.Name = "BarSubItem23"
        '
        'ImportArchivoExcelMiveViaBButtonItm
        '
        Me.ImportArchivoExcelMiveViaBButtonItm.Caption = "Importación Archivos Excel (Open and Audio) [64.11]"
        Me.ImportArchivoExcelMiveViaBButtonItm.Id = 163
        Me.ImportArchivoExcelMiveViaBButtonItm.Name = "ImportArchivoExcelMiveViaBButtonItm"
        '
        'BarSubItem24
        '
        Me.BarSubItem24.Caption = "BellaLia"
        Me.BarSubItem24.Id = 203
        Me.BarSubItem24.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportArchivosExcelBellaLiaBButtonItm, "A. Importación Archivos Excel (BellaLia) [65]")})
        Me.BarSubItem24.Name = "BarSubItem24"
        '
        'ImportArchivosExcelBellaLiaBButtonItm
        '
        Me.ImportArchivosExcelBellaLiaBButtonItm.Caption = "Importación Archivos Excel (BellaLia) [65]"
        Me.ImportArchivosExcelBellaLiaBButtonItm.Id = 164
        Me.ImportArchivosExcelBellaLiaBButtonItm.Name = "ImportArchivosExcelBellaLiaBButtonItm"
        '
        'BarSubItem25
        '
        Me.BarSubItem25.Caption = "Selnelia"
        Me.BarSubItem25.Id = 204
        Me.BarSubItem25.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.FacturasEmitidasSelneliaBButtonItm, "A. Facturas Emitidas(Selnelia) [5401]")})
        Me.BarSubItem25.Name = "BarSubItem25"
        '
        'FacturasEmitidasSelneliaBButtonItm
        '
        Me.FacturasEmitidasSelneliaBButtonItm.Caption = "Facturas Emitidas(Selnelia) [5401]"
        Me.FacturasEmitidasSelneliaBButtonItm.Id = 168
        Me.FacturasEmitidasSelneliaBButtonItm.Name = "FacturasEmitidasSelneliaBButtonItm"
        '
        'BarSubItem26
        '
        Me.BarSubItem26.Caption = "Belsarel"
        Me.BarSubItem26.Id = 205
        Me.BarSubItem26.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.PendientesEmitirBelsarelBButtonItm, "A. Pendientes por Emitir(Belsarel) [5011]")})
        Me.BarSubItem26.Name = "BarSubItem26"
        '
        'PendientesEmitirBelsarelBButtonItm
        '
        Me.PendientesEmitirBelsarelBButtonItm.Caption = "Pendientes por Emitir(Belsarel) [5011]"
        Me.PendientesEmitirBelsarelBButtonItm.Id = 169
        Me.PendientesEmitirBelsarelBButtonItm.Name = "PendientesEmitirBelsarelBButtonItm"
        '
        'BarSubItem27
        '
        Me.BarSubItem27.Caption = "Galbedex"
        Me.BarSubItem27.Id = 206
        Me.BarSubItem27.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.PendientesEmitirGalbedexBButtonItm, "A. Pendientes por Emitir(Galbedex) [5012]")})
        Me.BarSubItem27.Name = "BarSubItem27"
        '
        'PendientesEmitirGalbedexBButtonItm
        '
        Me.PendientesEmitirGalbedexBButtonItm.Caption = "Pendientes por Emitir(Galbedex) [5012]"
        Me.PendientesEmitirGalbedexBButtonItm.Id = 170
        Me.PendientesEmitirGalbedexBButtonItm.Name = "PendientesEmitirGalbedexBButtonItm"
        '
        'BarSubItem28
        '
        Me.BarSubItem28.Caption = "Garberex"
        Me.BarSubItem28.Id = 207
        Me.BarSubItem28.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.EstacionamientoGarberexBButtonItm, "A. Pendientes por Emitir(Garberex) [5013]")})
        Me.BarSubItem28.Name = "BarSubItem28"
        '
        'EstacionamientoGarberexBButtonItm
        '
        Me.EstacionamientoGarberexBButtonItm.Caption = "Pendientes por Emitir(Garberex) [5013]"
        Me.EstacionamientoGarberexBButtonItm.Id = 171
        Me.EstacionamientoGarberexBButtonItm.Name = "EstacionamientoGarberexBButtonItm"
        '
        'BarSubItem29
        '
        Me.BarSubItem29.Caption = "Brisavan"
        Me.BarSubItem29.Id = 208
        Me.BarSubItem29.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.BrisavanRegencyMeridaBButtonItm, "A. Brisavan Regency Merida [5014]")})
        Me.BarSubItem29.Name = "BarSubItem29"
        '
        'BrisavanRegencyMeridaBButtonItm
        '
        Me.BrisavanRegencyMeridaBButtonItm.Caption = "Brisavan Regency Merida [5014]"
        Me.BrisavanRegencyMeridaBButtonItm.Id = 172
        Me.BrisavanRegencyMeridaBButtonItm.Name = "BrisavanRegencyMeridaBButtonItm"
        '
        'BarSubItem31
        '
        Me.BarSubItem31.Caption = "Albedor"
        Me.BarSubItem31.Id = 210
        Me.BarSubItem31.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConectorFacturakAlbedorBButtonItm, "A. Conector Facturak-Albedor [82.02]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConectorReciboNetAlbedorBButtonItm, "B. Conector ReciboNet-Albedor [82.03]")})
        Me.BarSubItem31.Name = "BarSubItem31"
        '
        'ConectorFacturakAlbedorBButtonItm
        '
        Me.ConectorFacturakAlbedorBButtonItm.Caption = "Conector Facturak-Albedor [82.02]"
        Me.ConectorFacturakAlbedorBButtonItm.Id = 176
        Me.ConectorFacturakAlbedorBButtonItm.Name = "ConectorFacturakAlbedorBButtonItm"
        '
        'ConectorReciboNetAlbedorBButtonItm
        '
        Me.ConectorReciboNetAlbedorBButtonItm.Caption = "Conector ReciboNet-Albedor [82.03]"
        Me.ConectorReciboNetAlbedorBButtonItm.Id = 177
        Me.ConectorReciboNetAlbedorBButtonItm.Name = "ConectorReciboNetAlbedorBButtonItm"
        '
        'SmallImageStatus
        '
        Me.SmallImageStatus.ImageSize = New System.Drawing.Size(12, 12)
        Me.SmallImageStatus.ImageStream = CType(resources.GetObject("SmallImageStatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SmallImageStatus.Images.SetKeyName(0, "User 3_12x12.png")
        Me.SmallImageStatus.Images.SetKeyName(1, "Software.png")
        Me.SmallImageStatus.Images.SetKeyName(2, "Robot Configuration.png")
        Me.SmallImageStatus.Images.SetKeyName(3, "12.png")
        '
        'rbbtnPendienteEnvio
        '
        Me.rbbtnPendienteEnvio.Caption = "Pendientes Envio"
        Me.rbbtnPendienteEnvio.CategoryGuid = New System.Guid("6de7fc0d-c208-4b6a-a4a0-7db79e89ae96")
        Me.rbbtnPendienteEnvio.Enabled = False
        Me.rbbtnPendienteEnvio.Id = 7
        Me.rbbtnPendienteEnvio.ImageOptions.LargeImageIndex = 2
        Me.rbbtnPendienteEnvio.Name = "rbbtnPendienteEnvio"
        Me.rbbtnPendienteEnvio.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'rbbtnSalir1
        '
        Me.rbbtnSalir1.Caption = "Salir"
        Me.rbbtnSalir1.Id = 23
        Me.rbbtnSalir1.ImageOptions.LargeImageIndex = 18
        Me.rbbtnSalir1.Name = "rbbtnSalir1"
        '
        'rbbtnSalir2
        '
        Me.rbbtnSalir2.Caption = "Salir"
        Me.rbbtnSalir2.Id = 24
        Me.rbbtnSalir2.ImageOptions.LargeImageIndex = 18
        Me.rbbtnSalir2.Name = "rbbtnSalir2"
        '
        'rbbtnSalir
        '
        Me.rbbtnSalir.Caption = "Salir"
        Me.rbbtnSalir.Id = 25
        Me.rbbtnSalir.ImageOptions.LargeImageIndex = 18
        Me.rbbtnSalir.Name = "rbbtnSalir"
        '
        'blblForma
        '
        Me.blblForma.Caption = "xVAM100010"
        Me.blblForma.CategoryGuid = New System.Guid("870e6238-ab15-4dd4-9005-0f1d5e785e1e")
        Me.blblForma.Id = 29
        Me.blblForma.Name = "blblForma"
        '
        'blblVersion
        '
        Me.blblVersion.Caption = "Version v1.0"
        Me.blblVersion.CategoryGuid = New System.Guid("870e6238-ab15-4dd4-9005-0f1d5e785e1e")
        Me.blblVersion.Id = 30
        Me.blblVersion.Name = "blblVersion"
        '
        'blblUsuario
        '
        Me.blblUsuario.Caption = "Usuario"
        Me.blblUsuario.Description = "Usuario [AUTENTICADO] en el sistema."
        Me.blblUsuario.Id = 33
        Me.blblUsuario.ImageOptions.ImageIndex = 0
        Me.blblUsuario.ItemAppearance.Normal.Options.UseBorderColor = True
        Me.blblUsuario.Name = "blblUsuario"
        Me.blblUsuario.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'blblProyecto
        '
        Me.blblProyecto.Caption = "Proyecto"
        Me.blblProyecto.Id = 34
        Me.blblProyecto.ImageOptions.ImageIndex = 1
        Me.blblProyecto.Name = "blblProyecto"
        Me.blblProyecto.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'ImportCFDBarButtonItem
        '
        Me.ImportCFDBarButtonItem.Caption = "CDA. Importacion de CFDs"
        Me.ImportCFDBarButtonItem.Id = 41
        Me.ImportCFDBarButtonItem.ImageOptions.LargeImageIndex = 21
        Me.ImportCFDBarButtonItem.Name = "ImportCFDBarButtonItem"
        ToolTipTitleItem45.Text = "Importación de CFDs"
        ToolTipItem23.LeftIndent = 6
        ToolTipItem23.Text = "Esta opcion abre un formulario que permite seleccionar bajo que esquema se desea " &
    "realizar la importación de documentos."
        ToolTipTitleItem46.LeftIndent = 6
        ToolTipTitleItem46.Text = "RalleNia"
        SuperToolTip23.Items.Add(ToolTipTitleItem45)
        SuperToolTip23.Items.Add(ToolTipItem23)
        SuperToolTip23.Items.Add(ToolTipSeparatorItem23)
        SuperToolTip23.Items.Add(ToolTipTitleItem46)
        Me.ImportCFDBarButtonItem.SuperTip = SuperToolTip23
        '
        'ReceivedInvoicesBarButtonItem
        '
        Me.ReceivedInvoicesBarButtonItem.Caption = "A. Facturas Recibidas"
        Me.ReceivedInvoicesBarButtonItem.Id = 47
        Me.ReceivedInvoicesBarButtonItem.ImageOptions.LargeImageIndex = 21
        Me.ReceivedInvoicesBarButtonItem.Name = "ReceivedInvoicesBarButtonItem"
        ToolTipTitleItem47.Text = "Recepcion de facturas"
        ToolTipItem24.LeftIndent = 6
        ToolTipItem24.Text = "Modulo de recepcion de facturas"
        ToolTipTitleItem48.LeftIndent = 6
        ToolTipTitleItem48.Text = "RalleNia"
        SuperToolTip24.Items.Add(ToolTipTitleItem47)
        SuperToolTip24.Items.Add(ToolTipItem24)
        SuperToolTip24.Items.Add(ToolTipSeparatorItem24)
        SuperToolTip24.Items.Add(ToolTipTitleItem48)
        Me.ReceivedInvoicesBarButtonItem.SuperTip = SuperToolTip24
        '
        'AntPendXEmitBarButtonItem
        '
        Me.AntPendXEmitBarButtonItem.Caption = "Anticipos pend. x emitir"
        Me.AntPendXEmitBarButtonItem.Id = 130
        Me.AntPendXEmitBarButtonItem.ImageOptions.LargeImageIndex = 1
        Me.AntPendXEmitBarButtonItem.Name = "AntPendXEmitBarButtonItem"
        Me.AntPendXEmitBarButtonItem.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarSubItem6
        '
        Me.BarSubItem6.Caption = "Catalogos"
        Me.BarSubItem6.Id = 136
        Me.BarSubItem6.Name = "BarSubItem6"
        '
        'BarSubItem10
        '
        Me.BarSubItem10.Caption = "ValidaNet"
        Me.BarSubItem10.Id = 140
        Me.BarSubItem10.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ImportCFDBarButtonItem, "A. Importacion de CFDs [CDA]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ReceivedInvoicesBarButtonItem, "B. Facturas Recibidas"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.SelectEsquemaImportDocumentBButtonItm, "C. Seleccion Esquema Importa Documento [61]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConfigGralValidaNetBButtonItm, "D. Configuración Gral ValidaNet [AAK1]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.AsistConfigInicialValidanetBButtonItm, "E. Asistente Config Inicial Validanet [ACI]"), New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.BarButtonItemConf_Fac_rec, "F. Conf. Ventana Facturas Recibidas [CFR]")})
        Me.BarSubItem10.Name = "BarSubItem10"
        '
        'SelectEsquemaImportDocumentBButtonItm
        '
        Me.SelectEsquemaImportDocumentBButtonItm.Caption = "Seleccion Esquema Importa Documento [61]"
        Me.SelectEsquemaImportDocumentBButtonItm.Id = 157
        Me.SelectEsquemaImportDocumentBButtonItm.Name = "SelectEsquemaImportDocumentBButtonItm"
        '
        'ConfigGralValidaNetBButtonItm
        '
        Me.ConfigGralValidaNetBButtonItm.Caption = "Configuración Gral ValidaNet [AAK1]"
        Me.ConfigGralValidaNetBButtonItm.Id = 147
        Me.ConfigGralValidaNetBButtonItm.Name = "ConfigGralValidaNetBButtonItm"
        '
        'AsistConfigInicialValidanetBButtonItm
        '
        Me.AsistConfigInicialValidanetBButtonItm.Caption = "Asistente Config Inicial Validanet [ACI]"
        Me.AsistConfigInicialValidanetBButtonItm.Id = 149
        Me.AsistConfigInicialValidanetBButtonItm.Name = "AsistConfigInicialValidanetBButtonItm"
        '
        'BarButtonItemConf_Fac_rec
        '
        Me.BarButtonItemConf_Fac_rec.Caption = "Conf. Ventana Facturas Recibidas"
        Me.BarButtonItemConf_Fac_rec.Id = 217
        Me.BarButtonItemConf_Fac_rec.Name = "BarButtonItemConf_Fac_rec"
        '
        'FacturasRecibidasBButtonItm
        '
        Me.FacturasRecibidasBButtonItm.Caption = "Facturas Recibidas [CEA]"
        Me.FacturasRecibidasBButtonItm.Id = 153
        Me.FacturasRecibidasBButtonItm.Name = "FacturasRecibidasBButtonItm"
        '
        'FacturasRecibidas2BButtonItm
        '
        Me.FacturasRecibidas2BButtonItm.Caption = "Facturas Recibidas2 [CEA2]"
        Me.FacturasRecibidas2BButtonItm.Id = 154
        Me.FacturasRecibidas2BButtonItm.Name = "FacturasRecibidas2BButtonItm"
        '
        'FacturasRecibidas3BButtonItm
        '
        Me.FacturasRecibidas3BButtonItm.Caption = "Facturas Recibidas3 [63]"
        Me.FacturasRecibidas3BButtonItm.Id = 160
        Me.FacturasRecibidas3BButtonItm.Name = "FacturasRecibidas3BButtonItm"
        '
        'FacturasRecibidas4BButtonItm
        '
        Me.FacturasRecibidas4BButtonItm.Caption = "Facturas Recibidas4 [63.12]"
        Me.FacturasRecibidas4BButtonItm.Id = 161
        Me.FacturasRecibidas4BButtonItm.Name = "FacturasRecibidas4BButtonItm"
        '
        'ConectorValidaNetSAPEvnerenBButtonItm
        '
        Me.ConectorValidaNetSAPEvnerenBButtonItm.Caption = "Conector ValidaNet-SAP(Evneren) [82]"
        Me.ConectorValidaNetSAPEvnerenBButtonItm.Id = 174
        Me.ConectorValidaNetSAPEvnerenBButtonItm.Name = "ConectorValidaNetSAPEvnerenBButtonItm"
        '
        'ConectorValidaNetAlbedorBButtonItm
        '
        Me.ConectorValidaNetAlbedorBButtonItm.Caption = "Conector ValidaNet-Albedor [82.01]"
        Me.ConectorValidaNetAlbedorBButtonItm.Id = 175
        Me.ConectorValidaNetAlbedorBButtonItm.Name = "ConectorValidaNetAlbedorBButtonItm"
        '
        'ConectorValidaNetDorvovikBButtonItm
        '
        Me.ConectorValidaNetDorvovikBButtonItm.Caption = "Conector ValidNet-Dorvovik [82.04]"
        Me.ConectorValidaNetDorvovikBButtonItm.Id = 178
        Me.ConectorValidaNetDorvovikBButtonItm.Name = "ConectorValidaNetDorvovikBButtonItm"
        '
        'CHKValidaNetBButtonItm
        '
        Me.CHKValidaNetBButtonItm.Caption = "Verifica Tablas(ValidaNet) [DCV]"
        Me.CHKValidaNetBButtonItm.Id = 182
        Me.CHKValidaNetBButtonItm.Name = "CHKValidaNetBButtonItm"
        '
        'ClientesMenuBSubItm
        '
        Me.ClientesMenuBSubItm.Caption = "Clientes"
        Me.ClientesMenuBSubItm.Id = 184
        Me.ClientesMenuBSubItm.ImageOptions.LargeImageIndex = 6
        Me.ClientesMenuBSubItm.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem12), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem13), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem14), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem15), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem16), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem17), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem18), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem19), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem20), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem21)})
        Me.ClientesMenuBSubItm.Name = "ClientesMenuBSubItm"
        '
        'BarSubItem12
        '
        Me.BarSubItem12.Caption = "Open and Audio"
        Me.BarSubItem12.Id = 185
        Me.BarSubItem12.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ImportArchivoExcelMiveViaBButtonItm)})
        Me.BarSubItem12.Name = "BarSubItem12"
        '
        'BarSubItem13
        '
        Me.BarSubItem13.Caption = "BellaLia"
        Me.BarSubItem13.Id = 186
        Me.BarSubItem13.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ImportArchivosExcelBellaLiaBButtonItm)})
        Me.BarSubItem13.Name = "BarSubItem13"
        '
        'BarSubItem14
        '
        Me.BarSubItem14.Caption = "Selnelia"
        Me.BarSubItem14.Id = 187
        Me.BarSubItem14.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.FacturasEmitidasSelneliaBButtonItm)})
        Me.BarSubItem14.Name = "BarSubItem14"
        '
        'BarSubItem15
        '
        Me.BarSubItem15.Caption = "Belsarel"
        Me.BarSubItem15.Id = 188
        Me.BarSubItem15.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PendientesEmitirBelsarelBButtonItm)})
        Me.BarSubItem15.Name = "BarSubItem15"
        '
        'BarSubItem16
        '
        Me.BarSubItem16.Caption = "Solremex"
        Me.BarSubItem16.Id = 189
        Me.BarSubItem16.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PendientesEmitirGalbedexBButtonItm)})
        Me.BarSubItem16.Name = "BarSubItem16"
        '
        'BarSubItem17
        '
        Me.BarSubItem17.Caption = "Garberex"
        Me.BarSubItem17.Id = 190
        Me.BarSubItem17.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.EstacionamientoGarberexBButtonItm)})
        Me.BarSubItem17.Name = "BarSubItem17"
        '
        'BarSubItem18
        '
        Me.BarSubItem18.Caption = "Brisavan"
        Me.BarSubItem18.Id = 191
        Me.BarSubItem18.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BrisavanRegencyMeridaBButtonItm)})
        Me.BarSubItem18.Name = "BarSubItem18"
        '
        'BarSubItem19
        '
        Me.BarSubItem19.Caption = "Evneren"
        Me.BarSubItem19.Id = 192
        Me.BarSubItem19.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ConectorValidaNetSAPEvnerenBButtonItm)})
        Me.BarSubItem19.Name = "BarSubItem19"
        '
        'BarSubItem20
        '
        Me.BarSubItem20.Caption = "Albedor"
        Me.BarSubItem20.Id = 193
        Me.BarSubItem20.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ConectorValidaNetAlbedorBButtonItm), New DevExpress.XtraBars.LinkPersistInfo(Me.ConectorFacturakAlbedorBButtonItm), New DevExpress.XtraBars.LinkPersistInfo(Me.ConectorReciboNetAlbedorBButtonItm)})
        Me.BarSubItem20.Name = "BarSubItem20"
        '
        'BarSubItem21
        '
        Me.BarSubItem21.Caption = "Dorvovik"
        Me.BarSubItem21.Id = 194
        Me.BarSubItem21.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ConectorValidaNetDorvovikBButtonItm)})
        Me.BarSubItem21.Name = "BarSubItem21"
        '
        'BarSubItem22
        '
        Me.BarSubItem22.Caption = "BarSubItem22"
        Me.BarSubItem22.Id = 195
        Me.BarSubItem22.Name = "BarSubItem22"
        '
        'BarSubItem30
        '
        Me.BarSubItem30.Caption = "Evneren"
        Me.BarSubItem30.Id = 209
        Me.BarSubItem30.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConectorValidaNetSAPEvnerenBButtonItm, "A. Conector ValidaNet-SAP(Evneren) [82]")})
        Me.BarSubItem30.Name = "BarSubItem30"
        '
        'BarSubItem32
        '
        Me.BarSubItem32.Caption = "Dorvovik"
        Me.BarSubItem32.Id = 211
        Me.BarSubItem32.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(1, DevExpress.XtraBars.BarLinkUserDefines), Me.ConectorValidaNetDorvovikBButtonItm, "A. Conector ValidNet-Dorvovik [82.04]")})
        Me.BarSubItem32.Name = "BarSubItem32"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "prueba"
        Me.BarButtonItem4.Id = 213
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "BarButtonItem5"
        Me.BarButtonItem5.Id = 214
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "BarButtonItem6"
        Me.BarButtonItem6.Id = 215
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "Monitorear facturas"
        Me.BarButtonItem7.Id = 216
        Me.BarButtonItem7.Name = "BarButtonItem7"
        Me.BarButtonItem7.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemReTimbrado
        '
        Me.BarButtonItemReTimbrado.Caption = "Re-Timbrado Pagos"
        Me.BarButtonItemReTimbrado.Id = 218
        Me.BarButtonItemReTimbrado.ImageOptions.LargeImageIndex = 36
        Me.BarButtonItemReTimbrado.Name = "BarButtonItemReTimbrado"
        Me.BarButtonItemReTimbrado.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'BarButtonItemPrePagos
        '
        Me.BarButtonItemPrePagos.Caption = "Pre-Pagos x Emitir"
        Me.BarButtonItemPrePagos.Id = 220
        Me.BarButtonItemPrePagos.ImageOptions.LargeImageIndex = 37
        Me.BarButtonItemPrePagos.Name = "BarButtonItemPrePagos"
        Me.BarButtonItemPrePagos.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'UsuariosAgrupacionBarButtonItem
        '
        Me.UsuariosAgrupacionBarButtonItem.Caption = "Permisos de Agrupación"
        Me.UsuariosAgrupacionBarButtonItem.Id = 221
        Me.UsuariosAgrupacionBarButtonItem.Name = "UsuariosAgrupacionBarButtonItem"
        '
        'ReconstruccionTablasBarButtonItem
        '
        Me.ReconstruccionTablasBarButtonItem.Caption = "Reconstrucción de pagos"
        Me.ReconstruccionTablasBarButtonItem.Id = 222
        Me.ReconstruccionTablasBarButtonItem.ImageOptions.Image = CType(resources.GetObject("ReconstruccionTablasBarButtonItem.ImageOptions.Image"), System.Drawing.Image)
        Me.ReconstruccionTablasBarButtonItem.ImageOptions.LargeImage = CType(resources.GetObject("ReconstruccionTablasBarButtonItem.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ReconstruccionTablasBarButtonItem.Name = "ReconstruccionTablasBarButtonItem"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "Actualización por Query"
        Me.BarButtonItem8.Id = 223
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Id = 224
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "A.Interface VN-ERP"
        Me.BarButtonItem9.Id = 225
        Me.BarButtonItem9.ImageOptions.LargeImageIndex = 27
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItemFacturasRecib
        '
        Me.BarButtonItemFacturasRecib.Caption = "A.Facturas Recibidas"
        Me.BarButtonItemFacturasRecib.Id = 226
        Me.BarButtonItemFacturasRecib.ImageOptions.LargeImageIndex = 3
        Me.BarButtonItemFacturasRecib.Name = "BarButtonItemFacturasRecib"
        '
        'BarButtonItemUsuarioControl
        '
        Me.BarButtonItemUsuarioControl.Caption = "B.Control Acceso "
        Me.BarButtonItemUsuarioControl.Id = 227
        Me.BarButtonItemUsuarioControl.ImageOptions.LargeImageIndex = 6
        Me.BarButtonItemUsuarioControl.Name = "BarButtonItemUsuarioControl"
        '
        'LargeImage
        '
        Me.LargeImage.ImageSize = New System.Drawing.Size(32, 32)
        Me.LargeImage.ImageStream = CType(resources.GetObject("LargeImage.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.LargeImage.Images.SetKeyName(0, "Documents New_32x32.png")
        Me.LargeImage.Images.SetKeyName(1, "Documents Timestamp_32x32.png")
        Me.LargeImage.Images.SetKeyName(2, "Documents Check Out_32x32.png")
        Me.LargeImage.Images.SetKeyName(3, "Documents Check_32x32.png")
        Me.LargeImage.Images.SetKeyName(4, "Documents Delete_32x32.png")
        Me.LargeImage.Images.SetKeyName(5, "Perspective Save Configuration_32x32.png")
        Me.LargeImage.Images.SetKeyName(6, "Group_32x32.png")
        Me.LargeImage.Images.SetKeyName(7, "Shipping 2.png")
        Me.LargeImage.Images.SetKeyName(8, "Software.png")
        Me.LargeImage.Images.SetKeyName(9, "Bank 2 Add_32x32.png")
        Me.LargeImage.Images.SetKeyName(10, "Building_32x32.png")
        Me.LargeImage.Images.SetKeyName(11, "Graphic-Design_32x32.png")
        Me.LargeImage.Images.SetKeyName(12, "Industrial_32x32.png")
        Me.LargeImage.Images.SetKeyName(13, "Industrial-2_32x32.png")
        Me.LargeImage.Images.SetKeyName(14, "Mathematics_32x32.png")
        Me.LargeImage.Images.SetKeyName(15, "Printing-and-Publishing_32x32.png")
        Me.LargeImage.Images.SetKeyName(16, "Security_32x32.png")
        Me.LargeImage.Images.SetKeyName(17, "Mail List.png")
        Me.LargeImage.Images.SetKeyName(18, "Logout.png")
        Me.LargeImage.Images.SetKeyName(19, "Document Forward.png")
        Me.LargeImage.Images.SetKeyName(20, "XML Data 2.png")
        Me.LargeImage.Images.SetKeyName(21, "Documents Down.png")
        Me.LargeImage.Images.SetKeyName(22, "Hard Drive Configuration.png")
        Me.LargeImage.Images.SetKeyName(23, "Robot.png")
        Me.LargeImage.Images.SetKeyName(24, "Warning.png")
        Me.LargeImage.Images.SetKeyName(25, "Robot Configuration.png")
        Me.LargeImage.Images.SetKeyName(26, "Global Settings.png")
        Me.LargeImage.Images.SetKeyName(27, "Symbol Configuration.png")
        Me.LargeImage.Images.SetKeyName(28, "1374806597_file-manager.png")
        Me.LargeImage.Images.SetKeyName(29, "1381616792_application-vnd.ms-excel.png")
        Me.LargeImage.Images.SetKeyName(30, "1383956585_stamp.png")
        Me.LargeImage.Images.SetKeyName(31, "1392936262_Android-QR-Code.png")
        Me.LargeImage.Images.SetKeyName(32, "Eng.png")
        Me.LargeImage.Images.SetKeyName(33, "12.png")
        Me.LargeImage.Images.SetKeyName(34, "Document Refresh 2.png")
        Me.LargeImage.Images.SetKeyName(35, "1407447721_advance_search.png")
        Me.LargeImage.Images.SetKeyName(36, "BtnTimbrado_20171101113423.PNG")
        Me.LargeImage.Images.SetKeyName(37, "Loan Edit 1.png")
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "A.Configuracion"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem3)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem9)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItemUsuarioControl)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup2})
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "B.Facturacion"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BarButtonItemFacturasRecib)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        '
        'ProcessesRibbonPage
        '
        Me.ProcessesRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ProcessesRibbonPageGroup})
        Me.ProcessesRibbonPage.Name = "ProcessesRibbonPage"
        Me.ProcessesRibbonPage.Text = "C. Procesos"
        '
        'ProcessesRibbonPageGroup
        '
        Me.ProcessesRibbonPageGroup.ItemLinks.Add(Me.ChkVerificationBarButtonItem)
        Me.ProcessesRibbonPageGroup.Name = "ProcessesRibbonPageGroup"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.blblForma)
        Me.RibbonStatusBar.ItemLinks.Add(Me.blblVersion)
        Me.RibbonStatusBar.ItemLinks.Add(Me.blblUsuario)
        Me.RibbonStatusBar.ItemLinks.Add(Me.blblProyecto)
        Me.RibbonStatusBar.Location = New System.Drawing.Point(0, 302)
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.Size = New System.Drawing.Size(615, 31)
        '
        'DescargarCatalogosCfdi33BarButtonItem
        '
        Me.DescargarCatalogosCfdi33BarButtonItem.Caption = "Descargar Catalogos del SAT"
        Me.DescargarCatalogosCfdi33BarButtonItem.Id = 120
        Me.DescargarCatalogosCfdi33BarButtonItem.ImageOptions.LargeImageIndex = 7
        Me.DescargarCatalogosCfdi33BarButtonItem.Name = "DescargarCatalogosCfdi33BarButtonItem"
        ToolTipTitleItem49.Text = "Descargar Catálogos del SAT"
        ToolTipItem25.LeftIndent = 6
        ToolTipItem25.Text = "Descarga los catálogos del CFDI 3.3"
        ToolTipTitleItem50.LeftIndent = 6
        ToolTipTitleItem50.Text = "RalleNia"
        SuperToolTip25.Items.Add(ToolTipTitleItem49)
        SuperToolTip25.Items.Add(ToolTipItem25)
        SuperToolTip25.Items.Add(ToolTipSeparatorItem25)
        SuperToolTip25.Items.Add(ToolTipTitleItem50)
        Me.DescargarCatalogosCfdi33BarButtonItem.SuperTip = SuperToolTip25
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "DevExpress Style"
        '
        'MainRibbonForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 333)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "xVAM100010"
        Me.Ribbon = Me.RibbonControl
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.StatusBar = Me.RibbonStatusBar
        Me.Text = "Welnenor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallImageStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
