' Loads the single configuration record of the Digital_Config book. The parameterless
' GetEntityObject resolves the book's header table, reads the first row whose num_doc is positive,
' and hands that row to the DataRow overload, which maps it into a CLS_DigitalConfigInfo. Both
' overloads write any failure to the console and rethrow it as a new exception whose message
' starts with the method name.
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.[GLOBAL]

Namespace DataLayer
    Public Class CLS_DigitalConfigDAL
        Inherits CLS_BaseDataObject

#Region "Constantes"
        ''' <summary>Nombre del book</summary>
        Public Const BookName As String = "Digital_Config"
#End Region

#Region "Constructor"

#End Region

#Region "Propiedades"

#End Region

#Region "Métodos"

        Public Shared Function GetEntityObject() As CLS_DigitalConfigInfo
            Dim Result As CLS_DigitalConfigInfo = Nothing
            Try
                ' An empty or missing table name is thrown inside the Try, so the catch wraps it.
                ' The final message reads "CLS_DigitalConfigDAL.GetEntityObject: No encontré la
                ' tabla…".
                Dim HeaderTableName As String = Functions.GetHeaderTableName(BookName)
                If Not String.IsNullOrEmpty(HeaderTableName) Then
                    ' The query has no Order By, so Top(1) does not fix which qualifying row is
                    ' returned. Rows with num_doc of zero or less are never candidates. Being
                    ' Shared, the method uses CONFIG.SystemConnectionString and not an instance
                    ' connection.
                    Dim Table As DataTable = SqlHelper.ExecuteDatatable(String.Format("Select Top(1) * From {0} Where num_doc > 0", HeaderTableName), CONFIG.SystemConnectionString)
                    If Table IsNot Nothing AndAlso Table.Rows.Count > 0 Then
                        Result = GetEntityObject(Table.Rows(0))
                    End If
                Else
                    Throw New Exception(String.Format("No encontré la tabla de encabezado del book {0}", BookName))
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("CLS_DigitalConfigDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try
            ' Stays Nothing when the table holds no row with a positive num_doc.
            Return Result
        End Function

        Public Shared Function GetEntityObject(Row As DataRow) As CLS_DigitalConfigInfo
            Dim Result As CLS_DigitalConfigInfo
            Try
                If Row IsNot Nothing Then
                    Result = New CLS_DigitalConfigInfo
                    With Result
                        ' A null num_doc leaves Id at its default. DBNull.ToString gives an empty
                        ' string, so null text columns become "".
                        If Not IsDBNull(Row("num_doc")) Then .Id = CInt(Row("num_doc"))
                        .DirectorioEntrada = Row("DirectorioEntra").ToString().Trim()
                        .FileExtension = Row("FileExtension").ToString().Trim()
                    End With
                Else
                    Throw New Exception("No recibí el parámetro correctamente.")
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("CLS_DigitalConfigDAL.GetEntityObject: {0}", ex.Message)
                Console.WriteLine(Message)
                ' When this overload is reached through the parameterless one, the message is
                ' wrapped twice, for example "CLS_DigitalConfigDAL.GetEntityObject:
                ' CLS_DigitalConfigDAL.GetEntityObject: …".
                Throw New Exception(Message)
            End Try
            Return Result
        End Function

#End Region

    End Class
End Namespace
