' Stand-in of the maker's Facturak library (received-invoices book, CFDI import, previews, exports),
' written from the program's callers.
Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.AssemblyStructures
    ''' <summary>
    ''' The Facturak add-on, by the name its licence is checked under.
    ''' </summary>
    Public Class CLS_eFacturacion
        Public Function GetAssemblyName() As String
            Return "Facturak"
        End Function
    End Class
End Namespace



Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' A received invoice (a record of the book eFact_ReceivedCFD).
    ''' </summary>
    Public Class CLS_ComprobanteInfo
        Public Enum eCFDDirection
            Recived
            Issued
            CfdRecibidos
            CfdEmitidos
        End Enum
        Public Enum eEsCancelable
            NoCancelable
            CancelableSinAceptacion
            CancelableConAceptacion
        End Enum
        Public Property Id As Integer
        Public Property ComprobanteBookId As Integer
        Public Property OperationBookId As Integer
        Public Property OperationId As Integer
        Public Property UUID As String = ""
        Public Property Version As String = ""
        Public Property FolioSeries As String = ""
        Public Property FolioNumber As String = ""
        Public Property EmisorRFC As String = ""
        Public Property EmisorName As String = ""
        Public Property ReceptorRfc As String = ""
        Public Property ReceptorName As String = ""
        Public Property InvoiceDate As Date
        Public Property SubTotal As Decimal
        Public Property IVA As Decimal
        Public Property Total As Decimal
        Public Property Moneda As String = ""
        Public Property MetodoDePago As String = ""
        Public Property CFDXML As String = ""
        Public Property PDFFile As String = ""
        Public Property Referencia As String = ""
        Public Property IsCancelled As Boolean
        Public Property isCancelledSAT As Boolean
        Public Property IsCancelledInGuardata As Boolean
        Public Property CancelledOn As Date
        Public Property CancelledOnSAT As Date
        Public Property IsProgramado As Boolean
        Public Property IsPaid As Boolean
        Public Property EstadoPagado As Integer
    End Class

    ''' <summary>
    ''' A series of documents (table eFact_Series).
    ''' </summary>
    Public Class CLS_SerieInfo
        Public Property Id As Integer
        Public Property Serie As String = ""
        Public Property BookId As Integer
    End Class

    ''' <summary>
    ''' The operation behind an invoice: its record in the invoices book.
    ''' </summary>
    Public Class CLS_OperacionInfo
        Public Property Id As Integer
        Public Property BookId As Integer
        Public Property PDFFile As String = ""
        Public Property EstadoPagado As Integer
    End Class

    ''' <summary>
    ''' Paid statuses (table eFact_EstatusPagado).
    ''' </summary>
    Public Class ClS_EstatusPagadoBAL
        Public Function GetEstadosPagado() As DataTable
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function

        Public Function GetEstado(ByVal Id As Integer) As String
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Public Class CLS_SAT_Status
        Public Property EsCancelable As String = ""
        Public Property Estado As String = ""
    End Class

    Public Class CLS_ComprobanteBAL
        Public Property ConnectionString As String
        Public Property CanceloDocumento As Boolean

        Public Function GetComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As CLS_ComprobanteInfo
            Throw New NotImplementedException("Facturas recibidas")
        End Function

        Public Function GetComprobante(ByVal UUID As String, ByVal BookName As String) As CLS_ComprobanteInfo
            Throw New NotImplementedException("Facturas recibidas")
        End Function

        Public Function GetComprobantesTableEx1(ByVal BookName As String, ByVal Year As Integer, ByVal Month As Integer) As DataTable
            Throw New NotImplementedException("Facturas recibidas: buscar")
        End Function

        Public Function GetDBTable(ByVal TableName As String, ByVal Columns As String, ByVal Filter As String) As DataTable
            Throw New NotImplementedException("Facturas recibidas: buscar")
        End Function

        Public Function PagaComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function

        Public Function UpdateReferencia(ByVal BookName As String, ByVal Id As Integer, ByVal Referencia As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: número de documento")
        End Function

        Public Shared Function GetCfdiStatus(ByVal EmisorRFC As String, ByVal ReceptorRFC As String, ByVal Total As Double, ByVal UUID As String) As CLS_SAT_Status
            Throw New NotImplementedException("Facturas recibidas: cancelar")
        End Function

        Public Function CancelaComprobante(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Motivo As String, ByVal UUIDSustitucion As String, ByVal EnviarCorreo As Boolean) As Integer
            Throw New NotImplementedException("Facturas recibidas: cancelar")
        End Function

        Public Function EstatusAnteSAT(ByVal EmisorRFC As String, ByVal ReceptorRFC As String, ByVal Total As Decimal, ByVal UUID As String) As String
            Throw New NotImplementedException("Facturas recibidas: validar en SAT")
        End Function

        Public Function SetComprobanteVigente(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: validar en SAT")
        End Function

        Public Function SetEstatusDeComprobanteRespectoAGuardata(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: validar en SAT")
        End Function

        Public Function ExtraerQRDeImagenesDePDF(ByVal FileName As String) As List(Of String)
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function

        Public Function Save(ByVal Comprobante As CLS_ComprobanteInfo, ByVal BookName As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function
    End Class

    Public Class CLS_CancelacionCFDI
        Public Shared Function GetEnumEsCancelable(ByVal EsCancelable As String) As CLS_ComprobanteInfo.eEsCancelable
            Throw New NotImplementedException("Facturas recibidas: cancelar")
        End Function
    End Class

    Public Class CLS_ComprobanteDAO
        Public Function UpdateStatusPagado2(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function
    End Class

    Public Class CLS_SerieBAL
        Public Property ConnectionString As String

        Public Function GetSeriesBySerie(ByVal Serie As String, Optional ByVal ConnectionString As String = Nothing) As CLS_SerieInfo
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function
    End Class

    Public Class CLS_OperacionDAO
        Public Function GetOperacionByComprobante(ByVal Serie As CLS_SerieInfo, ByVal OperationBookId As Integer, ByVal OperationId As Integer) As CLS_OperacionInfo
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function

        Public Function UpdateStatusPagado2(ByVal Operacion As CLS_OperacionInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: estatus pagado")
        End Function
    End Class

    Public Class CLS_OperacionBAL
        Inherits CLS_OperacionDAO

        Public Function SavePDFFile(ByVal Operacion As CLS_OperacionInfo) As Integer
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function
    End Class

    Public Class CLS_GeneralConfigBAL
        Public Function LoadGeneralConfiguracion() As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo
            Throw New NotImplementedException("Facturas recibidas")
        End Function
    End Class

    Public Class CLS_UsuarioAgrupacion_BAL
        Public Function getGroupByUser(ByVal Login As String) As DataTable
            Throw New NotImplementedException("Facturas recibidas: buscar")
        End Function
    End Class

    Public Class CLS_PermissionBAL
        Public Function GetUserPermissionsOverValidaNET() As PROCNASA.Classes.CLS_PERMISOS
            Throw New NotImplementedException("Facturas recibidas")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
    Public Class CLS_RecepcionPagosBAL
        Public Function GetComprobantesByUUIDs(ByVal UUIDs As String, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection) As DataTable
            Throw New NotImplementedException("Facturas recibidas: buscar")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Public Class CLS_ImportCFDBAL
        Public Property ImportCFDXMLTable As DataTable

        Public Function GetImportCFDtable(ByVal UUID As String) As DataTable
            Throw New NotImplementedException("Facturas recibidas: historial")
        End Function

        Public Shared Function GetImportCFDXMLTableByUUID(ByVal UUID As String) As DataTable
            Throw New NotImplementedException("Facturas recibidas: envía acuse")
        End Function

        Public Function CreateHTMLResultBody(ByVal Rows As DataRow()) As String
            Throw New NotImplementedException("Facturas recibidas: envía acuse")
        End Function

        Public Sub EnviaAcuseAProveedores()
            Throw New NotImplementedException("Facturas recibidas: envía acuse")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    Public Class CLS_gMaestraInfo
        Public Property ID As Integer
        Public Property IsValid As Boolean
        Public Property Cancelado As Boolean
        Public Property Informacion As String
        Public Property Serie As String
        Public Property Folio As String
        Public Property Origen As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    Public Class CLS_IoXMLBAL
        Public Class CLS_Interface2GuardataCore
        End Class
    End Class

    Public Class CLS_gMaestraBAL
        Public Function GetEntityObjectsByUUID(ByVal UUID As String, ByVal ConnectionString As String) As Entity.CLS_gMaestraInfo
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Function

        Public Function Save(ByVal Info As Entity.CLS_gMaestraInfo, ByVal Detail As Object, ByVal Attachments As Object, ByVal ConnectionString As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Function
    End Class

    Public Class CLS_BitacoraBAL
        Public Shared Sub PushBitacora(ByVal Categoria As String, ByVal Archivo As String, ByVal Ruta As String, ByVal Id As Integer, ByVal Estatus As String, ByVal Origen As String, ByVal Mensaje As String)
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    Public Class WaitForm1
        Inherits Form
    End Class

    Public Class CLS_Invoices
        Public Sub RestoreDevexpressLayout(ByVal Owner As Form, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView)
            Throw New NotImplementedException("Facturas recibidas: layout")
        End Sub

        Public Sub SaveDevexpressLayout(ByVal Owner As Form, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView)
            Throw New NotImplementedException("Facturas recibidas: layout")
        End Sub

        Public Sub ExportXML(ByVal Selection As LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection)
            Throw New NotImplementedException("Facturas recibidas: exportar XML")
        End Sub

        Public Sub ExportPDF(ByVal Selection As LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection)
            Throw New NotImplementedException("Facturas recibidas: exportar PDF")
        End Sub
    End Class

    Public Class CLS_FacturaPreview
        Public Shared Sub ShowPreviewSelector(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Index As Integer)
            Throw New NotImplementedException("Facturas recibidas: vista previa")
        End Sub

        Public Shared Sub ShowPreviewPDF(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Print As Boolean)
            Throw New NotImplementedException("Facturas recibidas: vista previa")
        End Sub

        Public Shared Sub ShowPreviewCBB(ByVal Comprobante As CLS_ComprobanteInfo)
            Throw New NotImplementedException("Facturas recibidas: vista previa")
        End Sub
    End Class

    Public Class CLS_Prompt
        Public Shared Function Show(ByVal Title As String, ByVal Caption As String, ByRef Text As String) As DialogResult
            Throw New NotImplementedException("Facturas recibidas: número de documento")
        End Function
    End Class

    Public Class CLS_Interface2Guardata
        Public Function StartCancelacion(ByVal UUID As String, ByVal ConnectionString As String, ByVal Splash As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Processed As Integer) As Hashtable
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Function

        Public Function StartImportation(ByVal UUID As String, ByVal ConnectionString As String, ByVal Splash As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Processed As Integer) As Hashtable
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Function

        Public Function VerificaUUID(ByVal Id As Integer, ByVal CFDXML As String) As String
            Throw New NotImplementedException("Facturas recibidas: Guardata")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    Public Class ImportCfdForm
        Inherits Form
        Public Property CFDDirection As CLS_ComprobanteInfo.eCFDDirection
        Public ImportDirectionComboBoxEdit As New DevExpress.XtraEditors.ComboBoxEdit
    End Class

    Public Class ComprobanteDetailForm
        Inherits Form
        Public Sub New(ByVal Comprobante As CLS_ComprobanteInfo)
            Throw New NotImplementedException("Facturas recibidas: visor XML")
        End Sub
    End Class

    Public Class CancelReasonForm
        Inherits Form
        Public Property OnlyBySustitution As Boolean
        Public Property MotivoCancelacion As String
        Public Property UUID As String
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
    ''' <summary>
    ''' Facturak's general configuration (table eFact_GeneralConfig).
    ''' </summary>
    Public Class CLS_GeneralConfigInfo
        Public Property Id As Integer
        Public Property IdGuardataProject As Integer
        Public Property IsDigitalizadorValidaNET As Boolean
        Public Property IsAutomaticSending2Guardata As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.SinfCore
    Public Class CachedsinfSaldosDiarios01
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' A cached report component placed on the form by the designer; it holds nothing.
    ''' </summary>
    Public Class CachedRpt_Fctrk_CFDsListado
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace LORVAVEX.EVRERA
    ''' <summary>
    ''' The signed-in configuration and user, the same as PROCNASA's.
    ''' </summary>
    Public Module [GLOBAL]
        Public ReadOnly Property CONFIG As PROCNASA.BusinessLayer.CLS_Config99
            Get
                Return PROCNASA.[GLOBAL].CONFIG
            End Get
        End Property

        Public ReadOnly Property gUsuario As PROCNASA.Classes.CLS_USUARIO
            Get
                Return PROCNASA.[GLOBAL].gUsuario
            End Get
        End Property
    End Module
End Namespace
