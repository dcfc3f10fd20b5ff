' Holds one interface log entry: action, document, UUID, month-year text, status, payment date and
' message. FieldNames gives the column name for each property, and Id maps to Num_Doc.
Namespace EntityObjects
Public Class CLS_BitacoraInterfaseVNERP_Info
#Region "Propiedades"
    Property Id As Integer
    Property Accion As String
    Property Documento As String
    Property UUID As String
    Property MesAnio As String
    Property Estatus As String
    ''' <summary>
    ''' FechaPago is a Date, so an unset entry holds Date's default value, not Nothing.
    ''' </summary>
    Property FechaPago As Date
    Property Mensaje As String
#End Region
    Public Class FieldNames
        Public Const Id As String = "Num_Doc"
        Public Const Accion As String = "Accion"
        Public Const Documento As String = "Documento"
        Public Const UUID As String = "UUID"
        Public Const MesAnio As String = "MesAnio"
        Public Const Estatus As String = "Estatus"
        Public Const FechaPago As String = "FechaPago"
        Public Const Mensaje As String = "Mensaje"
    End Class

End Class
End Namespace
