Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Users assigned to an access-control record (book "AsignarUsuario").
    ''' </summary>
    Public Class CLS_AsignarUsuario_BAL
        Public Const BookName As String = "AsignarUsuario"
        Private AsignacionDAL As New DataLayer.CLS_Asignacion_DAL(BookName, "IdUsuario, Email, IdAccessControl")

        Public Function GetEntityObjectByIdControl(ByVal IdAccessControl As Integer) As DataTable
            Return AsignacionDAL.GetEntityObjectByIdControl(IdAccessControl)
        End Function

        Public Function Delete(ByVal IdAccessControl As Integer) As Integer
            Return AsignacionDAL.Delete(IdAccessControl)
        End Function

        Public Function Save(ByVal AsignarUsuarioInfo As CLS_AsignarUsuario_Info) As Integer
            With AsignarUsuarioInfo
                Return AsignacionDAL.Insert(New List(Of CLS_FieldValues) From {
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.IdUsuario, CStr(.IdUsuario), ModEnums.FieldType.Nu),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Nombre, .Nombre, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Email, .Email, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.Puesto, .Puesto, ModEnums.FieldType.Characters),
                    New CLS_FieldValues(CLS_AsignarUsuario_Info.FieldNames.IdAccessControl, CStr(.IdAccessControl), ModEnums.FieldType.Integer)})
            End With
        End Function
    End Class
End Namespace
