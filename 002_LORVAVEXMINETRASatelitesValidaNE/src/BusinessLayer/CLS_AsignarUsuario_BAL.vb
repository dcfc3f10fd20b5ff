Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Users assigned to an access-control record (book "AsignarUsuario").
    ''' </summary>
    Public Class CLS_AsignarUsuario_BAL
        Inherits DataLayer.CLS_Asignacion_DAL
        ''' <summary>
        ''' This book name goes to the base class and is used to resolve the header table and to
        ''' insert.
        ''' </summary>
        Public Const BookName As String = "AsignarUsuario"

        Public Sub New()
            ' These columns are what GetEntityObjectByIdControl returns, in this order.
            MyBase.New(BookName, "IdUsuario, Email, IdAccessControl")
        End Sub

        ''' <summary>
        ''' Save always inserts a new record, so saving the same user twice gives two assignments.
        ''' It returns the value InsertinBook gives back.
        ''' </summary>
        Public Function Save(ByVal AsignarUsuarioInfo As CLS_AsignarUsuario_Info) As Integer
            With AsignarUsuarioInfo
                ' Numbers are passed as text through CStr. IdUsuario is tagged FieldType.Nu, while
                ' IdAccessControl is tagged FieldType.Integer.
                Return Insert(New List(Of CLS_FieldValues) From {
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.IdUsuario, CStr(.IdUsuario), ModEnums.FieldType.Nu),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Nombre, .Nombre, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Email, .Email, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Puesto, .Puesto, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.IdAccessControl, CStr(.IdAccessControl), ModEnums.FieldType.Integer)})
            End With
        End Function
    End Class
End Namespace
