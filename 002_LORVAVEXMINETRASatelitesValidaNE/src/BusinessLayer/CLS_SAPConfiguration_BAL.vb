Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' SAP connection record: a record not yet saved (Id 0) is inserted, a loaded one is updated.
    ''' </summary>
    Public Class CLS_SAPConfiguration_BAL
        ''' <summary>
        ''' One data-layer object serves all reads and saves of this instance.
        ''' </summary>
        Private SAPConfigurationDAL As New DataLayer.CLS_SAPConfiguration_DAL

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_SAPConfiguration_Info
            ' Loads the SAP connection record with the given Id.
            Return SAPConfigurationDAL.GetEntityObject(Id)
        End Function

        ''' <summary>
        ''' The Id decides the path. A positive Id updates the record and returns Update's result.
        ''' Zero or a negative Id inserts a new record.
        ''' </summary>
        Public Function Save(ByVal SAPConfigurationInfo As CLS_SAPConfiguration_Info) As Integer
            Try
                If SAPConfigurationInfo.Id > 0 Then Return SAPConfigurationDAL.Update(SAPConfigurationInfo)
                ' Storing the new Id means a second Save on the same object updates that record
                ' instead of inserting another.
                SAPConfigurationInfo.Id = SAPConfigurationDAL.Insert(SAPConfigurationInfo)
                Return SAPConfigurationInfo.Id
            Catch ex As Exception
                ' Only the message survives, prefixed with the method name.
                Throw New Exception(String.Format("CLS_SAPConfiguration_BAL.Save: {0}", ex.Message))
            End Try
        End Function
    End Class
End Namespace
