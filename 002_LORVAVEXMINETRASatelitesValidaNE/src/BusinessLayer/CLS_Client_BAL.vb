Imports LORVAVEX.MINETRA.Satelites.ValidaNET.DataLayer.CLS_Client_DAL

Namespace BusinessLayer
    ''' <summary>
    ''' Pass-through to CLS_Client_DAL; each method returns the DAL's DataTable unchanged, with no
    ''' checks or filtering here.
    ''' </summary>
    Public Class CLS_Client_BAL
        Private ClientDAL As New DataLayer.CLS_Client_DAL
        Public Function GetAllClient() As DataTable
            Dim DT As DataTable
            DT = ClientDAL.GetClientWelnenor()
            Return DT
        End Function
        Public Function GetClientPyosabyEmailUser(ByVal EmailUser As String) As DataTable
            Dim DT As DataTable
            DT = ClientDAL.GetClientPyosabyEmailUser(EmailUser)
            Return DT
        End Function
    End Class
End Namespace
