Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Suppliers assigned to an access-control record (book "AsignarCliente").
    ''' </summary>
    Public Class CLS_AsignarCliente_BAL
        Inherits DataLayer.CLS_Asignacion_DAL
        ''' <summary>
        ''' This book name goes to the base class and is used to resolve the header table and to
        ''' insert.
        ''' </summary>
        Public Const BookName As String = "AsignarCliente"

        Public Sub New()
            ' These columns are what GetEntityObjectByIdControl returns, in this order.
            MyBase.New(BookName, "Idcliente, Email, IdAccessControl")
        End Sub

        ''' <summary>
        ''' Save always inserts a new record and never looks for an existing assignment. It returns
        ''' the value InsertinBook gives back.
        ''' </summary>
        Public Function Save(ByVal AsignarClienteInfo As CLS_AsignarCliente_Info) As Integer
            With AsignarClienteInfo
                ' Numbers are passed as text through CStr. IdCliente is tagged FieldType.Nu, while
                ' IdAccessControl is tagged FieldType.Integer.
                Return Insert(New List(Of CLS_FieldValues) From {
                    New CLS_FieldValues(CLS_AsignarCliente_Info.FieldNames.IdCliente, CStr(.IdCliente), ModEnums.FieldType.Nu),
                    New CLS_FieldValues(CLS_AsignarCliente_Info.FieldNames.RazonSocial, .RazonSocial, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarCliente_Info.FieldNames.Rfc, .Rfc, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarCliente_Info.FieldNames.Email, .Email, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarCliente_Info.FieldNames.IdAccessControl, CStr(.IdAccessControl), ModEnums.FieldType.Integer)})
            End With
        End Function
    End Class
End Namespace
