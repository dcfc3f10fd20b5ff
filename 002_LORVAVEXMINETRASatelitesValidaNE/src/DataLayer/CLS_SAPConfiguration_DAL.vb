' Stores and retrieves SAP connection settings (credentials, client, system, host, language, pool
' size, server name and method) as one record per Num_Doc, in a header table found from the book
' name at construction. Reads select every column with SELECT * and keep only rows whose Num_Doc
' is above zero, and the row mapper copies the named SAP columns plus Num_Doc by name. Insert and
' Update build the same ordered list of ten text fields and pass it to the book functions. Delete
' negates Num_Doc in SQL, so the record drops out of all later reads. Failures in every method but
' Delete are written to the console and rethrown with a prefixed message.
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess.SqlHelper

Namespace DataLayer

    Public Class CLS_SAPConfiguration_DAL

#Region "Declarations"

        ''' <summary>
        ''' Book key used both by the constructor's header-table lookup and by
        ''' InsertinBook/UpdateinBook.
        ''' </summary>
        Public Const BookName As String = "SAPConfigConnection"

        ''' <summary>
        ''' Empty until the constructor resolves it. Every SQL string here uses it verbatim as the
        ''' FROM or UPDATE target.
        ''' </summary>
        Public HeaderTableName As String = String.Empty

        Private m_ConnectionString As String

        Public Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal Value As String)
                m_ConnectionString = Value
            End Set
        End Property

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Without a global config holding a non-empty connection string, nothing is resolved, and
        ''' both the table name and ConnectionString must be set by hand before any call.
        ''' </summary>
        Public Sub New()
            If Not LORVAVEX.PROCNASA.GLOBAL.CONFIG Is Nothing AndAlso LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString <> String.Empty Then
                ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString
                Dim TempMasterData As New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA
                HeaderTableName = TempMasterData.GetHeaderTableName(BookName)
            End If
        End Sub

#End Region

#Region "Get Methods"

        ''' <summary>
        ''' Returns every live configuration row as a raw DataTable, or Nothing when there are none.
        ''' </summary>
        Public Function GetEntityObject() As DataTable

            Try

                ' SELECT * returns whatever columns the table has, so extra columns pass through
                ' here, while the mapper below reads only the eleven it names.
                Dim dtt As DataTable = ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE NUM_DOC > 0", HeaderTableName), ConnectionString)

                If dtt IsNot Nothing AndAlso dtt.Rows.Count > 0 Then
                    Return dtt
                Else
                    Return Nothing
                End If

            Catch ex As Exception

                ' The new Exception carries only the prefixed message, so callers cannot catch by
                ' the original exception type.
                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_SAPConfiguration_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' Builds the entity from a row by column name. Any of the eleven columns that is DBNull
        ''' leaves its property untouched, and a column absent from the row makes the lookup throw,
        ''' ending up as a wrapped Exception.
        ''' </summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_SAPConfiguration_Info

            Try

                ' This guard throws inside the Try, so a Nothing row surfaces through the catch
                ' below with the class and method prefix added to this text.
                If Row Is Nothing Then Throw (New Exception("No recibí los datos para llenar el objeto entidad."))

                Dim ObjectInfo As New CLS_SAPConfiguration_Info

                If Not Row Is Nothing Then
                    With ObjectInfo
                        ' Num_Doc becomes Id, the value that Update uses to pick the row and that
                        ' Delete takes as its argument.
                        If Not IsDBNull(Row("Num_Doc")) Then .Id = CType(Row("Num_Doc"), Integer)
                        If Not IsDBNull(Row("SAP_USERNAME")) Then .SAP_USERNAME = CType(Row("SAP_USERNAME"), String)
                        If Not IsDBNull(Row("SAP_PASSWORD")) Then .SAP_PASSWORD = CType(Row("SAP_PASSWORD"), String)
                        If Not IsDBNull(Row("SAP_CLIENT")) Then .SAP_CLIENT = CType(Row("SAP_CLIENT"), String)
                        If Not IsDBNull(Row("SAP_SYSTEMID")) Then .SAP_SYSTEMID = CType(Row("SAP_SYSTEMID"), String)
                        If Not IsDBNull(Row("SAP_APPSERVERHOST")) Then .SAP_APPSERVERHOST = CType(Row("SAP_APPSERVERHOST"), String)
                        If Not IsDBNull(Row("SAP_SYSTEMNUM")) Then .SAP_SYSTEMNUM = CType(Row("SAP_SYSTEMNUM"), String)
                        If Not IsDBNull(Row("SAP_LANGUAGE")) Then .SAP_LANGUAGE = CType(Row("SAP_LANGUAGE"), String)
                        ' Pool size is read as a String like the other settings, so a numeric
                        ' column value is converted to text by CType and no numeric parsing
                        ' happens here.
                        If Not IsDBNull(Row("SAP_POOLSIZE")) Then .SAP_POOLSIZE = CType(Row("SAP_POOLSIZE"), String)
                        If Not IsDBNull(Row("SAP_SERVERNAME")) Then .SAP_SERVERNAME = CType(Row("SAP_SERVERNAME"), String)
                        If Not IsDBNull(Row("SAP_METHOD")) Then .SAP_METHOD = CType(Row("SAP_METHOD"), String)
                    End With
                End If

                Return ObjectInfo

            Catch ex As Exception

                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_SAPConfiguration_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' A missing or soft-deleted Id returns a new default entity rather than Nothing.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_SAPConfiguration_Info

            Try

                ' For Id 7 this runs SELECT * FROM <table> WHERE NUM_DOC = 7 AND NUM_DOC > 0. A
                ' zero or negative Id returns no rows.
                Dim dtt As DataTable = ExecuteDatatable(String.Format("SELECT * FROM {0} WHERE NUM_DOC = {1} AND NUM_DOC > 0", HeaderTableName, Id), ConnectionString)

                Dim ObjectInfo As New CLS_SAPConfiguration_Info
                ' Only row 0 is mapped.
                If Not dtt Is Nothing AndAlso dtt.Rows.Count > 0 Then ObjectInfo = GetEntityObject(dtt.Rows(0))

                Return ObjectInfo

            Catch ex As Exception

                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_SAPConfiguration_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

#End Region

#Region "Change Methods"

        ''' <summary>
        ''' Id is not part of the field list. InsertinBook gets the book name, the ten header
        ''' fields, Nothing as its third argument and the connection string, and its result is
        ''' returned as is.
        ''' </summary>
        Public Function Insert(ByVal SAPConfigurationInfo As CLS_SAPConfiguration_Info) As Integer

            Try

                If Not SAPConfigurationInfo Is Nothing Then
                    Dim TempFieldValuesHead As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)

                    'Ponemos los valores del Encabezado
                    With SAPConfigurationInfo
                        ' All ten values are tagged Characters, so the entity's strings are passed
                        ' without conversion, including any that are Nothing.
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_USERNAME", .SAP_USERNAME, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_PASSWORD", .SAP_PASSWORD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_CLIENT", .SAP_CLIENT, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SYSTEMID", .SAP_SYSTEMID, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_APPSERVERHOST", .SAP_APPSERVERHOST, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SYSTEMNUM", .SAP_SYSTEMNUM, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_LANGUAGE", .SAP_LANGUAGE, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_POOLSIZE", .SAP_POOLSIZE, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SERVERNAME", .SAP_SERVERNAME, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_METHOD", .SAP_METHOD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                    End With

                    Return CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName, TempFieldValuesHead, Nothing, ConnectionString)

                Else
                    Throw (New Exception("No recibí el parámetro correcto."))
                End If

            Catch ex As Exception
                ' The guard's own exception for a Nothing argument also lands in this catch, so it
                ' surfaces with the Insert prefix.
                Dim strMessage As String = String.Format("{0}.Insert: {1}", "CLS_SAPConfiguration_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try

        End Function

        ''' <summary>
        ''' Sends the same ten fields as Insert in the same order, with the entity's Id naming the
        ''' record to overwrite.
        ''' </summary>
        Public Function Update(ByVal SAPConfigurationInfo As CLS_SAPConfiguration_Info) As Integer

            Try

                If Not SAPConfigurationInfo Is Nothing Then
                    Dim TempFieldValuesHead As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)

                    'Ponemos los valores del Encabezado
                    With SAPConfigurationInfo
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_USERNAME", .SAP_USERNAME, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_PASSWORD", .SAP_PASSWORD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_CLIENT", .SAP_CLIENT, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SYSTEMID", .SAP_SYSTEMID, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_APPSERVERHOST", .SAP_APPSERVERHOST, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SYSTEMNUM", .SAP_SYSTEMNUM, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_LANGUAGE", .SAP_LANGUAGE, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_POOLSIZE", .SAP_POOLSIZE, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_SERVERNAME", .SAP_SERVERNAME, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("SAP_METHOD", .SAP_METHOD, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                    End With

                    ' The Id goes to UpdateinBook as its own argument, separate from the field
                    ' list.
                    Return CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, TempFieldValuesHead, Nothing, SAPConfigurationInfo.Id, ConnectionString)

                Else
                    Throw (New Exception("No recibí el parámetro correcto."))
                End If

            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.Update: {1}", "CLS_SAPConfiguration_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try

        End Function

        ''' <summary>
        ''' There is no Try/Catch here, unlike the other methods, so SQL errors reach the caller
        ''' exactly as the helper throws them.
        ''' </summary>
        Public Function Delete(ByVal Id As Integer) As Integer

            ' Two statements run in one batch. The UPDATE turns NUM_DOC 7 into -7, then SELECT
            ' @@RowCount gives 1, or 0 when no row had 7, and ExecuteScalar returns that count.
            ' Calling with -7 matches the stored -7 and restores it to 7.
            Return CType(ExecuteScalar(String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC = {1}; SELECT @@RowCount ", HeaderTableName, Id), ConnectionString), Integer)

        End Function

#End Region

    End Class

End Namespace
