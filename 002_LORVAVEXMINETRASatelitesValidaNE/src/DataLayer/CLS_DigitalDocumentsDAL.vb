' Reads, searches, inserts, updates, soft-deletes and annotates rows of the "Digital_Documentos"
' book. Before each query it looks up the physical header table from the book name instead of
' using a fixed table. Rows become CLS_DigitalDocumentsInfo objects through the DataRow overload
' of GetEntityObject, which both the by-Id lookup and FindBy reuse. Insert creates the header row
' first, writes the returned number into the entity's Id, and only then stores the file bytes in
' FileData, because that write targets the row by Id. Delete negates NUM_DOC rather than removing
' the row, which is why the search and list queries filter on num_doc > 0.
Imports System.Text
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Namespace DataLayer
Public Class CLS_DigitalDocumentsDAL
    Inherits LORVAVEX.MINETRA.CoreFoundation.CLS_BaseDataObject
    ''' <summary>
    ''' Logical book name passed to every header-table lookup and to the book insert and update
    ''' helpers, so changing it redirects all of these methods at once.
    ''' </summary>
    Public Const BookName As String = "Digital_Documentos"

    ''' <summary>
    ''' Resolves the header table through a CLS_MAESTRA built on this object's connection string,
    ''' selects the row whose NUM_DOC equals Id and maps it with the DataRow overload. It returns
    ''' Nothing when no row matches. There is no num_doc &gt; 0 filter here, so a soft-deleted row
    ''' stays reachable by its negated number: document 42 after Delete is found with Id -42.
    ''' </summary>
    Public Function GetEntityObject(Id As Integer) As CLS_DigitalDocumentsInfo
        Dim ResultObject As CLS_DigitalDocumentsInfo = Nothing
        Try
            Dim HeaderTableName As String = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = MyBase.ConnectionString}.GetHeaderTableName(BookName)
            If Not String.IsNullOrEmpty(HeaderTableName) Then
                ' Id is an Integer, so it is formatted straight into the SQL text as a number.
                Dim SQLSTR As String = String.Format("SELECT A.[CVE_ENC],A.[CVE_BLOQ],A.[NUM_DOC],A.[FHA_ALTA],A.[FHA_CAMBIO],A.[USUARIO],A.[ULTIMOUSR],A.[ACTUALIZADO],A.[NUMDOCPADRE],A.[BLQPADRE],A.[CONT_ENC],A.[ClavePropietario],A.[NoControl],A.[NoOrden],A.[NoRemision],A.[ClaveDocto],A.[FileFullName],A.[ClavePadre],A.[Observaciones] from {0} A where A.[NUM_DOC] = {1}", HeaderTableName, Id)
                Dim dt As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(SQLSTR, MyBase.ConnectionString)
                ' Only the first row is mapped; NUM_DOC is treated as identifying a single row.
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then ResultObject = Me.GetEntityObject(dt.Rows(0))
                Return ResultObject
            Else
                ' Raised inside the Try, so the Catch below wraps it again and the caller sees the
                ' method-name prefix in front of this message.
                Throw New System.Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
            End If
        Catch ex As Exception
            ' Only the message is carried into the new exception, so callers match on the
            ' "CLS_DigitalDocumentsDAL.GetEntityObject:" prefix rather than on the exception type.
            Throw New System.Exception(String.Format("CLS_DigitalDocumentsDAL.GetEntityObject: {0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Maps one row into a new entity. Id is set only when NUM_DOC is not DBNull and otherwise
    ''' keeps the entity's default. Every text column goes through ToString.Trim, so a DBNull column
    ''' becomes an empty string instead of Nothing. The row must contain every named column, which
    ''' both the explicit column list of the by-Id query and FindBy's Select * supply.
    ''' </summary>
    Public Function GetEntityObject(Row As DataRow) As CLS_DigitalDocumentsInfo
        Try
            If Row IsNot Nothing Then
                Dim ResultObject As New CLS_DigitalDocumentsInfo
                With ResultObject
                    ' The Object read from the row is converted implicitly to the entity's Id
                    ' property.
                    If Not IsDBNull(Row("NUM_DOC")) Then .Id = Row("NUM_DOC")
                    .ClavePropietario = Row("ClavePropietario").ToString.Trim
                    .NoControl = Row("NoControl").ToString.Trim
                    .NoOrden = Row("NoOrden").ToString.Trim
                    .NoRemision = Row("NoRemision").ToString.Trim
                    .ClavePadre = Row("ClavePadre").ToString.Trim
                    .ClaveDocto = Row("ClaveDocto").ToString.Trim
                    .FileFullName = Row("FileFullName").ToString.Trim
                    .Observaciones = Row("Observaciones").ToString.Trim
                End With
                Return ResultObject
            Else
                ' A Nothing row is rejected here and then prefixed by the Catch; when reached from
                ' the by-Id overload the message ends up prefixed twice.
                Throw New Exception("No recibí el parámetro correctamente.")
            End If
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.GetEntityObject: {0}", ex.Message)
            ' The message is written to the console before rethrowing, so failures are visible
            ' even if a caller swallows the exception.
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Query by example: every property that differs from a freshly constructed default entity
    ''' becomes an equality condition joined with "and". Text comparisons against the default are
    ''' trimmed and upper-cased, so a value equal to the default apart from case or padding adds no
    ''' condition. Observaciones never takes part. For example, setting only NoControl to "123"
    ''' gives "NoControl = '123' and num_doc &gt; 0"; setting nothing returns every row that is not
    ''' soft-deleted, ordered by NUM_DOC.
    ''' </summary>
    Public Function FindBy(DocumentInfo As CLS_DigitalDocumentsInfo) As List(Of CLS_DigitalDocumentsInfo)
        Try
            If DocumentInfo IsNot Nothing Then
                ' Uses the shared Functions lookup instead of a CLS_MAESTRA instance, so the
                ' connection string of this object is not passed to this lookup.
                Dim HeaderTableName As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName(BookName)
                If Not String.IsNullOrEmpty(HeaderTableName) Then
                    Dim objDefault As New CLS_DigitalDocumentsInfo
                    Dim strBuilder As New StringBuilder
                    With DocumentInfo
                        If .Id <> objDefault.Id Then
                            ' The " and " separator is added only once a condition already exists,
                            ' so the first condition has no leading connector; each field below
                            ' repeats this pattern.
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = {1}", "NUM_DOC", .Id))
                        End If
                        ' Trim is called on both the argument's and the default's value, so each
                        ' of these string properties must be non-Nothing on both objects.
                        If .ClavePropietario.Trim.ToUpper <> objDefault.ClavePropietario.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            ' Text values go through sqlEscape before being placed inside single
                            ' quotes; Id above is numeric and is written unquoted.
                            strBuilder.Append(String.Format("{0} = '{1}'", "ClavePropietario", PROCNASA.Funciones.sqlEscape(.ClavePropietario)))
                        End If
                        If .NoControl.Trim.ToUpper <> objDefault.NoControl.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "NoControl", PROCNASA.Funciones.sqlEscape(.NoControl)))
                        End If
                        If .NoOrden.Trim.ToUpper <> objDefault.NoOrden.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "NoOrden", PROCNASA.Funciones.sqlEscape(.NoOrden)))
                        End If
                        If .NoRemision.Trim.ToUpper <> objDefault.NoRemision.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "NoRemision", PROCNASA.Funciones.sqlEscape(.NoRemision)))
                        End If
                        If .ClavePadre.Trim.ToUpper <> objDefault.ClavePadre.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "ClavePadre", PROCNASA.Funciones.sqlEscape(.ClavePadre)))
                        End If
                        If .ClaveDocto.Trim.ToUpper <> objDefault.ClaveDocto.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "ClaveDocto", PROCNASA.Funciones.sqlEscape(.ClaveDocto)))
                        End If
                        If .FileFullName.Trim.ToUpper <> objDefault.FileFullName.Trim.ToUpper Then
                            If Not String.IsNullOrEmpty(strBuilder.ToString.Trim) Then strBuilder.Append(" and ")
                            strBuilder.Append(String.Format("{0} = '{1}'", "FileFullName", PROCNASA.Funciones.sqlEscape(.FileFullName)))
                        End If
                    End With
                    ' num_doc > 0 is always appended, so the WHERE clause is never empty and
                    ' negated (deleted) rows are excluded.
                    If Not String.IsNullOrEmpty(strBuilder.ToString) Then strBuilder.Append(" and ")
                    strBuilder.Append("num_doc > 0")
                    Dim SQLSTR As String = String.Format("Select * From {0} Where {1} Order by {2};", HeaderTableName, strBuilder.ToString, "NUM_DOC")
                    Dim dt As DataTable = PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(SQLSTR, MyBase.ConnectionString)
                    ' A query with zero rows returns Nothing, not an empty list, so callers must
                    ' test for Nothing before iterating.
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        Dim ResultList As New List(Of CLS_DigitalDocumentsInfo)
                        For Each R As DataRow In dt.Rows
                            ResultList.Add(Me.GetEntityObject(R))
                        Next
                        Return ResultList
                    End If
                    Return Nothing
                Else
                    ' An unresolved header table also yields Nothing here, whereas the by-Id
                    ' overload throws in the same situation.
                    Return Nothing
                End If
            Else
                ' Thrown inside the Try, so the Catch wraps it and the final message carries the
                ' FindBy prefix twice.
                Throw New Exception("CLS_DigitalDocumentsDAL.FindBy: No recibí una referencia del objeto")
            End If
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.FindBy: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Observaciones is not part of the insert; it is written separately by AddComment. NUM_DOC is
    ''' not sent: the number comes back from InsertinBook. The Chr or Txt type given to each column
    ''' matches the type Update uses, so both paths write each column the same way.
    ''' </summary>
    Public Function Insert(DocumentInfo As CLS_DigitalDocumentsInfo) As Integer
        Dim ConsecIns As Integer
        Dim Fields As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
        Try
            If DocumentInfo IsNot Nothing Then
                With DocumentInfo
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavePropietario", .ClavePropietario, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoControl", .NoControl, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoOrden", .NoOrden, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoRemision", .NoRemision, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavePadre", .ClavePadre, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClaveDocto", .ClaveDocto, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FileFullName", .FileFullName, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                End With

                'Create header
                ConsecIns = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName, Fields, Nothing, MyBase.ConnectionString)
                ' The new number is written back into the caller's object before the file write,
                ' because InsertDocumentFileToDb updates the row by Id; the caller also gets the
                ' Id through the object as well as the return value.
                DocumentInfo.Id = ConsecIns

                'Write File to Database
                Me.InsertDocumentFileToDb(DocumentInfo)
                Return ConsecIns
            Else
                Throw New Exception("No recibí los parámetros para realizar esta operación.")
            End If
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.Insert: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Sends NUM_DOC (type Nu) plus the same columns as Insert, and passes Id separately to
    ''' identify the row. It returns whatever UpdateinBook returns. FileData is not refreshed, so
    ''' changing FileFullName here does not reload the stored bytes.
    ''' </summary>
    Public Function Update(DocumentInfo As CLS_DigitalDocumentsInfo) As Integer
        Try
            If DocumentInfo IsNot Nothing Then
                With DocumentInfo
                    Dim Fields As New List(Of LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues)
                    ' Id is turned into text with CStr like the other values, and its numeric
                    ' nature is carried by the Nu field type.
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NUM_DOC", CStr(.Id), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Nu))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavePropietario", .ClavePropietario, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoControl", .NoControl, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoOrden", .NoOrden, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("NoRemision", .NoRemision, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClavePadre", .ClavePadre, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("ClaveDocto", .ClaveDocto, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Chr))
                    Fields.Add(New LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.CLS_FieldValues("FileFullName", .FileFullName, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Txt))
                    Return LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, Fields, Nothing, .Id, MyBase.ConnectionString)
                End With
            Else
                Throw New Exception("No recibí los parámetros para realizar esta operación.")
            End If
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.Update: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Does nothing unless FileFullName is non-empty and the file exists. Otherwise it reads the
    ''' whole file into memory and writes it into FileData of the row whose num_doc is the entity's
    ''' Id, so Id must already hold the inserted number. No return value is assigned, so it returns
    ''' 0, and Insert ignores it.
    ''' </summary>
    Private Function InsertDocumentFileToDb(DocumentInfo As CLS_DigitalDocumentsInfo) As Integer
        ' Under VB string comparison Nothing equals String.Empty, and File.Exists returns False
        ' for Nothing, so a missing file name simply skips the write.
        If DocumentInfo.FileFullName <> String.Empty And IO.File.Exists(DocumentInfo.FileFullName) Then
            Dim HeaderTableName As String = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = MyBase.ConnectionString}.GetHeaderTableName(BookName)
            Dim FileStr As New System.IO.FileStream(DocumentInfo.FileFullName, IO.FileMode.Open, System.IO.FileAccess.Read)
            ' The upper bound Length - 1 makes the array exactly Length bytes long; a zero-byte
            ' file gives an empty array.
            Dim arRecord(FileStr.Length - 1) As Byte
            FileStr.Read(arRecord, 0, arRecord.Length)
            FileStr.Close()

            ' The column name is inserted twice, producing for Id 5 "update T set
            ' FileData=@FileData where (num_doc=5)"; the bytes travel as the @FileData parameter
            ' rather than in the SQL text.
            Dim SQLSTR As String = String.Format("update {0} set {1}=@{1} where (num_doc={2})", HeaderTableName, "FileData", DocumentInfo.Id.ToString)
            Dim NameParams() As String = {"@FileData"}
            Dim ValueParams() As Object = {arRecord}
            MyBase.ExecuteNonQuery(SQLSTR, NameParams, ValueParams)
        End If
    End Function

    ''' <summary>
    ''' Soft delete: NUM_DOC is multiplied by -1, so document 17 becomes -17 and drops out of every
    ''' query that filters num_doc &gt; 0. Calling it again with the same entity matches no row,
    ''' because no row still has NUM_DOC 17. It returns whatever the base ExecuteNonQuery returns; a
    ''' Nothing argument fails on DocumentInfo.Id and is wrapped.
    ''' </summary>
    Public Function Delete(DocumentInfo As CLS_DigitalDocumentsInfo) As Integer
        Try
            Dim HeaderTableName As String = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = MyBase.ConnectionString}.GetHeaderTableName(BookName)
            Dim SQLSTR As String = String.Format("update {0} set NUM_DOC = NUM_DOC * (-1) where NUM_DOC={1};", HeaderTableName, DocumentInfo.Id)
            Return MyBase.ExecuteNonQuery(SQLSTR, Nothing, Nothing)
        Catch ex As Exception
            Throw New System.Exception(String.Format("CLS_DigitalDocumentsDAL.Delete: {0}", ex.Message))
        End Try
    End Function

    Public Function AddComment(DocumentInfo As CLS_DigitalDocumentsInfo)
        Try
            Dim HeaderTableName As String = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = MyBase.ConnectionString}.GetHeaderTableName(BookName)
            Dim SQLSTR As String = String.Format("update {0} set Observaciones = @Observaciones where NUM_DOC={1};", HeaderTableName, DocumentInfo.Id)
            Dim NameParams() As String = {"@Observaciones"}
            Dim ValueParams() As Object = {DocumentInfo.Observaciones.Trim}
            Return MyBase.ExecuteNonQuery(SQLSTR, NameParams, ValueParams)
        Catch ex As Exception
            Throw New System.Exception(String.Format("CLS_DigitalDocumentsDAL.AddComment: {0}", ex.Message))
        End Try
    End Function

    Public Function AttachFile(DigitalDocumentsInfo As CLS_DigitalDocumentsInfo) As Integer
        Dim FileAttachInfo As New CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo
        Dim FileAttachBAL As New CoreFoundation.eBook.BusinessLayer.CLS_FileAttach
        Try
            Dim ProgramSec As String = "@Digitalizacion"
            With DigitalDocumentsInfo
                Dim IdSecAdjunto As Integer = .Id
                Dim FileFullName As String = .FileFullName
                ' Id must be positive, which holds only after Insert has assigned it and not for
                ' soft-deleted numbers.
                If IdSecAdjunto > 0 AndAlso Not String.IsNullOrEmpty(FileFullName.Trim) Then
                    Dim FileInfo As New IO.FileInfo(FileFullName.Trim)
                    If FileInfo.Exists Then
                        Dim IdFileAttach As Integer = 0
                        Dim ListFilesAttached As New List(Of CoreFoundation.eBook.EntityObjects.CLS_FileAttachInfo)
                        FileAttachInfo.IdSec = IdSecAdjunto
                        FileAttachInfo.ProgramSec = ProgramSec
                        ListFilesAttached = FileAttachBAL.SimpleHelpFindBy(FileAttachInfo)
                        ' Only the first match is replaced, and only if its Id is positive.
                        If ListFilesAttached IsNot Nothing AndAlso ListFilesAttached.Count > 0 AndAlso ListFilesAttached(0).Id > 0 Then
                            IdFileAttach = ListFilesAttached(0).Id
                        End If

                        Using FileStr As New IO.FileStream(FileInfo.FullName, IO.FileMode.OpenOrCreate, System.IO.FileAccess.Read)
                            Dim arRecord(FileStr.Length - 1) As Byte
                            FileStr.Read(arRecord, 0, FileStr.Length)
                            ' The limit is 3 * 1024 * 1024 = 3,145,728 bytes: a file of that size
                            ' passes and one byte more throws, which the Using closes and the
                            ' outer Catch wraps with the "Attachfile" prefix.
                            If FileStr.Length > 3 * 1024 * 1024 Then Throw New Exception("El archivo no puede ser mayor a 3 MB")

                            FileAttachInfo.FileName = FileInfo.Name
                            FileAttachInfo.FileData = arRecord
                            ' FileInfo.Extension includes the leading dot, so ContentType holds
                            ' values like ".pdf", not a MIME type.
                            FileAttachInfo.ContentType = FileInfo.Extension
                            FileAttachInfo.AttachDate = Now
                        End Using

                        Dim resSave As Integer = 0
                        If IdFileAttach > 0 Then
                            ' The old attachment is deleted before the new one is saved; both
                            ' branches then call the same Save.
                            FileAttachBAL.Delete(IdFileAttach)
                            resSave = FileAttachBAL.Save(FileAttachInfo)
                        Else
                            resSave = FileAttachBAL.Save(FileAttachInfo)
                        End If

                        If resSave >= 0 Then
                            ' The document Id is returned, not the attachment's own Id.
                            Return IdSecAdjunto
                        End If

                    End If
                End If

            End With
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.Attachfile: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Lists the documents for an owner, control number and parent key. Table B joins the document
    ''' types for the same ClavePadre, so Descripcion is Null when no non-deleted type matches.
    ''' Subquery C counts the non-deleted rows in the Digital_Notes book per DocumentoId.
    ''' HasObservaciones is 1 when that count is above zero and 0 when there are none, because
    ''' isnull turns a missing count into 0.
    ''' </summary>
    Public Function GetDigitalDocumentsList(ClavePropietario As String, NoControl As String, ClavePadre As String) As DataTable
        Try
            Dim DigitalDocumentsTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName(BookName)
            Dim DocumentosTiposTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName("Digital_DoctosTipos")
            Dim NotesTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName("Digital_Notes")

            Dim SQLSTR As String = "SELECT A.[CVE_ENC],A.[CVE_BLOQ],A.[NUM_DOC],A.[FHA_ALTA],A.[FHA_CAMBIO],A.[USUARIO],A.[ULTIMOUSR],A.[ACTUALIZADO],A.[NUMDOCPADRE],A.[BLQPADRE],A.[CONT_ENC],A.[ClavePropietario],A.[NoControl],A.[NoOrden],A.[NoRemision],A.[ClaveDocto],A.[FileFullName],A.[ClavePadre],A.[Observaciones]"
            SQLSTR = SQLSTR + ",A.[IsChecked] "
            SQLSTR = SQLSTR & ",B.Descripcion "
            SQLSTR = SQLSTR & ",(case when isnull(C.[Notas],0)=0 then CAST(0 AS BIT) else CAST(1 AS BIT) end) as HasObservaciones "
            SQLSTR = SQLSTR & " FROM " & DigitalDocumentsTable & " A"
            ' String arguments are quote-doubled with Replace before being embedded in single
            ' quotes, so a value such as O'Neil becomes O''Neil in the SQL text.
            SQLSTR = SQLSTR & " LEFT OUTER JOIN " & DocumentosTiposTable & " B on (b.ClaveDocto = a.ClaveDocto and b.ClavePadre = '" & Replace(ClavePadre, "'", "''") & "' and b.num_doc > 0)"
            SQLSTR = SQLSTR & " LEFT OUTER JOIN (select cc.DocumentoId, count(cc.DocumentoId) as Notas from " & NotesTable & " cc where (cc.num_doc>0) group by cc.DocumentoId) C on (A.NUM_DOC=C.DocumentoId)"
            SQLSTR = SQLSTR & " WHERE a.ClavePropietario = '" & Replace(ClavePropietario, "'", "''") & "'"
            ' NoControl is compared as numeric(18,0) after passing both sides through
            ' dbo.fGetNumericValueString, with Null treated as '0'. The comparison is numeric
            ' rather than textual, and the query needs the function that
            ' CreatefGetNumericValueString installs.
            SQLSTR = SQLSTR & " AND convert(numeric(18,0),dbo.fGetNumericValueString(IsNull(a.NoControl,'0'))) = convert(numeric(18,0),dbo.fGetNumericValueString(IsNull('" & Replace(NoControl, "'", "''") & "','0')))"
            SQLSTR = SQLSTR & " AND a.ClavePadre = '" & Replace(ClavePadre, "'", "''") & "'"
            SQLSTR = SQLSTR + " AND a.ClaveDocto IS NOT NULL"
            SQLSTR = SQLSTR + " AND a.num_doc > 0"

            Return PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(SQLSTR, MyBase.ConnectionString)
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.GetDigitalDocumentsList: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Same result shape as GetDigitalDocumentsList, but HasObservaciones is 1 when the row's own
    ''' Observaciones is non-blank rather than when notes exist, and there is no join to the notes
    ''' book. Its error prefix reads GetDigitalDocumentsList, so log lines from both methods look
    ''' alike.
    ''' </summary>
    Public Function GetDigitalDocumentListByTypeDoc(ByVal ClavePropietario As String, ByVal NoControl As String, ByVal ClavePadre As String) As DataTable
        Try
            Dim DigitalDocumentsTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName(BookName)
            Dim DocumentosTiposTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName("Digital_DoctosTipos")

            Dim SQLSTR As String = "SELECT A.[CVE_ENC],A.[CVE_BLOQ],A.[NUM_DOC],A.[FHA_ALTA],A.[FHA_CAMBIO],A.[USUARIO],A.[ULTIMOUSR],A.[ACTUALIZADO],A.[NUMDOCPADRE],A.[BLQPADRE],A.[CONT_ENC],A.[ClavePropietario],A.[NoControl],A.[NoOrden],A.[NoRemision],A.[ClaveDocto],A.[FileFullName],A.[ClavePadre],A.[Observaciones]"
            SQLSTR = SQLSTR + ",A.[IsChecked] "
            SQLSTR = SQLSTR & ",B.Descripcion "
            SQLSTR = SQLSTR & ",(case when rtrim(A.[Observaciones])='' or A.[Observaciones] is NULL then CAST(0 AS BIT) else CAST(1 AS BIT) end) as HasObservaciones "
            SQLSTR = SQLSTR & " FROM " & DigitalDocumentsTable & " A"
            SQLSTR = SQLSTR & " LEFT OUTER JOIN " & DocumentosTiposTable & " B on (b.ClaveDocto = a.ClaveDocto and b.ClavePadre = '" & Replace(ClavePadre, "'", "''") & "' and b.num_doc > 0)"
            SQLSTR = SQLSTR & " WHERE a.ClavePropietario = '" & Replace(ClavePropietario, "'", "''") & "'"
            ' NoControl is converted directly to numeric(18,0) with no helper function, so the
            ' passed value must be numeric text or SQL Server raises a conversion error.
            SQLSTR = SQLSTR & " AND convert(numeric(18,0),a.NoControl) = convert(numeric(18,0),'" & Replace(NoControl, "'", "''") & "')"
            SQLSTR = SQLSTR & " AND a.ClavePadre = '" & Replace(ClavePadre, "'", "''") & "'"
            SQLSTR = SQLSTR + " AND a.ClaveDocto IS NOT NULL"
            SQLSTR = SQLSTR + " AND a.num_doc > 0"

            Return PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(SQLSTR, MyBase.ConnectionString)
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.GetDigitalDocumentsList: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Reads FileData for the row whose num_doc is the entity's Id through the base
    ''' ExecuteDatatable; it is the read side of InsertDocumentFileToDb. It returns the stored
    ''' bytes, or Nothing when no row matches or the column is DBNull, because the function then
    ''' ends without a Return.
    ''' </summary>
    Public Function GetDocumentFileFromDb(DocumentInfo As CLS_DigitalDocumentsInfo) As Byte()
        Dim arRecord As Byte() = Nothing
        Try
            Dim HeaderTableName As String = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = MyBase.ConnectionString}.GetHeaderTableName(BookName)
            Dim fieldFile As String = "FileData"
            Dim SQLSTR As String = String.Format("select {0} from {1} where (num_doc={2})", fieldFile, HeaderTableName, DocumentInfo.Id)
            Dim dt As DataTable = MyBase.ExecuteDatatable(SQLSTR, Nothing, Nothing)
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows.Item(0).Item(fieldFile)) Then
                arRecord = dt.Rows.Item(0).Item(fieldFile)
                If arRecord IsNot Nothing Then
                    Try
                        Return arRecord
                    Catch ex As System.Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists documents of one type under the fixed parent "FactRecibidas". The join to the types
    ''' book does not restrict b.ClavePadre, so a ClaveDocto defined under several parents in that
    ''' book produces one result row per matching type row.
    ''' </summary>
    Public Function GetDigitalDocumentListByTypeDoc(ByVal TypeDocument As String) As DataTable
        Try
            Dim DigitalDocumentsTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName(BookName)
            Dim DocumentosTiposTable As String = LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions.GetHeaderTableName("Digital_DoctosTipos")

            ' A literal containing no quotes, so it is embedded without quote-doubling, unlike
            ' TypeDocument below.
            Dim ClavePadre As String = "FactRecibidas"

            Dim SQLSTR As String = "SELECT A.[CVE_ENC],A.[CVE_BLOQ],A.[NUM_DOC],A.[FHA_ALTA],A.[FHA_CAMBIO],A.[USUARIO],A.[ULTIMOUSR],A.[ACTUALIZADO],A.[NUMDOCPADRE],A.[BLQPADRE],A.[CONT_ENC],A.[ClavePropietario],A.[NoControl],A.[NoOrden],A.[NoRemision],A.[ClaveDocto],A.[FileFullName],A.[ClavePadre],A.[Observaciones]"
            SQLSTR = SQLSTR + ",A.[IsChecked] "
            SQLSTR = SQLSTR & ",B.Descripcion "
            SQLSTR = SQLSTR & ",(case when rtrim(A.[Observaciones])='' or A.[Observaciones] is NULL then CAST(0 AS BIT) else CAST(1 AS BIT) end) as HasObservaciones "
            SQLSTR = SQLSTR & " FROM " & DigitalDocumentsTable & " A"
            SQLSTR = SQLSTR & " LEFT OUTER JOIN " & DocumentosTiposTable & " B on (b.ClaveDocto = a.ClaveDocto and b.num_doc > 0)"
            SQLSTR = SQLSTR & " WHERE a.ClavePadre = '" & ClavePadre & "'"
            SQLSTR = SQLSTR & " AND a.ClaveDocto = '" & Replace(TypeDocument, "'", "''") & "'"
            SQLSTR = SQLSTR + " AND a.ClaveDocto IS NOT NULL"
            SQLSTR = SQLSTR + " AND a.num_doc > 0"

            Return PROCNASA.DataAccess.SqlHelper.ExecuteDatatable(SQLSTR, MyBase.ConnectionString)
        Catch ex As Exception
            Dim Msg As String = String.Format("CLS_DigitalDocumentsDAL.GetDigitalDocumentsList: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Installs the fGetNumericValueString SQL function that GetDigitalDocumentsList depends on,
    ''' taking the script from the project resources. It runs against the global system connection
    ''' string rather than this object's connection. Choosing ALTER or CREATE lets it run
    ''' repeatedly. No return value is assigned, so it returns 0; failures are rethrown with the
    ''' method-name prefix.
    ''' </summary>
    Public Function CreatefGetNumericValueString() As Integer
        Try
            Dim CreateOrAlter As String
            If PROCNASA.DataAccess.SqlHelper.StoreProcedureExists("fGetNumericValueString") Then
                CreateOrAlter = "ALTER FUNCTION"
            Else
                CreateOrAlter = "CREATE FUNCTION"
            End If
            ' When the function already exists, the script's "CREATE FUNCTION" is rewritten to
            ' "ALTER FUNCTION", so running this again updates the function instead of failing.
            PROCNASA.DataAccess.SqlHelper.ExecuteNonQuery(My.Resources.Resources.fGetNumericValueString.Replace("CREATE FUNCTION", CreateOrAlter), PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
        Catch ex As Exception
            Throw New Exception(String.Format("CLS_DigitalDocumentsDAL.CreatefGetNumericValueString: {0}", ex.Message))
        End Try
    End Function

End Class
End Namespace
