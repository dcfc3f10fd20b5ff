' Stand-in of the SAT (tax authority) CFDI status web service and of the program's service reference
' ConsultaCFDI, its client. Written from the program's callers.
Namespace LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.ConsultaCFDI
    Public Class Acuse
        Public Property Estado As String
    End Class

    Public Class ConsultaCFDIServiceClient
        Implements IDisposable

        Public Function Consulta(ByVal expresionImpresa As String) As Acuse
            Throw New NotImplementedException("Facturas recibidas: validar en SAT")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
