Imports LORVAVEX.PROCNASA.DataAccess.SqlHelper

Namespace DataLayer

    ''' <summary>
    ''' Reads and writes an assignment book: the users or the suppliers given to an access-control
    ''' record (IdAccessControl). A record is active while its Num_Doc is positive.
    ''' </summary>
    Public Class CLS_Asignacion_DAL

#Region "Declarations"
        Private ReadOnly m_BookName As String
        Private ReadOnly m_Columns As String
        Public Property ConnectionString As String
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Columns are the ones GetEntityObjectByIdControl returns, in that order.
        ''' </summary>
        Public Sub New(ByVal BookName As String, ByVal Columns As String)
            m_BookName = BookName
            m_Columns = Columns
            If Not LORVAVEX.PROCNASA.GLOBAL.CONFIG Is Nothing Then ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString
        End Sub
#End Region

#Region "Methods"
        Private Function HeaderTableName() As String
            Return New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA With {.ConnectionString = ConnectionString}.GetHeaderTableName(m_BookName)
        End Function

        ''' <summary>
        ''' Nothing when the record has no assignments.
        ''' </summary>
        Public Function GetEntityObjectByIdControl(ByVal IdAccessControl As Integer) As DataTable
            Try
                Dim dtt As DataTable = ExecuteDatatable(String.Format("SELECT {0} FROM {1} WHERE Num_Doc>0 AND IdAccessControl=@IdAccessControl ORDER BY Num_Doc", m_Columns, HeaderTableName()),
                                                        ConnectionString, {"@IdAccessControl"}, {IdAccessControl})
                If dtt.Rows.Count > 0 Then Return dtt
                Return Nothing
            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.GetEntityObjectByIdControl: {1}", "CLS_Asignacion_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try
        End Function

        Public Function Insert(ByVal Fields As List(Of CoreFoundation.Common.DataLayer.CLS_FieldValues)) As Integer
            Try
                Return CoreFoundation.eBOOK.DataLayer.Functions.InsertinBook(m_BookName, Fields, Nothing, ConnectionString)
            Catch ex As Exception
                Dim strMessage As String = String.Format("{0}.Insert: {1}", "CLS_Asignacion_DAL", ex.Message)
                System.Console.WriteLine(strMessage)
                Throw (New Exception(strMessage))
            End Try
        End Function

        ''' <summary>
        ''' Soft-deletes every assignment of the record; returns how many.
        ''' </summary>
        Public Function Delete(ByVal IdAccessControl As Integer) As Integer
            Return CType(ExecuteScalar(String.Format("UPDATE {0} SET NUM_DOC = NUM_DOC * -1 WHERE NUM_DOC > 0 AND IdAccessControl = @IdAccessControl; SELECT @@RowCount", HeaderTableName()),
                                       ConnectionString, {"@IdAccessControl"}, {IdAccessControl}), Integer)
        End Function
#End Region

    End Class

End Namespace
