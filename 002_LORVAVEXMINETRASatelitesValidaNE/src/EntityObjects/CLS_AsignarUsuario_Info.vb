' Carries a user assignment (name, email, position and user id) linked to an access-control entry
' through IdAccessControl. FieldNames maps each property to its column.
Namespace EntityObjects
Public Class CLS_AsignarUsuario_Info
#Region "Propiedades"
    Property Id As Integer
    Property Nombre As String
    Property Email As String
    Property Puesto As String
    Property IdUsuario As Integer
    Property IdAccessControl As Integer
#End Region
    Public Class FieldNames
        ''' <summary>
        ''' Id maps to Num_Doc, the record-number column.
        ''' </summary>
        Public Const Id As String = "Num_Doc"
        Public Const Nombre As String = "Nombre"
        Public Const Email As String = "Email"
        Public Const Puesto As String = "Puesto"
        Public Const IdUsuario As String = "IdUsuario"
        Public Const IdAccessControl As String = "IdAccessControl"
    End Class

End Class
End Namespace
