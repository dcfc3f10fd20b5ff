' Reads and writes access-control records (a document number, a user id, a user name and a mail
' flag) in a header table whose name is looked up from the fixed book name when an instance is
' built. Reads go straight to SQL through the shared helper and skip any row whose Num_Doc is not
' positive. Delete creates exactly such rows by negating Num_Doc, so a deleted record stays in the
' table but drops out of every read. Insert and Update hand field lists to the book functions
' instead of writing SQL, and every method except Delete rethrows failures as a plain Exception
' with a prefixed message.
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess.SqlHelper

Namespace DataLayer

    Public Class CLS_AccessControl_DAL

#Region "Declarations"

        ''' <summary>
        ''' Key used both for the header-table lookup and for InsertinBook/UpdateinBook; changing it
        ''' points every method at a different table.
        ''' </summary>
        Public Const BookName As String = "MasterAccessControl"

        ''' <summary>
        ''' Stays empty unless the constructor finds a configured connection string, and it is
        ''' spliced directly into every SELECT and into Delete, so it must be filled before any
        ''' query runs.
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
        ''' ConnectionString and HeaderTableName are both filled only when the global config exists
        ''' and holds a non-empty connection string; otherwise the caller has to assign them before
        ''' use.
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

        Public Function GetEntityObject() As DataTable

            Try

                ' The placeholders expand to SELECT Num_Doc, IdUser, NameUser, UnasSignedMail FROM
                ' <table> WHERE Num_Doc>0, which leaves out soft-deleted rows.
                Dim dtt As DataTable = ExecuteDatatable(
                    String.Format("SELECT   
                {0},
                {1},
                {2},
                {3}
                FROM {4}
                WHERE {5}>0", "Num_Doc", "IdUser", "NameUser", "UnasSignedMail", HeaderTableName, "Num_Doc"), ConnectionString)

                ' An empty result gives Nothing rather than an empty table, so callers must test
                ' for Nothing before reading Rows.
                If dtt IsNot Nothing AndAlso dtt.Rows.Count > 0 Then
                    Return dtt
                Else
                    Return Nothing
                End If

            Catch ex As Exception

                ' Only the message text survives. The original exception type and stack are
                ' replaced by a new Exception whose text starts with a class label and the method
                ' name.
                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' Copies one row into a new entity. A DBNull column leaves that property at its default,
        ''' and a missing column makes the indexer throw, which is then rethrown wrapped.
        ''' </summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_AccessControl_Info

            Try

                If Row Is Nothing Then Throw (New Exception("No recibí los datos para llenar el objeto entidad."))

                Dim ObjectInfo As New CLS_AccessControl_Info

                If Not Row Is Nothing Then
                    With ObjectInfo
                        ' Num_Doc fills Id, the same number that Update uses as its target and
                        ' that Delete takes as its argument.
                        If Not IsDBNull(Row("Num_Doc")) Then .Id = CType(Row("Num_Doc"), Integer)
                        If Not IsDBNull(Row("IdUser")) Then .IdUser = CType(Row("IdUser"), Integer)
                        If Not IsDBNull(Row("NameUser")) Then .NameUser = CType(Row("NameUser"), String)
                        If Not IsDBNull(Row("UnasSignedMail")) Then .UnasSignedMail = CType(Row("UnasSignedMail"), Boolean)
                    End With
                End If

                Return ObjectInfo

            Catch ex As Exception

                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' Unlike the user/name overload, a missing or soft-deleted id yields a new default entity
        ''' instead of Nothing.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer) As CLS_AccessControl_Info

            Try

                ' For Id 15 the filter becomes WHERE Num_Doc>0 AND Num_Doc=15. A zero or negative
                ' Id can never match because of the first condition.
                Dim dtt As DataTable = ExecuteDatatable(
                    String.Format("SELECT   
                {0},
                {1},
                {2},
                {3}
                FROM {4}
                WHERE {5}>0 AND {6}={7}", "Num_Doc", "IdUser", "NameUser", "UnasSignedMail", HeaderTableName, "Num_Doc", "Num_Doc", Id), ConnectionString)

                Dim ObjectInfo As New CLS_AccessControl_Info
                ' Only the first returned row is mapped.
                If Not dtt Is Nothing AndAlso dtt.Rows.Count > 0 Then ObjectInfo = GetEntityObject(dtt.Rows(0))

                Return ObjectInfo

            Catch ex As Exception

                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' Looks a record up by both user id and exact user name. It returns Nothing when no live
        ''' row matches and maps only the first row if several do.
        ''' </summary>
        Public Function GetEntityObject(ByVal UserId As Integer, UserNombre As String) As CLS_AccessControl_Info

            Try

                ' Single quotes in the name are doubled before it is placed inside the quoted
                ' literal, so Ana's becomes 'Ana''s' in the WHERE clause.
                Dim dtt As DataTable = ExecuteDatatable(
                    String.Format("SELECT   
                {0},
                {1},
                {2},
                {3}
                FROM {4}
                WHERE {5}>0 AND {6}={7} AND {8}='{9}' ", "Num_Doc", "IdUser", "NameUser", "UnasSignedMail", HeaderTableName, "Num_Doc", "IdUser", UserId, "NameUser", Replace(UserNombre, "'", "''")), ConnectionString)

                If dtt IsNot Nothing AndAlso dtt.Rows.Count > 0 Then
                    Return GetEntityObject(dtt.Rows(0))
                Else
                    Return Nothing
                End If

            Catch ex As Exception

                Dim strMessage As String = String.Format("{0}.GetEntityObject: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))

            End Try

        End Function

        ''' <summary>
        ''' Returns the first column of the first matching live row, which is its Num_Doc, converted
        ''' to Integer. Any value found is positive because of the Num_Doc&gt;0 filter.
        ''' </summary>
        Public Function ExistData(ByVal UserId As Integer, UserNombre As String) As Integer

            Try

                Return CType(ExecuteScalar(
                    String.Format("SELECT   
                {0}
                FROM {1}
                WHERE {2}>0 AND {3}={4} AND {5}='{6}' ", "Num_Doc", HeaderTableName, "Num_Doc", "IdUser", UserId, "NameUser", Replace(UserNombre, "'", "''")), ConnectionString), Integer)

            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.ExistData: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try

        End Function
#End Region

#Region "Change Methods"
        ''' <summary>
        ''' Id is not sent. Only the three data fields go to InsertinBook, together with Nothing as
        ''' its third argument, and its return value is passed back unchanged.
        ''' </summary>
        Public Function Insert(ByVal UserAccessControlInfo As CLS_AccessControl_Info) As Integer

            Try

                If Not UserAccessControlInfo Is Nothing Then
                    Dim TempFieldValuesHead As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)

                    'Ponemos los valores del Encabezado
                    With UserAccessControlInfo
                        ' Values travel as text with a type tag. IdUser 42 becomes "42" tagged
                        ' Integer, and CStr turns the Boolean flag into "True" or "False".
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("IdUser", CStr(.IdUser), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Integer))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NameUser", .NameUser, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UnasSignedMail", CStr(.UnasSignedMail), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Boolean))
                    End With

                    Return CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(BookName, TempFieldValuesHead, Nothing, ConnectionString)

                Else
                    Throw (New Exception("No recibí el parámetro correcto."))
                End If

            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.Insert: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try

        End Function

        ''' <summary>
        ''' Uses the same field list as Insert, but the entity's Id picks the row to change. An
        ''' entity built by GetEntityObject therefore keeps its Num_Doc as the target.
        ''' </summary>
        Public Function Update(ByVal UserAccessControlInfo As CLS_AccessControl_Info) As Integer

            Try

                If Not UserAccessControlInfo Is Nothing Then
                    Dim TempFieldValuesHead As New List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)

                    'Ponemos los valores del Encabezado
                    With UserAccessControlInfo
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("IdUser", CStr(.IdUser), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Integer))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("NameUser", .NameUser, CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Characters))
                        TempFieldValuesHead.Add(New CoreFoundation.Common.DataLayer.CLS_FieldValues("UnasSignedMail", CStr(.UnasSignedMail), CoreFoundation.eBOOK.DataLayer.ModEnums.FieldType.Boolean))
                    End With

                    Return CoreFoundation.eBOOK.DataLayer.Functions.UpdateinBook(BookName, TempFieldValuesHead, Nothing, UserAccessControlInfo.Id, ConnectionString)

                Else
                    Throw (New Exception("No recibí el parámetro correcto."))
                End If

            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.Update: {1}", "CLS_UserAccessControl_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try

        End Function

        ''' <summary>
        ''' Soft delete with no Try/Catch, so database errors reach the caller unwrapped.
        ''' </summary>
        Public Function Delete(ByVal Id As Integer) As Integer

            ' Negating Num_Doc hides the row from every read: row 15 becomes -15, and SELECT
            ' @@RowCount returns 1, or 0 if no row had that number. Passing -15 matches the stored
            ' -15 and turns it back into 15.
            Return CType(ExecuteScalar(String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC = {1}; SELECT @@RowCount ", HeaderTableName, Id), ConnectionString), Integer)

        End Function

#End Region

    End Class

End Namespace
