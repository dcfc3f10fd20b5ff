Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' Access-control record of a user: one per user, found by IdUser and NameUser.
    ''' </summary>
    Public Class CLS_AccessControl_BAL
        Private AccessControlDAL As New DataLayer.CLS_AccessControl_DAL

        Public Function GetEntityObject(ByVal UserId As Integer, UserNombre As String) As CLS_AccessControl_Info
            Return AccessControlDAL.GetEntityObject(UserId, UserNombre)
        End Function

        ''' <summary>
        ''' Updates the user's existing record or inserts one; returns its Num_Doc.
        ''' </summary>
        Public Function Save(ByVal AccessControlInfo As CLS_AccessControl_Info) As Integer
            Try
                AccessControlInfo.Id = AccessControlDAL.ExistData(AccessControlInfo.IdUser, AccessControlInfo.NameUser)
                If AccessControlInfo.Id > 0 Then Return AccessControlDAL.Update(AccessControlInfo)
                Return AccessControlDAL.Insert(AccessControlInfo)
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_AccessControl_BAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
