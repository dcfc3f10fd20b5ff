' Stores and reads notes attached to digital documents in the Digital_Notes book.
' GetDocumentNotesTable finds the notes header table through CLS_MAESTRA, using the inherited
' ConnectionString. It then returns the rows whose owner key and document id match the given
' document. AddNote writes the owner key, control number, document id and remarks through
' InsertinBook. Both methods wrap failures in a message prefixed with the class and method name.
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace DataLayer
Public Class CLS_DigitalNotesDAL
    Inherits CLS_BaseDataObject

#Region "Variables"
    Public Const BookName As String = "Digital_Notes"
#End Region

#Region "Métodos Públicos"
    Public Function GetDocumentNotesTable(DigitalDocumentInfo As CLS_DigitalDocumentsInfo) As DataTable
        Try

            Dim NotesHeaderTableName = (New CLS_MAESTRA() With {.ConnectionString = ConnectionString}).GetHeaderTableName(BookName)
            Dim ClavePropietario As String = DigitalDocumentInfo.ClavePropietario
            If ClavePropietario IsNot Nothing Then
                ' Single quotes are doubled so the key can sit inside a quoted SQL literal: ab'c
                ' becomes ab''c. A Nothing key formats as empty text, which gives
                ' ClavePropietario=''.
                ClavePropietario = ClavePropietario.Replace("'", "''")
            End If
            ' DocumentoId is left unquoted because Id is numeric. For example, owner A1 with Id 42
            ' gives (ClavePropietario='A1' and DocumentoId=42).
            Dim Where As String = String.Format("(ClavePropietario='{0}' and DocumentoId={1})",
                                                ClavePropietario,
                                                DigitalDocumentInfo.Id)
            ' An empty table name throws here, and the Catch below then adds the method prefix to
            ' that message.
            If Not String.IsNullOrEmpty(NotesHeaderTableName) Then
                Return SqlHelper.ExecuteDatatable(String.Format("select * from {0} where (num_doc > 0) and {1};",
                                                                NotesHeaderTableName,
                                                                Where),
                                                  ConnectionString)
            Else
                Throw New Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("CLS_DigitalNotesDAL.GetDocumentNotesTable: {0}", ex.Message))
        End Try
    End Function

    Public Function AddNote(DigitalDocumentInfo As CLS_DigitalDocumentsInfo) As Integer
        Dim Fields = New List(Of CLS_FieldValues)()
        Try
            ' A Nothing argument throws, and that exception is also wrapped with the AddNote
            ' prefix.
            If Not DigitalDocumentInfo Is Nothing Then
                With DigitalDocumentInfo
                    Fields.Add(New CLS_FieldValues("ClavePropietario", .ClavePropietario, eBOOK.DataLayer.ModEnums.FieldType.TextKey))
                    Fields.Add(New CLS_FieldValues("NoControl", .NoControl, eBOOK.DataLayer.ModEnums.FieldType.Text))
                    ' The document's Id is stored in DocumentoId, the same column
                    ' GetDocumentNotesTable filters on.
                    Fields.Add(New CLS_FieldValues("DocumentoId", CStr(.Id), eBOOK.DataLayer.ModEnums.FieldType.TextNumber))
                    Fields.Add(New CLS_FieldValues("Observaciones", .Observaciones, eBOOK.DataLayer.ModEnums.FieldType.Text))
                End With

                Return eBOOK.DataLayer.Functions.InsertinBook(BookName, Fields, Nothing)

            Else
                Throw New Exception("No recibí los parámetros para realizar esta operación.")
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("CLS_DigitalNotesDAL.AddNote: {0}", ex.Message))
        End Try
    End Function

#End Region


End Class
End Namespace
