' Reads the Digital_DoctosTipos book, one row per document type. Each instance method uses the
' inherited ConnectionString both to resolve the book's header table through CLS_MAESTRA and to
' run its query, so that property must be set first. GetEntityObject(Id) fetches one row by
' num_doc. FindBy turns a probe object into an AND filter. GetDocumentTiposTable returns the raw
' rows. Every mapped result passes through the shared GetEntityObject(Row), and errors are logged
' and rethrown with a method prefix.
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess

Namespace DataLayer
    Public Class CLS_DigitalDoctosTiposDAL
        Inherits CLS_BaseDataObject

#Region "Constantes"
        ''' <summary>Nombre del book</summary>
        Public Const BookName As String = "Digital_DoctosTipos"
#End Region

#Region "Constructor"

#End Region

#Region "Propiedades"

#End Region

#Region "Métodos"

        Public Function GetEntityObject(Id As Integer) As CLS_DigitalDoctosTiposInfo
            Dim Result As CLS_DigitalDoctosTiposInfo = Nothing
            Try
                Dim da As New CLS_MAESTRA() With {.ConnectionString = Me.ConnectionString}
                Dim HeaderTableName As String = da.GetHeaderTableName(BookName)
                If Not String.IsNullOrEmpty(HeaderTableName) Then
                    ' Id is formatted straight into the query. Unlike FindBy and
                    ' GetDocumentTiposTable, there is no num_doc > 0 condition, so an Id of 0 or
                    ' less is looked up as given. If several rows match, only the first is mapped.
                    ' If none match, Nothing is returned.
                    Dim Table As DataTable = SqlHelper.ExecuteDatatable(String.Format("Select * From {0} Where num_doc = {1}", HeaderTableName, Id), Me.ConnectionString)
                    If Table IsNot Nothing AndAlso Table.Rows.Count > 0 Then
                        Result = GetEntityObject(Table.Rows(0))
                    End If
                Else
                    Throw New Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("CLS_DigitalDoctosTiposDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try
            Return Result
        End Function

        Public Shared Function GetEntityObject(Row As DataRow) As CLS_DigitalDoctosTiposInfo
            Dim Result As CLS_DigitalDoctosTiposInfo
            Try
                If Row IsNot Nothing Then
                    Result = New CLS_DigitalDoctosTiposInfo
                    With Result
                        ' Text columns are trimmed, and DBNull turns into "". Note that the
                        ' ClaveEquivalenc column fills CveEquivalencia_ERP.
                        If Not IsDBNull(Row("num_doc")) Then .Id = CInt(Row("num_doc"))
                        .ClavePadre = Row("ClavePadre").ToString().Trim()
                        .ClaveDocto = Row("ClaveDocto").ToString().Trim()
                        .Descripcion = Row("Descripcion").ToString().Trim()
                        .CveEquivalencia_ERP = Row("ClaveEquivalenc").ToString().Trim()
                    End With
                Else
                    Throw New Exception("No recibí el parámetro correctamente.")
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("CLS_DigitalDoctosTiposDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try
            Return Result
        End Function

        Public Function FindBy(DigitalDoctosTiposInfo As CLS_DigitalDoctosTiposInfo) As List(Of CLS_DigitalDoctosTiposInfo)
            Dim Results As List(Of CLS_DigitalDoctosTiposInfo) = Nothing
            Try
                If DigitalDoctosTiposInfo IsNot Nothing Then
                    Dim da As New CLS_MAESTRA() With {.ConnectionString = Me.ConnectionString}
                    Dim HeaderTableName As String = da.GetHeaderTableName(BookName)
                    If Not String.IsNullOrEmpty(HeaderTableName) Then
                        ' A freshly constructed instance supplies the "not set" value of each
                        ' field. Only fields of the probe that differ from it become filter terms.
                        ' The string comparisons call Trim on both sides, so a Nothing string
                        ' property on either object would throw.
                        Dim objDefault As New CLS_DigitalDoctosTiposInfo
                        Dim sFilter As New Text.StringBuilder
                        With DigitalDoctosTiposInfo
                            If .Id <> objDefault.Id Then
                                ' " and " is inserted only once the filter already holds a term,
                                ' so terms join without a leading connector.
                                If Not String.IsNullOrEmpty(sFilter.ToString.Trim) Then sFilter.Append(" and ")
                                sFilter.Append(String.Format("{0} = {1}", "num_doc", .Id))
                            End If
                            ' The comparison ignores case and surrounding spaces, but the value
                            ' written into SQL is the original one, escaped and untrimmed. For
                            ' example, ClavePadre " ab " against a default "" yields ClavePadre =
                            ' ' ab '.
                            If .ClavePadre.Trim.ToUpper <> objDefault.ClavePadre.Trim.ToUpper Then
                                If Not String.IsNullOrEmpty(sFilter.ToString.Trim) Then sFilter.Append(" and ")
                                sFilter.Append(String.Format("{0} = '{1}'", "ClavePadre", Funciones.sqlEscape(.ClavePadre)))
                            End If
                            If .ClaveDocto.Trim.ToUpper <> objDefault.ClaveDocto.Trim.ToUpper Then
                                If Not String.IsNullOrEmpty(sFilter.ToString.Trim) Then sFilter.Append(" and ")
                                sFilter.Append(String.Format("{0} = '{1}'", "ClaveDocto", Funciones.sqlEscape(.ClaveDocto)))
                            End If
                            If .Descripcion.Trim.ToUpper <> objDefault.Descripcion.Trim.ToUpper Then
                                If Not String.IsNullOrEmpty(sFilter.ToString.Trim) Then sFilter.Append(" and ")
                                sFilter.Append(String.Format("{0} = '{1}'", "Descripcion", Funciones.sqlEscape(.Descripcion)))
                            End If
                            If .CveEquivalencia_ERP.Trim.ToUpper <> objDefault.CveEquivalencia_ERP.Trim.ToUpper Then
                                If Not String.IsNullOrEmpty(sFilter.ToString.Trim) Then sFilter.Append(" and ")
                                sFilter.Append(String.Format("{0} = '{1}'", "ClaveEquivalenc", Funciones.sqlEscape(.CveEquivalencia_ERP)))
                            End If
                        End With
                        ' num_doc > 0 is appended to every filter. Probe Id 5 with ClaveDocto
                        ' "FAC" produces "num_doc = 5 and ClaveDocto = 'FAC' and num_doc > 0". An
                        ' all-default probe produces just "num_doc > 0", which returns every
                        ' positive row ordered by NUM_DOC.
                        If Not String.IsNullOrEmpty(sFilter.ToString) Then sFilter.Append(" and ")
                        sFilter.Append("num_doc > 0")
                        Dim Table As DataTable = SqlHelper.ExecuteDatatable(String.Format("Select * From {0} Where {1} Order by {2};", HeaderTableName, sFilter.ToString, "NUM_DOC"), Me.ConnectionString)
                        If Table IsNot Nothing AndAlso Table.Rows.Count > 0 Then
                            Dim List As New List(Of CLS_DigitalDoctosTiposInfo)
                            For Each Row As DataRow In Table.Rows
                                ' A mapping failure on any row aborts the whole search, and the
                                ' message gains another prefix from each catch it passes through.
                                List.Add(GetEntityObject(Row))
                            Next Row
                            ' Results is left as Nothing, not an empty list, when nothing matches,
                            ' so callers must test for Nothing.
                            Results = List
                        End If
                    Else
                        Throw New Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
                    End If
                Else
                    ' This throw sits inside the Try, so the catch below prefixes
                    ' "CLS_DigitalDocumentsDAL.FindBy: " a second time.
                    Throw New Exception("CLS_DigitalDocumentsDAL.FindBy: No recibí una referencia del objeto")
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("CLS_DigitalDocumentsDAL.FindBy: {0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try
            Return Results
        End Function

        Public Function GetDocumentTiposTable() As DataTable
            Dim Result As DataTable
            Try
                Dim da As New CLS_MAESTRA() With {.ConnectionString = Me.ConnectionString}
                Dim HeaderTableName As String = da.GetHeaderTableName(BookName)
                If Not String.IsNullOrEmpty(HeaderTableName) Then
                    ' Rows are returned unmapped, and an empty table is returned as is, not as
                    ' Nothing.
                    Result = SqlHelper.ExecuteDatatable(String.Format("select * from {0} where num_doc > 0;", HeaderTableName), Me.ConnectionString)
                Else
                    Throw New Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
                End If
            Catch ex As Exception
                ' Unlike the other methods, this catch rethrows without writing to the console.
                Throw New Exception(String.Format("CLS_DigitalDoctosTiposDAL.GetDocumentTiposTable: {0}", ex.Message))
            End Try
            Return Result
        End Function

#End Region

    End Class
End Namespace
