' Stand-in of the maker's Facturak / eFacturas and MINETRA libraries for an invoice's documents:
' previews, XML viewer, exports, import history, attached files and the document number prompt,
' written from the program's callers.
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        Public Function UpdateReferencia(ByVal BookName As String, ByVal Id As Integer, ByVal Referencia As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: número de documento")
        End Function

        Public Function ExtraerQRDeImagenesDePDF(ByVal FileName As String) As List(Of String)
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function

        Public Function Save(ByVal Comprobante As CLS_ComprobanteInfo, ByVal BookName As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_ImportCFDBAL
        Public Function GetImportCFDtable(ByVal UUID As String) As DataTable
            Throw New NotImplementedException("Facturas recibidas: historial")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    Partial Public Class CLS_Invoices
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
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    Public Class ComprobanteDetailForm
        Inherits Form
        Public Sub New(ByVal Comprobante As CLS_ComprobanteInfo)
            Throw New NotImplementedException("Facturas recibidas: visor XML")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>
    ''' Files attached to a field of a book's record.
    ''' </summary>
    Public Class CLS_FileFieldAttachmentBAL
        Public Property ConnectionString As String

        Public Function GetFileName(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String) As String
            Throw New NotImplementedException("Facturas recibidas: vista previa")
        End Function

        Public Function UploadFile(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String, ByVal UserInitials As String, ByVal FileName As String) As Integer
            Throw New NotImplementedException("Facturas recibidas: adjuntar PDF")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common.Classes
    Public Class CLS_Excel
        Public Shared Sub ExportAndOpenExcelFile(ByVal Grid As DevExpress.XtraGrid.GridControl)
            Throw New NotImplementedException("Facturas recibidas: exportar a Excel")
        End Sub
    End Class
End Namespace
