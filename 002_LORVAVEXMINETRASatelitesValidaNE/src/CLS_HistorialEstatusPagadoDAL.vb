' Moves payment-status history entries between CLS_HistorialEstatusPagadoInfo objects and the book
' named by BookName. Insert and Update each build the same four-field list (Estatus, UUID,
' ComprobanteBookId, ComprobanteId) and pass it to InsertinBook or UpdateinBook. Reading runs the
' other way: the parameterless GetEntityObject finds the header table through CLS_MAESTRA, selects
' its rows and turns each one into an object with the DataRow overload. Every method catches
' failures and throws a new Exception that carries the original message.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Reads and writes payment status history records in the book named by BookName.
''' </summary>
Public Class CLS_HistorialEstatusPagadoDAL
#Region "Declaraciones"
    Public Const BookName As String = "Historial Estatus Pagado"
    ''' <summary>
    ''' Backing field for ConnectionString. It stays Nothing when CONFIG is Nothing or its
    ''' SystemConnectionString is empty, so the caller must then set ConnectionString before calling
    ''' the list-reading GetEntityObject, the only method here that uses it.
    ''' </summary>
    Dim m_ConnectionString As String
#End Region
#Region "Propiedades"
    Property ConnectionString As String
        Get
            Return m_ConnectionString
        End Get

        Set(value As String)
            m_ConnectionString = value
        End Set
    End Property

#End Region
#Region "Constructor"
    Sub New()
        ' Both checks are needed: a missing CONFIG or an empty system connection string leaves the
        ' field unset instead of failing the constructor.
        If Not CONFIG Is Nothing Then
            If Not String.IsNullOrEmpty(CONFIG.SystemConnectionString) Then
                m_ConnectionString = CONFIG.SystemConnectionString
            End If
        End If
    End Sub
#End Region

#Region " Métodos Públicos Procesando Documentos"

    Public Function Insert(HistorialEstatusPagadoInfo As CLS_HistorialEstatusPagadoInfo) As Integer
        Try
            Dim Fields = New List(Of CLS_FieldValues)()
            With HistorialEstatusPagadoInfo
                Fields.Add(New CLS_FieldValues("Estatus", _
                                                .Estatus, _
                                                ModEnums.FieldType.Text))
                Fields.Add(New CLS_FieldValues("UUID", _
                                                .UUID, _
                                                ModEnums.FieldType.Text))
                ' The integer ids are converted with CStr and tagged TextNumber, so the value 15
                ' travels as the text "15".
                Fields.Add(New CLS_FieldValues("ComprobanteBookId", _
                             CStr(.ComprobanteBookId), _
                             ModEnums.FieldType.TextNumber))
                Fields.Add(New CLS_FieldValues("ComprobanteId", _
                             CStr(.ComprobanteId), _
                             ModEnums.FieldType.TextNumber))

            End With
            ' Nothing goes as the third argument, and the Integer result is passed back to the
            ' caller unchanged.
            Return InsertinBook(BookName, Fields, Nothing)

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function Update(HistorialEstatusPagadoInfo As CLS_HistorialEstatusPagadoInfo) As Integer
        Try
            Dim Fields = New List(Of CLS_FieldValues)()
            With HistorialEstatusPagadoInfo
                Fields.Add(New CLS_FieldValues("Estatus", _
                                                .Estatus, _
                                                ModEnums.FieldType.Text))
                Fields.Add(New CLS_FieldValues("UUID", _
                                                .UUID, _
                                                ModEnums.FieldType.Text))
                Fields.Add(New CLS_FieldValues("ComprobanteBookId", _
                             CStr(.ComprobanteBookId), _
                             ModEnums.FieldType.TextNumber))
                Fields.Add(New CLS_FieldValues("ComprobanteId", _
                          CStr(.ComprobanteId), _
                          ModEnums.FieldType.TextNumber))
            End With

            ' HistorialEstatusPagadoInfo.Id picks the row to update; GetEntityObject fills Id from
            ' Num_Doc. The field list must stay in step with Insert so that both write the same
            ' columns.
            Return UpdateinBook(BookName, Fields, Nothing, HistorialEstatusPagadoInfo.Id)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    Public Function GetEntityObject(ByVal Row As DataRow) As CLS_HistorialEstatusPagadoInfo

        Dim Result As CLS_HistorialEstatusPagadoInfo = Nothing
        ' A Nothing row returns Nothing without an exception.
        If Row Is Nothing Then
            Return Nothing
        End If
        Try
            Result = New CLS_HistorialEstatusPagadoInfo

            With Result
                ' Each column is checked with IsDBNull, so a NULL leaves the property at its
                ' default (0 or Nothing). A missing column makes Row(...) throw, and that error is
                ' rethrown below.
                If Not IsDBNull(Row("Num_Doc")) Then
                    .Id = CType(Row("Num_Doc"), Integer)
                End If

                If Not IsDBNull(Row("Estatus")) Then
                    .Estatus = CType(Row("Estatus"), String)
                End If

                If Not IsDBNull(Row("UUID")) Then
                    .UUID = CType(Row("UUID"), String)
                End If
                If Not IsDBNull(Row("ComprobanteBookId")) Then
                    .ComprobanteBookId = CType(Row("ComprobanteBookId"), Integer)
                End If
                If Not IsDBNull(Row("ComprobanteId")) Then
                    .ComprobanteId = CType(Row("ComprobanteId"), Integer)
                End If

            End With

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function

    Public Function GetEntityObject() As List(Of CLS_HistorialEstatusPagadoInfo)

        Dim Result As List(Of CLS_HistorialEstatusPagadoInfo) = Nothing
        Dim HeaderTableName As String
        Dim dtResults As DataTable

        Try

            HeaderTableName = New CLS_MAESTRA().GetHeaderTableName(BookName)
            Result = New List(Of CLS_HistorialEstatusPagadoInfo)
            ' Only rows with num_doc greater than 0 are read, and the looked-up table name is
            ' inserted straight into the SQL text. If no rows match, an empty list is returned,
            ' not Nothing.
            dtResults = SqlHelper.ExecuteDatatable(String.Format("Select * from {0} where num_doc > 0;", HeaderTableName), ConnectionString)

            For Each dr As DataRow In dtResults.Rows
                Result.Add(GetEntityObject(dr))
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return Result
    End Function
#End Region
End Class
