' Stand-in of the SAT (tax authority) CFDI status web service, answering from the SAT-status table
' SAT_EstatusCFDI of the stand-in database (an unknown UUID is not found), and of the program's
' service reference ConsultaCFDI, its client. Written from the program's callers.
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

Namespace SAT
    Public Class CLS_ServicioSAT
        ''' <summary>
        ''' The CFDI's state ("Vigente", "Cancelado" or "No Encontrado") and whether it can be cancelled.
        ''' </summary>
        Public Shared Function Consulta(ByVal UUID As String) As Tuple(Of String, String)
            Dim dt = SqlHelper.ExecuteDatatable("SELECT Estado, EsCancelable FROM SAT_EstatusCFDI WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {UUID})
            If dt.Rows.Count = 0 Then Return Tuple.Create("No Encontrado", "")
            Return Tuple.Create(dt.Rows(0)("Estado").ToString, dt.Rows(0)("EsCancelable").ToString)
        End Function

        ''' <summary>
        ''' Cancels a CFDI: a non-cancelable one only by substitution (reason 01 with the UUID that replaces it).
        ''' </summary>
        Public Shared Sub Cancela(ByVal UUID As String, ByVal Motivo As String, ByVal UUIDSustitucion As String)
            Dim Estado = Consulta(UUID)
            If Estado.Item1 = "No Encontrado" Then Throw New Exception(String.Format("El SAT no encontró el comprobante {0}.", UUID))
            If Estado.Item2 = "No cancelable" AndAlso (Motivo <> "01" OrElse String.IsNullOrWhiteSpace(UUIDSustitucion)) Then
                Throw New Exception("El comprobante no es cancelable ante el SAT; solo puede sustituirse (motivo 01 con el UUID que lo sustituye).")
            End If
            SqlHelper.ExecuteNonQuery("UPDATE SAT_EstatusCFDI SET Estado = 'Cancelado' WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {UUID})
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.ConsultaCFDI
    Public Class Acuse
        Public Property Estado As String
        Public Property EsCancelable As String
    End Class

    Public Class ConsultaCFDIServiceClient
        Implements IDisposable

        ''' <summary>
        ''' The query "?re=…&amp;rr=…&amp;tt=…&amp;id=UUID" of a CFDI.
        ''' </summary>
        Public Function Consulta(ByVal expresionImpresa As String) As Acuse
            Dim Id = Text.RegularExpressions.Regex.Match(expresionImpresa, "[?&]id=([^&]+)").Groups(1).Value.Trim
            Dim Estado = SAT.CLS_ServicioSAT.Consulta(Id)
            Return New Acuse With {.Estado = Estado.Item1, .EsCancelable = Estado.Item2}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
