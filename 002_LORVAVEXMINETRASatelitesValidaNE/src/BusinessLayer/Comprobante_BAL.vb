Namespace BusinessLayer
    ''' <summary>
    ''' ValidaNET's own reads and writes of the received invoices (book eFact_ReceivedCFD).
    ''' </summary>
    Public Class Comprobante_BAL

        Public Function GetComprobantesTable(ByVal BookName As String, ByVal Year As Integer, ByVal Month As Integer) As DataTable
            Throw New NotImplementedException("Facturas recibidas: buscar")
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
