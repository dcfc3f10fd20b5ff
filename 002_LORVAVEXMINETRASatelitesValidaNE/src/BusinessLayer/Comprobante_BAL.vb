Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

Namespace BusinessLayer
    ''' <summary>
    ''' ValidaNET's own reads and writes of the received invoices (book eFact_ReceivedCFD).
    ''' </summary>
    Public Class Comprobante_BAL

        ''' <summary>
        ''' The book's active invoices of the month, with their paid status name (Nombre) and book (BookId).
        ''' </summary>
        Public Function GetComprobantesTable(ByVal BookName As String, ByVal Year As Integer, ByVal Month As Integer) As DataTable
            Try
                Dim HeaderTableName As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA().GetHeaderTableName(BookName)
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT A.NUM_DOC, A.CVE_BLOQ, A.CVE_BLOQ AS BookId, A.FHA_ALTA, A.USUARIO, A.UUID, A.Version, A.FolioSeries, A.FolioNumber, " &
                    "A.EmisorRFC, A.EmisorName, A.EmisorClave, A.InvoiceDate, A.SubTotal, A.Descuento, A.IVA, A.IvaRetenido, A.IsrRetenido, A.Total, A.Moneda, A.Paridad, " &
                    "A.Total_MonExt, A.MetodoDePago, A.Departamento, A.IsCancelled, A.IsCancelledSAT, A.IsInGuardata, A.IsCancelledInGuardata, A.EstadoPagado, A.IsProgramado, " &
                    "A.IsPaid, E.Nombre, A.Referencia, A.Respuesta, A.Mensaje, A.User_Id, A.cliente_id, A.Email, A.AgrupacionId, A.HasAttachment " &
                    "FROM {0} A LEFT JOIN eFact_EstatusPagado E ON E.num_doc = A.EstadoPagado " &
                    "WHERE A.NUM_DOC > 0 AND YEAR(A.InvoiceDate) = @Year AND MONTH(A.InvoiceDate) = @Month ORDER BY A.InvoiceDate, A.NUM_DOC", HeaderTableName),
                    CONFIG.SystemConnectionString, {"@Year", "@Month"}, {Year, Month})
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.GetComprobantesTable: {0}", ex.Message))
            End Try
        End Function

        Public Function getXMLsTable(ByVal BookName As String, ByVal NumDocs As String) As DataTable
            Throw New NotImplementedException("Interfase VN-ERP")
        End Function

        Public Function UpdateMensaje(ByVal BookName As String, ByVal NumDoc As Integer, ByVal Mensaje As String) As Integer
            Throw New NotImplementedException("Interfase VN-ERP")
        End Function

        Public Function UpdateRespuesta(ByVal BookName As String, ByVal NumDoc As Integer, ByVal Respuesta As String) As Integer
            Throw New NotImplementedException("Interfase VN-ERP")
        End Function

        Public Function EnvioInterfaseVNERP_PAGO(ByVal IdsPago As String) As String
            Throw New NotImplementedException("Interfase VN-ERP: SENDPAG2VNERP")
        End Function

        Public Sub EnvioInterfaseVNERP_PAGO2(ByVal IdsPago As String)
            Throw New NotImplementedException("Interfase VN-ERP: SENDPAG2VNERP")
        End Sub

    End Class
End Namespace
