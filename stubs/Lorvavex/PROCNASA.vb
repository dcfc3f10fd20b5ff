' Stand-in of the maker's LORVAVEX.PROCNASA library (settings, signed-in user, SQL helper),
' written from the program's callers. SQL Server is replaced by MariaDB (stubs/db), reached with
' MySqlConnector; SqlHelper adapts the few T-SQL forms that the given SQL uses.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace LORVAVEX.PROCNASA
    Public Module [GLOBAL]
        Public CONFIG As BusinessLayer.CLS_Config99
        Public gUsuario As Classes.CLS_USUARIO
        Public SateliteProductName As String = ""
        Public SateliteProductVersion As String = ""
    End Module
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    ''' <summary>
    ''' Settings read from the plain file "&lt;name&gt;.ini" beside the executable (Key=Value lines).
    ''' </summary>
    Public Class CLS_Config99
        Private ReadOnly m_Name As String
        Public Property SystemConnectionString As String = ""
        Public Property PassConnectionString As String = ""
        Public Property EstuderConnectionString As String = ""
        Public Property CONN_STRING_SIST As String = ""
        Public Property CONN_STRING_PASS As String = ""
        Public Property CONN_STRING_BOOK As String = ""
        Public Property CLAVE_SISTEMA As String = ""
        Public Property ProjectName As String = ""

        Public Sub New(ByVal Name As String)
            m_Name = Name
        End Sub

        Public Sub Read()
            Try
                Dim Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each Line In IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, m_Name & ".ini"))
                    Dim i = Line.IndexOf("="c)
                    If i > 0 AndAlso Not Line.TrimStart.StartsWith(";") Then Values(Line.Substring(0, i).Trim) = Line.Substring(i + 1).Trim
                Next
                Dim Conn = Function(Db As String) DataAccess.SqlHelper.BuildSQLConnectionString(Values("Server"), Values("User"), Values("Password"), Values(Db))
                SystemConnectionString = Conn("SystemDatabase")
                PassConnectionString = Conn("PassDatabase")
                EstuderConnectionString = Conn("EstuderDatabase")
                ProjectName = Values("ProjectName")
            Catch ex As Exception
                Throw New Exception(String.Format("CLS_Config99.Read: {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>
    ''' A user of the password table dbtabpass.
    ''' </summary>
    Public Class CLS_ELEMENTO
        Public Property Correo As String = ""
    End Class

    Public Class CLS_USUARIO
        Inherits CLS_ELEMENTO
        Public Property ID As Integer
        Public Property Nombre As String = ""
        Public Property Login As String = ""
        Public Property Password As String = ""
        Public Property Iniciales As String = ""

        Private Shared Function PassConnection() As String
            Return [GLOBAL].CONFIG.PassConnectionString
        End Function

        Public Shared Function ExistUsuario_(ByVal Login As String, ByVal Password As String) As Boolean
            Dim Count = DataAccess.SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM dbtabpass WHERE LOGIN = @Login AND PASET = @Password", PassConnection(),
                                                          {"@Login", "@Password"}, {Login, Password})
            Return CInt(Count) > 0
        End Function

        Public Shared Function GetUsuaurioByLogin_(ByVal Login As String) As CLS_USUARIO
            Dim dt = DataAccess.SqlHelper.ExecuteDatatable("SELECT id, NOMBREPW, EMAIL, LOGIN, PASET, INICPW FROM dbtabpass WHERE LOGIN = @Login", PassConnection(), {"@Login"}, {Login})
            If dt.Rows.Count = 0 Then Return Nothing
            Dim Row = dt.Rows(0)
            Return New CLS_USUARIO With {.ID = CInt(Row("id")), .Nombre = Row("NOMBREPW").ToString.Trim, .Correo = Row("EMAIL").ToString.Trim,
                                         .Login = Row("LOGIN").ToString.Trim, .Password = Row("PASET").ToString.Trim, .Iniciales = Row("INICPW").ToString.Trim}
        End Function
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA
    Public Module Funciones
        Public Function sqlEscape(ByVal Value As String) As String
            Return If(Value, "").Replace("'", "''")
        End Function

        ''' <summary>
        ''' Passwords are kept as written in this stand-in: the text is returned as stored.
        ''' </summary>
        Public Function Decodifica_(ByVal Value As String) As String
            Return Value
        End Function
    End Module
End Namespace

Namespace LORVAVEX.PROCNASA.Clases
    ''' <summary>
    ''' While started, every SqlHelper call runs on one connection per connection string, inside
    ''' one transaction per connection, until CloseWithCommit or CloseWithRollBack.
    ''' </summary>
    Public Class CLS_CHKConnections
        Private ReadOnly m_Open As New Dictionary(Of String, MySqlTransaction)
        Public Property Active As Boolean

        Public Sub StartConnectionsAndTransactions()
            Active = True
        End Sub

        Friend Function GetTransaction(ByVal ConnectionString As String) As MySqlTransaction
            If Not m_Open.ContainsKey(ConnectionString) Then
                Dim Conn As New MySqlConnection(ConnectionString)
                Conn.Open()
                m_Open(ConnectionString) = Conn.BeginTransaction()
            End If
            Return m_Open(ConnectionString)
        End Function

        Public Sub CloseWithCommit()
            Close(True)
        End Sub

        Public Sub CloseWithRollBack()
            Close(False)
        End Sub

        Private Sub Close(ByVal Commit As Boolean)
            Active = False
            For Each Tran In m_Open.Values
                Dim Conn = Tran.Connection
                If Commit Then Tran.Commit() Else Tran.Rollback()
                Conn.Close()
            Next
            m_Open.Clear()
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.DataAccess
    Public Class SqlHelper
        Public Shared CHKConnections As Clases.CLS_CHKConnections

        ''' <summary>
        ''' Server is written "host,port" as SQL Server does.
        ''' </summary>
        Public Shared Function BuildSQLConnectionString(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal Database As String) As String
            Dim Parts = Server.Split(","c)
            Dim Builder As New MySqlConnectionStringBuilder With {.Server = Parts(0).Trim, .UserID = User, .Password = Password, .Database = Database,
                .AllowUserVariables = True, .ConvertZeroDateTime = True, .CharacterSet = "utf8mb4"}
            If Parts.Length > 1 Then Builder.Port = CUInt(Parts(1).Trim)
            Return Builder.ConnectionString
        End Function

        Public Shared Function ExecuteDatatable(ByVal Sql As String, ByVal ConnectionString As String, Optional ByVal ParamNames As String() = Nothing, Optional ByVal ParamValues As Object() = Nothing) As DataTable
            Return Run(Sql, ConnectionString, ParamNames, ParamValues,
                       Function(Cmd)
                           Dim dt As New DataTable
                           Using Reader = Cmd.ExecuteReader()
                               dt.Load(Reader)
                           End Using
                           ' Like a data adapter's fill: the columns carry the data, not the table's constraints.
                           dt.PrimaryKey = Nothing
                           dt.Constraints.Clear()
                           For Each Column As DataColumn In dt.Columns
                               Column.AllowDBNull = True
                               Column.ReadOnly = False
                               Column.AutoIncrement = False
                               Column.MaxLength = -1
                           Next
                           Return dt
                       End Function)
        End Function

        ''' <summary>
        ''' The first column of the first row, or Nothing when there is no row.
        ''' </summary>
        Public Shared Function ExecuteScalar(ByVal Sql As String, ByVal ConnectionString As String, Optional ByVal ParamNames As String() = Nothing, Optional ByVal ParamValues As Object() = Nothing) As Object
            Return Run(Sql, ConnectionString, ParamNames, ParamValues,
                       Function(Cmd)
                           Using Reader = Cmd.ExecuteReader()
                               Do
                                   If Reader.FieldCount > 0 Then Return If(Reader.Read(), Reader.GetValue(0), Nothing)
                               Loop While Reader.NextResult()
                           End Using
                           Return Nothing
                       End Function)
        End Function

        Public Shared Function ExecuteNonQuery(ByVal Sql As String, ByVal ConnectionString As String, Optional ByVal ParamNames As String() = Nothing, Optional ByVal ParamValues As Object() = Nothing) As Integer
            Return Run(Sql, ConnectionString, ParamNames, ParamValues, Function(Cmd) Cmd.ExecuteNonQuery())
        End Function

        ''' <summary>
        ''' True when a routine (procedure or function) of that name exists.
        ''' </summary>
        Public Shared Function StoreProcedureExists(ByVal Name As String) As Boolean
            Return CInt(ExecuteScalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_NAME = @Name", [GLOBAL].CONFIG.SystemConnectionString, {"@Name"}, {Name})) > 0
        End Function

        Private Shared Function Run(Of T)(ByVal Sql As String, ByVal ConnectionString As String, ByVal ParamNames As String(), ByVal ParamValues As Object(), ByVal Action As Func(Of MySqlCommand, T)) As T
            Dim Cmd As New MySqlCommand(AdaptSql(Sql))
            If ParamNames IsNot Nothing Then
                For i = 0 To ParamNames.Length - 1
                    Cmd.Parameters.AddWithValue(ParamNames(i), If(ParamValues(i), DBNull.Value))
                Next
            End If
            If CHKConnections IsNot Nothing AndAlso CHKConnections.Active Then
                Cmd.Transaction = CHKConnections.GetTransaction(ConnectionString)
                Cmd.Connection = Cmd.Transaction.Connection
                Return Action(Cmd)
            End If
            Using Conn As New MySqlConnection(ConnectionString)
                Conn.Open()
                Cmd.Connection = Conn
                Return Action(Cmd)
            End Using
        End Function

#Region "T-SQL adaptation"
        ''' <summary>
        ''' Rewrites the T-SQL forms that the program's SQL uses into MariaDB's.
        ''' </summary>
        Friend Shared Function AdaptSql(ByVal Sql As String) As String
            Const O = RegexOptions.IgnoreCase
            ' MariaDB's ROW_COUNT() gives -1 after a SELECT, while SQL Server's @@RowCount gives
            ' the number of rows that SELECT returned. SQL that reads @@RowCount after a SELECT
            ' therefore sees other values here. After an INSERT, UPDATE or DELETE, both give a row
            ' count.
            Sql = Regex.Replace(Sql, "@@RowCount", "ROW_COUNT()", O)
            ' T-SQL's ISNULL gives the type of its first argument, so a longer replacement is cut
            ' to that type. MariaDB's IFNULL takes a type that fits both arguments, so a
            ' replacement longer than the column comes back whole here.
            Sql = Regex.Replace(Sql, "\bisnull\s*\(", "ifnull(", O)
            ' CAST(x AS BIT) -> dbo.fBit(x), a function typed TINYINT(1) that reads back as a Boolean;
            ' a CASE whose results are all such casts becomes one call around the CASE.
            Sql = Regex.Replace(Sql, "\bcase\b((?:(?!\bcase\b).)*?)\bend\b",
                                Function(m) If(Regex.IsMatch(m.Value, "\bthen\s+CAST\s*\([^()]+\s+AS\s+BIT\s*\)", O), "dbo.fBit(" & Regex.Replace(m.Value, "\bCAST\s*\(\s*([^()]+?)\s+AS\s+BIT\s*\)", "$1", O) & ")", m.Value),
                                O Or RegexOptions.Singleline)
            Sql = Regex.Replace(Sql, "\bCAST\s*\(\s*([^()]+?)\s+AS\s+BIT\s*\)", "dbo.fBit($1)", O)
            ' SQL Server's ALTER FUNCTION fails when the function does not exist yet. CREATE OR
            ' REPLACE FUNCTION creates it in that case, so a script that alters a missing function
            ' succeeds here.
            Sql = Regex.Replace(Sql, "\bALTER\s+FUNCTION\b", "CREATE OR REPLACE FUNCTION", O)
            Sql = Regex.Replace(Sql, "(\bADD\s+\[?\w+\]?\s+)(image|bit|float)\b",
                                Function(m) m.Groups(1).Value & If(m.Groups(2).Value.ToLower = "image", "LONGBLOB", If(m.Groups(2).Value.ToLower = "bit", "TINYINT(1)", "DOUBLE")), O)
            ' convert(numeric(p,s), x) -> CAST(x AS DECIMAL(p,s))
            Dim m1 = Regex.Match(Sql, "\bconvert\s*\(\s*numeric\s*\(\s*(\d+)\s*,\s*(\d+)\s*\)\s*,", O)
            While m1.Success
                Dim Close = ClosingParen(Sql, m1.Index + m1.Length)
                Sql = Sql.Substring(0, m1.Index) & "CAST(" & Sql.Substring(m1.Index + m1.Length, Close - m1.Index - m1.Length) &
                      String.Format(" AS DECIMAL({0},{1}))", m1.Groups(1).Value, m1.Groups(2).Value) & Sql.Substring(Close + 1)
                m1 = Regex.Match(Sql, "\bconvert\s*\(\s*numeric\s*\(\s*(\d+)\s*,\s*(\d+)\s*\)\s*,", O)
            End While
            ' SELECT TOP n / Top(n) -> LIMIT n at the end of that SELECT
            Dim m2 = Regex.Match(Sql, "\bTOP\s*(\(\s*(\d+)\s*\)|(\d+))", O)
            While m2.Success
                Dim n = m2.Groups(2).Value & m2.Groups(3).Value
                Dim Rest = Sql.Substring(m2.Index + m2.Length)
                Dim Ends = ClosingParen(Rest, 0, True)
                Sql = Sql.Substring(0, m2.Index) & Rest.Substring(0, Ends).TrimEnd() & " LIMIT " & n & Rest.Substring(Ends)
                m2 = Regex.Match(Sql, "\bTOP\s*(\(\s*(\d+)\s*\)|(\d+))", O)
            End While
            ' IF <cond> BEGIN ... END [ELSE BEGIN ... END] -> compound statement
            If Regex.IsMatch(Sql, "^\s*IF\b", O) Then
                Sql = Regex.Replace(Sql, "\bIF\b((?:(?!\bBEGIN\b).)+?)\bBEGIN\b(.*?)\bEND\b(?:\s*ELSE\s+BEGIN\b(.*?)\bEND\b)?",
                    Function(m) "IF " & m.Groups(1).Value & " THEN " & m.Groups(2).Value.Trim.TrimEnd(";"c) & ";" &
                                If(m.Groups(3).Success, " ELSE " & m.Groups(3).Value.Trim.TrimEnd(";"c) & ";", "") & " END IF;" & vbLf,
                    O Or RegexOptions.Singleline)
                Sql = "BEGIN NOT ATOMIC " & Sql & " END"
            End If
            Return Sql
        End Function

        ''' <summary>
        ''' Position of the parenthesis that closes the one open before Start (outside quotes);
        ''' with ToStatementEnd, a ';' at depth 0 or the end of the text also ends it.
        ''' </summary>
        Private Shared Function ClosingParen(ByVal Sql As String, ByVal Start As Integer, Optional ByVal ToStatementEnd As Boolean = False) As Integer
            Dim Depth = 0, InQuote = False
            For i = Start To Sql.Length - 1
                Dim c = Sql(i)
                If c = "'"c Then
                    InQuote = Not InQuote
                ElseIf Not InQuote Then
                    If c = "("c Then Depth += 1
                    If c = ")"c Then
                        If Depth = 0 Then Return i
                        Depth -= 1
                    End If
                    If c = ";"c AndAlso Depth = 0 AndAlso ToStatementEnd Then Return i
                End If
            Next
            Return Sql.Length
        End Function
#End Region
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.Classes
    ''' <summary>
    ''' A user's permissions, by index.
    ''' </summary>
    Public Class CLS_PERMISOS
        Inherits List(Of Boolean)
    End Class
End Namespace

Namespace LORVAVEX.PROCNASA.BusinessLayer
    Public Class CLS_Email
        Public Shared Function SendEmailMessage(ByVal Server As String, ByVal Port As Integer, ByVal Login As String, ByVal Password As String, ByVal From As String, ByVal DisplayName As String,
                                                ByVal [To] As List(Of String), ByVal Subject As String, ByVal Body As String, ByVal HighPriority As Boolean, ByVal IsHtml As Boolean,
                                                ByVal Attachments As List(Of String), ByVal SSL As Boolean) As Boolean
            ' No SMTP server can be reached here: the message is written as a file to the outbox
            ' folder "Outbox" beside the executable.
            Using Client As New Net.Mail.SmtpClient(Server, Port) With {.EnableSsl = SSL, .Credentials = New Net.NetworkCredential(Login, Password),
                .DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox")},
                  Message As New Net.Mail.MailMessage With {.From = New Net.Mail.MailAddress(From, DisplayName), .Subject = Subject, .Body = Body, .IsBodyHtml = IsHtml,
                    .Priority = If(HighPriority, Net.Mail.MailPriority.High, Net.Mail.MailPriority.Normal)}
                IO.Directory.CreateDirectory(Client.PickupDirectoryLocation)
                [To].ForEach(Sub(a) Message.To.Add(a.Trim))
                If Attachments IsNot Nothing Then Attachments.ForEach(Sub(f) Message.Attachments.Add(New Net.Mail.Attachment(f)))
                Client.Send(Message)
            End Using
            Return True
        End Function
    End Class
End Namespace
