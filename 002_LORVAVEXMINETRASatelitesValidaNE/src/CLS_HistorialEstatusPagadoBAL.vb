''' <summary>
''' Pass-through to CLS_HistorialEstatusPagadoDAL.
''' </summary>
Public Class CLS_HistorialEstatusPagadoBAL
    ''' <summary>
    ''' Every insert of this instance goes through this data-layer object.
    ''' </summary>
    Private HistorialDAL As New CLS_HistorialEstatusPagadoDAL

    Public Function Insert(HistorialEstatusPagadoInfo As CLS_HistorialEstatusPagadoInfo) As Integer
        Try
            ' Returns what the data layer returns. A failure is rethrown with only its message,
            ' prefixed with this method's name.
            Return HistorialDAL.Insert(HistorialEstatusPagadoInfo)
        Catch ex As Exception
            Throw New Exception(String.Format("CLS_HistorialEstatusPagadoBAL.Insert: {0}", ex.Message))
        End Try
    End Function
End Class
