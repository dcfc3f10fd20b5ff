' Carries a client assignment (business name, Rfc, email and client id) linked to an
' access-control entry through IdAccessControl. FieldNames maps each property to its column.
Namespace EntityObjects
Public Class CLS_AsignarCliente_Info
#Region "Propiedades"
    Property Id As Integer
    Property RazonSocial As String
    Property Email As String
    Property IdCliente As Integer
    Property IdAccessControl As Integer
    Property Rfc As String
#End Region
    Public Class FieldNames
        Public Const Id As String = "Num_Doc"
        Public Const RazonSocial As String = "RazonSocial"
        Public Const Rfc As String = "Rfc"
        Public Const Email As String = "Email"
        ''' <summary>
        ''' The column name differs in case from the property: Idcliente.
        ''' </summary>
        Public Const IdCliente As String = "Idcliente"
        Public Const IdAccessControl As String = "IdAccessControl"
    End Class

End Class
End Namespace
