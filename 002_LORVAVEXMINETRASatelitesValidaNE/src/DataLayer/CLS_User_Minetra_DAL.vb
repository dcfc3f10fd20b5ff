' Reads user records from the dbtabpass table through the connection string assigned to the
' instance. The class has no base class, so ConnectionString must be set before any call.
' GetSimpleHelpTable returns selected columns for combo and help lists. VerifyIsAdmin tests
' whether a user's IDJEFE is 0. GetUserMinetra loads every row into CLS_UserInfo objects through
' GetEntityObject. Each method writes failures to the console and rethrows them with a prefixed
' message.
Imports LORVAVEX.MINETRA.CoreFoundation.ABCP.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess

Namespace DataLayer
    Public Class CLS_User_Minetra_DAL
        ''' <summary>
        ''' Backing store for ConnectionString. It is Nothing until assigned and is passed unchanged
        ''' to every SqlHelper call.
        ''' </summary>
        Private M_ConnectionString As String
        ''' <summary>
        ''' Propiedad de cadenas de conexion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConnectionString As String
            Get
                Return Me.M_ConnectionString
            End Get
            Set(value As String)
                Me.M_ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Función para llenar los cmbs
        ''' </summary>
        ''' <param name="UserId"></param>
        ''' <param name="UserNombre"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSimpleHelpTable(Optional UserId As Integer = 0, Optional UserNombre As String = "") As DataTable
            Dim result As DataTable
            'Realiza la consulta para llenarlos 
            'cmb dentro del encabezado del proceso y las 
            '"ayudas" del Grid de transferencia de documentos entre usuarios Minetra
            Try
                Dim strQuery As String = String.Empty
                ' When both arguments keep their defaults, the list only excludes rows whose
                ' INICPW equals the fixed literal. Any other combination adds both id and name
                ' exclusions. For example, UserId 7 with an empty name gives "id<>7 AND
                ' NOMBREPW<>''", and UserId 0 with "Ana" still adds "id<>0".
                If UserId = 0 AndAlso String.IsNullOrWhiteSpace(UserNombre) Then
                    strQuery = "select id,INICPW,NOMBREPW,PUESTO,EMAIL,IDJEFE,TELEFONO from dbtabpass WHERE  INICPW<>'LORVAVEX' order by IDJEFE ASC;"
                Else
                    ' If(UserNombre, String.Empty) keeps a Nothing name from reaching sqlEscape.
                    ' Ordering by IDJEFE ascending lists users with the lowest IDJEFE, such as 0,
                    ' first.
                    strQuery = String.Format("select id,INICPW,NOMBREPW,PUESTO,EMAIL,IDJEFE,TELEFONO from dbtabpass WHERE id<>{0} AND NOMBREPW<>'{1}' AND INICPW<>'LORVAVEX' order by IDJEFE ASC;", UserId, LORVAVEX.PROCNASA.Funciones.sqlEscape(If(UserNombre, String.Empty)))
                End If
                result = SqlHelper.ExecuteDatatable(strQuery, Me.M_ConnectionString)

            Catch ex As Exception
                Dim strMessage As String = String.Format("CLS_User_Minetra_DAL.GetSimpleHelpTable: {0}", ex.Message())
                Console.WriteLine(strMessage)
                Throw New Exception(strMessage)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Para determinar si el usuario es el de mayor jerarquia (IDJEFE=0)
        ''' </summary>
        ''' <param name="Id"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VerifyIsAdmin(Id As Integer) As Boolean
            Dim result As Boolean
            Try
                Dim strSQL As Text.StringBuilder
                strSQL = New Text.StringBuilder

                ' The subquery must yield at most one value, because SQL Server raises an error
                ' when it returns several. When no user has that id, the subquery is NULL, the
                ' comparison is not true, and the ELSE branch yields 0.
                strSQL.AppendFormat(" If (select IDJEFE from dbtabpass WHERE id={0})=0", Id)
                strSQL.AppendFormat(" BEGIN")
                strSQL.AppendFormat(" SELECT 1")
                strSQL.AppendFormat(" END")
                strSQL.AppendFormat(" ELSE ")
                strSQL.AppendFormat(" BEGIN ")
                strSQL.AppendFormat(" SELECT 0")
                strSQL.AppendFormat(" END")

                ' The scalar 1 or 0 from the batch becomes True or False through CBool.
                result = CBool(SqlHelper.ExecuteScalar(strSQL.ToString(), Me.M_ConnectionString))
            Catch ex As Exception
                Dim strMessage As String = String.Format("CLS_User_Minetra_DAL.VerifyIsAdmin: {0}", ex.Message())
                Console.WriteLine(strMessage)
                Throw New Exception(strMessage)
            End Try
            Return result
        End Function

        Public Function GetUserMinetra() As List(Of CLS_UserInfo)
            Dim result As List(Of CLS_UserInfo)
            'Realiza la consulta para llenar transferencia de documentos entre usuarios Minetra
            Try
                ' Unlike GetSimpleHelpTable, no row is filtered out here, and the order is by
                ' nombrepw.
                Dim dtTable As DataTable = SqlHelper.ExecuteDatatable("select * from dbtabpass order by nombrepw;", Me.M_ConnectionString)
                If dtTable IsNot Nothing AndAlso dtTable.Rows.Count > 0 Then
                    Dim listResult As New List(Of CLS_UserInfo)
                    For Each dtRow As DataRow In dtTable.Rows
                        ' GetEntityObject throws on any mapping failure, so one bad row aborts the
                        ' whole load.
                        listResult.Add(Me.GetEntityObject(dtRow))
                    Next dtRow
                    result = listResult
                Else
                    ' An empty table yields Nothing, not an empty list.
                    result = Nothing
                End If

            Catch ex As Exception
                ' Failures in this method are logged and rethrown under the GetSimpleHelpTable
                ' prefix.
                Dim strMessage As String = String.Format("CLS_User_Minetra_DAL.GetSimpleHelpTable: {0}", ex.Message())
                Console.WriteLine(strMessage)
                Throw New Exception(strMessage)
            End Try
            Return result
        End Function

        Public Function GetEntityObject(Row As DataRow) As CLS_UserInfo
            Dim result As CLS_UserInfo
            Try
                'da el id y el nombre mientras se contituye el EO
                If Row IsNot Nothing Then
                    result = New CLS_UserInfo
                    With result
                        ' Numeric and date columns are assigned only when not DBNull, leaving the
                        ' defaults otherwise, and HORAFIN and HORAINI must also pass IsDate. Text
                        ' columns go through ToString and Trim, so nulls become "". The PASET
                        ' value is passed through Funciones.Decodifica_ before being stored in
                        ' Password.
                        If Not IsDBNull(Row("IDJEFE")) Then .ChiefId = Row("IDJEFE")
                        '0   A   2 CODIGO                Char(  2)
                        .Code = Row("CODIGO").ToString().Trim
                        '2   A   1 DIAS                  Char(  1)
                        .Days = Row("DIAS").ToString().Trim
                        '3   A  30 EMAIL                 Char( 30)
                        .Email = Row("EMAIL").ToString().Trim
                        '4   N   2 DIAFIN                Numeric(4, 0)
                        If Not IsDBNull(Row("DIAFIN")) Then .FinalDay = Row("DIAFIN")
                        '5   D      HORAFIN              DateTime
                        If Not IsDBNull(Row("HORAFIN")) AndAlso IsDate(Row("HORAFIN")) Then .FinalHour = Row("HORAFIN")
                        '6   C  10 ID                    Character(10)
                        If Not IsDBNull(Row("Id")) Then .Id = Row("Id")
                        '7   N   2 DIAINI                Numeric(4, 0)
                        If Not IsDBNull(Row("DIAINI")) Then .InitialDay = Row("DIAINI")
                        '8   D      HORAINI              DateTime
                        If Not IsDBNull(Row("HORAINI")) AndAlso IsDate(Row("HORAINI")) Then .InitialHour = Row("HORAINI")
                        '9   A   6 INICPW               Char(  6)
                        .Initials = Row("INICPW").ToString().Trim
                        '10  N   2 NIVEL                Numeric(4, 0)
                        If Not IsDBNull(Row("NIVEL")) Then .Level = Row("NIVEL")
                        '11  A  10 LOGIN                Char( 10)
                        .Login = Row("LOGIN").ToString().Trim
                        '12  A  18 NOMBREPW             Char( 18)
                        .Name = Row("NOMBREPW").ToString().Trim
                        '13  C  10 PASET                Character(10)
                        .Password = LORVAVEX.PROCNASA.Funciones.Decodifica_(Row("PASET").ToString().Trim)
                        '14  C  10 PUESTO               Character(10)
                        If Not IsDBNull(Row("PUESTO")) Then .PositionId = Row("PUESTO")
                        '15  L   1 USAR_EMAIL           Logical
                        If Not IsDBNull(Row("USAR_EMAIL")) Then
                            ' UseMail is only ever set to True here. A false or null USAR_EMAIL
                            ' leaves whatever value CLS_UserInfo starts with.
                            If CBool(Row("USAR_EMAIL")) Then .UseMail = True
                        End If
                    End With
                Else
                    ' This throw happens inside the Try, so callers see it as
                    ' "CLS_User_Minetra_DAL.GetEntityObject: No recibí…", and GetUserMinetra adds
                    ' its own prefix in front.
                    Throw New Exception("No recibí los parámetros necesarios para ejecutar esta función.")
                End If
            Catch ex As Exception
                Dim strMessage As String = String.Format("CLS_User_Minetra_DAL.GetEntityObject: {0}", ex.Message())
                Console.WriteLine(strMessage)
                Throw New Exception(strMessage)
            End Try
            Return result
        End Function
    End Class
End Namespace
