Imports DevExpress.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceivedInvoicesForm
    Inherits Global.LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each LayoutViewColumn here is paired with the LayoutViewField declared after it, which
    ''' places that column on a layout view card. Being WithEvents, these fields can be the target
    ''' of Handles clauses in the form's other partial files.
    ''' </summary>
    Friend WithEvents LayoutViewColumn7 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_PBookGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewColumn8 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_FolioNumberGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewColumn9 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_IsCancelledGridColumn As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    ''' <summary>
    ''' The card is the template that the layout view repeats for each row, and it holds the layout
    ''' view fields declared above.
    ''' </summary>
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    ''' <summary>
    ''' In an advanced banded view, columns are shown under a band, so BandedGridColumn1 through
    ''' BandedGridColumn9 are grouped under GridBand1 rather than standing directly in the view.
    ''' </summary>
    Friend WithEvents AdvBandedGridView1 As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents BandedGridColumn1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn5 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn6 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn7 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn8 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn9 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    ''' <summary>
    ''' GridView4 and GridColumn1 through GridColumn9 form a plain grid view with its own column
    ''' set, separate from the banded view's columns.
    ''' </summary>
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A repository item is an in-place editor definition that grid columns reference. One instance
    ''' can serve several columns, so changing its settings affects every column that uses it.
    ''' </summary>
    Friend WithEvents PCanceladosRepositoryItemCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    ''' <summary>
    ''' Because bar button items are declared WithEvents, their ItemClick handlers can be bound with
    ''' Handles instead of AddHandler.
    ''' </summary>
    Friend WithEvents EnviaAcuseBarButtonItem As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' An image combo box repository item draws each value's image from an image collection, picked
    ''' by image index.
    ''' </summary>
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents PagadoImageCollection As ImageCollection
    Friend WithEvents CachedsinfSaldosDiarios011 As Global.LORVAVEX.MINETRA.SinfCore.CachedsinfSaldosDiarios01
    Friend WithEvents GridColumEstadoPagado As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnHasAttachment As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents CancelacionesPendientesBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumMetodoDePago As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' The column name has no numeric suffix but its field is named with 10. Controls are tied
    ''' together by object reference, not by name, so renaming one does not rename the other.
    ''' </summary>
    Friend WithEvents LayoutViewColumn As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn10 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents TFechaGridColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemCapturarNumDocumento As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemInterfaseVNERP As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumnReferencia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnEstatusERP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumnTotalOriginalUSD As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItemVNERPREPO As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemVNERPREPOV As DevExpress.XtraBars.BarButtonItem

#Region " Propiedades Privadas "
    ''' <summary>
    ''' At class level, Dim declares a Private field, the same access as the explicit Private on
    ''' ErrorMessage below.
    ''' </summary>
    Dim TempGridCheckMarksSelection As Global.LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection

    ''' <summary>
    ''' None of these fields has an initializer, so each stays Nothing until it is assigned. A
    ''' member access made before that assignment throws a NullReferenceException.
    ''' </summary>
    Dim FacturakPermissions As Global.LORVAVEX.PROCNASA.Classes.CLS_PERMISOS

    Dim InvoiceFunctions As Global.LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.CLS_Invoices
    Dim GeneralConfigInfo As Global.LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo

    Dim ImportCFDBAL As Global.LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL

    ''' <summary>
    ''' Like the other fields in this region, the table is Nothing until it is created or assigned,
    ''' so it has no columns or rows to read before then.
    ''' </summary>
    Dim dtEstados As System.Data.DataTable

    ''' <summary>
    ''' These two comprobante business objects come from different namespaces: ComprobanteBAL from
    ''' ValidaNET and m_ComprobanteBAL from Facturak. They are different types, so a call written
    ''' against one cannot be pointed at the other without checking that the same member exists
    ''' there.
    ''' </summary>
    Dim ComprobanteBAL As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.Comprobante_BAL
    Dim m_ComprobanteBAL As Global.LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL
    ''' <summary>
    ''' The access-control, user-assignment and client-assignment business objects all come from the
    ''' ValidaNET business layer, the same namespace as ComprobanteBAL.
    ''' </summary>
    Dim AccessControlBAL As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.CLS_AccessControl_BAL
    Dim AsignarUsuarioBAL As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.CLS_AsignarUsuario_BAL
    Dim AsignarClienteBAL As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.CLS_AsignarCliente_BAL

    ''' <summary>
    ''' Unlike the business-layer fields above, this holds an entity object from the ValidaNET
    ''' EntityObjects namespace.
    ''' </summary>
    Dim AccesoControlInfo As Global.LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects.CLS_AccessControl_Info

    ''' <summary>
    ''' No StringBuilder is created here, so calling Append before the field is assigned with New
    ''' throws rather than starting an empty message.
    ''' </summary>
    Private ErrorMessage As System.Text.StringBuilder

#End Region

End Class
