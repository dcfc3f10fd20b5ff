''' <summary>
''' One change of an invoice's paid status, in the book "Historial Estatus Pagado".
''' </summary>
Public Class CLS_HistorialEstatusPagadoInfo
#Region "Propiedades"
    Property Id As Integer
    Property Estatus As String
    Property UUID As String
    Property ComprobanteBookId As Integer
    Property ComprobanteId As Integer
#End Region
End Class
