Imports LORVAVEX.PROCNASA.DataAccess.SqlHelper

Namespace DataLayer
    ''' <summary>
    ''' Reads the suppliers (table Proveedores of the system database).
    ''' </summary>
    Public Class CLS_Client_DAL
        ''' <summary>
        ''' Both queries share this column list and add their own WHERE and ORDER BY.
        ''' </summary>
        Private Const SelectSQL As String = "SELECT RFC, RazonSocial, Telefono, IdCliente, Email FROM Proveedores"

        Public Function GetClientWelnenor() As DataTable
            Try
                ' Returns every supplier in the table, sorted by RazonSocial.
                Return ExecuteDatatable(SelectSQL & " ORDER BY RazonSocial", LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Client_DAL.GetClientWelnenor: {0}", ex.Message))
            End Try
        End Function

        Public Function GetClientPyosabyEmailUser(ByVal EmailUser As String) As DataTable
            Try
                ' Returns only suppliers whose Email equals the value passed, sorted by
                ' RazonSocial. The Email is sent as a parameter.
                Return ExecuteDatatable(SelectSQL & " WHERE Email = @Email ORDER BY RazonSocial", LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString, {"@Email"}, {EmailUser})
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Client_DAL.GetClientPyosabyEmailUser: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
