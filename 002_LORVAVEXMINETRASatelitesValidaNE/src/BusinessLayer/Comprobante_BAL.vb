Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

Namespace BusinessLayer
    ''' <summary>
    ''' ValidaNET's own reads and writes of the received invoices (book eFact_ReceivedCFD).
    ''' </summary>
    Public Class Comprobante_BAL

        ''' <summary>
        ''' The book's active invoices of the month, with their paid status name (Nombre) and book (BookId).
        ''' </summary>
        Public Function GetComprobantesTable(ByVal BookName As String, ByVal Year As Integer, ByVal Month As Integer) As DataTable
            Try
                ' The book's header table name is looked up at run time and placed into the SQL
                ' text.
                Dim HeaderTableName As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA().GetHeaderTableName(BookName)
                ' NUM_DOC > 0 leaves out records with a non-positive NUM_DOC. The LEFT JOIN keeps
                ' invoices with no matching paid status, giving them a null Nombre. Month 3
                ' returns only invoices whose InvoiceDate falls in March of Year, ordered by date
                ' and then NUM_DOC.
                Return SqlHelper.ExecuteDatatable(String.Format("SELECT A.NUM_DOC, A.CVE_BLOQ, A.CVE_BLOQ AS BookId, A.FHA_ALTA, A.USUARIO, A.UUID, A.Version, A.FolioSeries, A.FolioNumber, " &
                    "A.EmisorRFC, A.EmisorName, A.EmisorClave, A.InvoiceDate, A.SubTotal, A.Descuento, A.IVA, A.IvaRetenido, A.IsrRetenido, A.Total, A.Moneda, A.Paridad, " &
                    "A.Total_MonExt, A.MetodoDePago, A.Departamento, A.IsCancelled, A.IsCancelledSAT, A.IsInGuardata, A.IsCancelledInGuardata, A.EstadoPagado, A.IsProgramado, " &
                    "A.IsPaid, E.Nombre, A.Referencia, A.Respuesta, A.Mensaje, A.User_Id, A.cliente_id, A.Email, A.AgrupacionId, A.HasAttachment " &
                    "FROM {0} A LEFT JOIN eFact_EstatusPagado E ON E.num_doc = A.EstadoPagado " &
                    "WHERE A.NUM_DOC > 0 AND YEAR(A.InvoiceDate) = @Year AND MONTH(A.InvoiceDate) = @Month ORDER BY A.InvoiceDate, A.NUM_DOC", HeaderTableName),
                    CONFIG.SystemConnectionString, {"@Year", "@Month"}, {Year, Month})
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.GetComprobantesTable: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' NUM_DOC and CFDXML of the book's records listed as "n1, n2, …".
        ''' </summary>
        Public Function getXMLsTable(ByVal BookName As String, ByVal NumDocs As String) As DataTable
            Try
                ' Uses the same id-list parsing as GetRecords, so an empty list gives an empty
                ' table.
                Return GetRecords(BookName, NumDocs, "NUM_DOC, CFDXML")
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.getXMLsTable: {0}", ex.Message))
            End Try
        End Function

        Public Function UpdateMensaje(ByVal BookName As String, ByVal NumDoc As Integer, ByVal Mensaje As String) As Integer
            Try
                ' Returns the number of rows UPDATE changed, so 0 means no record has that
                ' NUM_DOC.
                Return UpdateField(BookName, NumDoc, "Mensaje", Mensaje)
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.UpdateMensaje: {0}", ex.Message))
            End Try
        End Function

        Public Function UpdateRespuesta(ByVal BookName As String, ByVal NumDoc As Integer, ByVal Respuesta As String) As Integer
            Try
                ' Returns the number of rows changed. EnvioInterfaseVNERP_PAGO2 writes the
                ' interface's message text here.
                Return UpdateField(BookName, NumDoc, "Respuesta", Respuesta)
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.UpdateRespuesta: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' The payment complements (records "n1, n2, …") already sent to VN-ERP, as a warning;
        ''' "" when none was.
        ''' </summary>
        Public Function EnvioInterfaseVNERP_PAGO(ByVal IdsPago As String) As String
            Try
                ' Always reads the eFact_ReceivedCFD constant. It keeps only the rows whose
                ' Mensaje is 'OK', the status EnvioInterfaseVNERP_PAGO2 stores after a successful
                ' send.
                Dim Sent = GetRecords(BookName, IdsPago, "FolioSeries, FolioNumber, UUID, Mensaje").Select("Mensaje = 'OK'")
                If Sent.Length = 0 Then Return ""
                ' Each entry is series, number and UUID: series "A", number 12 and UUID u give
                ' "A12 (u)", and entries are joined with ", ".
                Return "ya fueron enviados a la interfase: " & String.Join(", ", Sent.Select(Function(r) String.Format("{0}{1} ({2})", r("FolioSeries"), r("FolioNumber"), r("UUID"))))
            Catch ex As Exception
                Throw New Exception(String.Format("Comprobante_BAL.EnvioInterfaseVNERP_PAGO: {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' Sends each payment complement (records "n1, n2, …") to VN-ERP as the invoices are sent: the
        ''' answer's status, message and ERP document go to its Mensaje, Respuesta and Referencia, and
        ''' each send is logged in the VN-ERP interface book.
        ''' </summary>
        Public Sub EnvioInterfaseVNERP_PAGO2(ByVal IdsPago As String)
            Try
                ' One connector is shared by every payment in the list.
                Dim Interfase As New LorvavexSAP.Connection.Sap.Core.SapConfig.SAPConnectorInterface
                Dim BitacoraBAL As New CLS_BitacoraInterfaseVNERP_BAL
                ' The query has no ORDER BY, so payments are sent in whatever order the database
                ' returns them.
                For Each Pago As DataRow In GetRecords(BookName, IdsPago, "NUM_DOC, UUID, Referencia, EmisorRFC, Email, CFDXML").Rows
                    ' Adds up PImporte of every related row whose PUUID matches this payment's
                    ' UUID, or 0 when there are none. It is rounded for the request, so 1234.567
                    ' is sent as 1234.57.
                    Dim Total = SqlHelper.ExecuteScalar("SELECT COALESCE(SUM(PImporte), 0) FROM eFact_RecepcionPagos WHERE PUUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {Pago("UUID")})
                    Dim Output = Interfase.ConnectionWelnenor(New Dictionary(Of String, Object) From {
                        {"DOCUMENT", Pago("Referencia").ToString}, {"UUID", Pago("UUID").ToString}, {"TOTAL", Math.Round(CDbl(Total), 2)}, {"RFC", Pago("EmisorRFC").ToString},
                        {"IVA", 0}, {"CP", "X"}, {"XML", Pago("CFDXML")}, {"USER_MINETRA", gUsuario.Login}, {"MAIL", Pago("Email").ToString}, {"REPO", ""}},
                        New List(Of String) From {"ESTATUS", "FEC_PAGO", "PAGO", "FP", "ACP", "FACTURA"})
                    ' A reply without ESTATUS is treated as the status "ER".
                    Dim Estatus = If(Output.ContainsKey("ESTATUS"), Output("ESTATUS").ToString, "ER")
                    ' ERROR wins over MENSAJE, and the result is "" when the reply has neither.
                    Dim Mensaje = If(Output.ContainsKey("ERROR"), Output("ERROR"), If(Output.ContainsKey("MENSAJE"), Output("MENSAJE"), "")).ToString
                    ' The status goes into the Mensaje column and the text into Respuesta.
                    ' EnvioInterfaseVNERP_PAGO relies on this by checking Mensaje = 'OK'.
                    UpdateMensaje(BookName, CInt(Pago("NUM_DOC")), Estatus)
                    UpdateRespuesta(BookName, CInt(Pago("NUM_DOC")), Mensaje)
                    ' Only on OK is Referencia replaced by the ERP's FACTURA. An OK reply without
                    ' FACTURA throws KeyNotFoundException.
                    If Estatus = "OK" Then UpdateField(BookName, CInt(Pago("NUM_DOC")), "Referencia", Output("FACTURA").ToString)
                    ' The log uses the Referencia read before the update, leaves MesAnio empty and
                    ' stamps the current time.
                    BitacoraBAL.Save(Interfase.LoadBitacoraInterfase("Envío de complemento de pago", Pago("Referencia").ToString, Pago("UUID").ToString, "", Estatus, Date.Now, Mensaje))
                Next
            Catch ex As Exception
                ' An exception stops the loop. Payments already handled keep their updates and log
                ' entries.
                Throw New Exception(String.Format("Comprobante_BAL.EnvioInterfaseVNERP_PAGO2: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' This is the book used by EnvioInterfaseVNERP_PAGO and EnvioInterfaseVNERP_PAGO2.
        ''' </summary>
        Private Const BookName As String = "eFact_ReceivedCFD"

        Private Shared Function GetRecords(ByVal BookName As String, ByVal NumDocs As String, ByVal Columns As String) As DataTable
            ' Splits on commas, trims, and drops empty pieces, so "5, 7,,9" gives 5, 7 and 9. A
            ' piece that isn't a number makes CInt throw.
            Dim Ids = NumDocs.Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) CObj(CInt(n.Trim))).ToArray
            ' Each id gets its own parameter name: @n0, @n1 and so on.
            Dim Names = Ids.Select(Function(n, i) "@n" & i).ToArray
            Dim HeaderTableName As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA().GetHeaderTableName(BookName)
            ' An empty list becomes IN (NULL), which matches no row, so the result is an empty
            ' table with the requested columns.
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} FROM {1} WHERE NUM_DOC > 0 AND NUM_DOC IN ({2})", Columns, HeaderTableName, If(Ids.Length = 0, "NULL", String.Join(", ", Names))),
                                              CONFIG.SystemConnectionString, Names, Ids)
        End Function

        Private Shared Function UpdateField(ByVal BookName As String, ByVal NumDoc As Integer, ByVal Field As String, ByVal Value As String) As Integer
            Dim HeaderTableName As String = New CoreFoundation.eBOOK.DataLayer.CLS_MAESTRA().GetHeaderTableName(BookName)
            ' The table and column names go into the SQL text, and only the value and NUM_DOC are
            ' parameters. Returns the affected row count.
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET {1} = @Value WHERE NUM_DOC = @NumDoc", HeaderTableName, Field), CONFIG.SystemConnectionString,
                                             {"@Value", "@NumDoc"}, {Value, NumDoc})
        End Function

    End Class
End Namespace
