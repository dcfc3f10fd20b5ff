' Forwards client queries to a CLS_Client_DAL instance created with each object and returns its
' DataTable results unchanged.
Namespace BusinessLayer
    Public Class CLS_Client_BAL
        Private ClientDAL As New DataLayer.CLS_Client_DAL
        Public Function GetAllClient() As DataTable
            Return ClientDAL.GetClientWelnenor()
        End Function
        Public Function GetClientPyosabyEmailUser(ByVal EmailUser As String) As DataTable
            Return ClientDAL.GetClientPyosabyEmailUser(EmailUser)
        End Function
    End Class
End Namespace
