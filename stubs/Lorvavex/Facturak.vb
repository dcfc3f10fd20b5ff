' Stand-in of the maker's Facturak library (received-invoices book, CFDI import, previews, exports),
' written from the program's callers, doing the work on the stand-in database.
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess
Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.AssemblyStructures
    ''' <summary>
    ''' The Facturak add-on, by the name its licence is checked under.
    ''' </summary>
    Public Class CLS_eFacturacion
        Public Function GetAssemblyName() As String
            Return "Facturak"
        End Function
    End Class
End Namespace



Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' A received invoice (a record of the book eFact_ReceivedCFD).
    ''' </summary>
    Public Class CLS_ComprobanteInfo
        Public Enum eCFDDirection
            Recived
            Issued
            CfdRecibidos
            CfdEmitidos
        End Enum
        Public Enum eEsCancelable
            NoCancelable
            CancelableSinAceptacion
            CancelableConAceptacion
        End Enum
        Public Property Id As Integer
        Public Property ComprobanteBookId As Integer
        Public Property OperationBookId As Integer
        Public Property OperationId As Integer
        Public Property UUID As String = ""
        Public Property Version As String = ""
        Public Property FolioSeries As String = ""
        Public Property FolioNumber As String = ""
        Public Property EmisorRFC As String = ""
        Public Property EmisorName As String = ""
        Public Property ReceptorRfc As String = ""
        Public Property ReceptorName As String = ""
        Public Property InvoiceDate As Date
        Public Property SubTotal As Decimal
        Public Property IVA As Decimal
        Public Property Total As Decimal
        Public Property Moneda As String = ""
        Public Property MetodoDePago As String = ""
        Public Property CFDXML As String = ""
        Public Property PDFFile As String = ""
        Public Property Referencia As String = ""
        Public Property IsCancelled As Boolean
        Public Property isCancelledSAT As Boolean
        Public Property IsCancelledInGuardata As Boolean
        Public Property CancelledOn As Date
        Public Property CancelledOnSAT As Date
        Public Property IsProgramado As Boolean
        Public Property IsPaid As Boolean
        Public Property EstadoPagado As Integer
    End Class

    ''' <summary>
    ''' A series of documents (table eFact_Series).
    ''' </summary>
    Public Class CLS_SerieInfo
        Public Property Id As Integer
        Public Property Serie As String = ""
        Public Property BookId As Integer
    End Class

    ''' <summary>
    ''' The operation behind an invoice: its record in the invoices book.
    ''' </summary>
    Public Class CLS_OperacionInfo
        Public Property Id As Integer
        Public Property BookId As Integer
        Public Property PDFFile As String = ""
        Public Property EstadoPagado As Integer
    End Class

    ''' <summary>
    ''' Paid statuses (table eFact_EstatusPagado).
    ''' </summary>
    Public Class ClS_EstatusPagadoBAL
        Public Function GetEstadosPagado() As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT num_doc, Nombre FROM eFact_EstatusPagado ORDER BY num_doc", CONFIG.SystemConnectionString)
        End Function

        Public Function GetEstado(ByVal Id As Integer) As String
            Return If(SqlHelper.ExecuteScalar("SELECT Nombre FROM eFact_EstatusPagado WHERE num_doc = @Id", CONFIG.SystemConnectionString, {"@Id"}, {Id}), "").ToString
        End Function
    End Class

    ''' <summary>
    ''' Reads a CFDI 3.3 or 4.0 (with its payment complement, if any).
    ''' </summary>
    Friend Class CLS_CFDI
        Public Property Comprobante As New CLS_ComprobanteInfo
        Public Property TipoDeComprobante As String
        Public Property Descuento As Decimal
        Public Property IvaRetenido As Decimal
        Public Property IsrRetenido As Decimal
        ''' <summary>
        ''' Paid invoices of a payment complement: UUID, payment date, amount.
        ''' </summary>
        Public Property Pagos As New List(Of Tuple(Of String, Date, Decimal))

        Public Shared Function Read(ByVal Xml As String) As CLS_CFDI
            Dim Doc = XDocument.Parse(Xml)
            Dim Root = Doc.Root
            If Root.Name.LocalName <> "Comprobante" OrElse Not Root.Name.NamespaceName.StartsWith("http://www.sat.gob.mx/cfd/") Then Throw New Exception("El archivo no es un CFDI.")
            Dim Attr = Function(e As XElement, n As String) If(e Is Nothing OrElse e.Attribute(n) Is Nothing, "", e.Attribute(n).Value)
            Dim Amount = Function(v As String) If(v = "", 0D, Decimal.Parse(v, Globalization.CultureInfo.InvariantCulture))
            Dim Child = Function(n As String) Root.Elements().FirstOrDefault(Function(e) e.Name.LocalName = n)
            Dim Timbre = Root.Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "TimbreFiscalDigital")
            If Timbre Is Nothing Then Throw New Exception("El CFDI no tiene timbre fiscal digital.")
            Dim Cfdi As New CLS_CFDI With {.TipoDeComprobante = Attr(Root, "TipoDeComprobante"), .Descuento = Amount(Attr(Root, "Descuento"))}
            Dim Impuestos = Child("Impuestos")
            Cfdi.IvaRetenido = Amount(Attr(Impuestos, "TotalImpuestosRetenidos"))
            With Cfdi.Comprobante
                .UUID = Attr(Timbre, "UUID").ToUpper
                .Version = Attr(Root, "Version")
                .FolioSeries = If(Cfdi.TipoDeComprobante = "P", "PAG", Attr(Root, "Serie"))
                .FolioNumber = Attr(Root, "Folio")
                .InvoiceDate = Date.Parse(Attr(Root, "Fecha"), Globalization.CultureInfo.InvariantCulture)
                .SubTotal = Amount(Attr(Root, "SubTotal"))
                .Total = Amount(Attr(Root, "Total"))
                .IVA = Amount(Attr(Impuestos, "TotalImpuestosTrasladados"))
                .Moneda = Attr(Root, "Moneda")
                .MetodoDePago = Attr(Root, "MetodoPago")
                .EmisorRFC = Attr(Child("Emisor"), "Rfc")
                .EmisorName = Attr(Child("Emisor"), "Nombre")
                .ReceptorRfc = Attr(Child("Receptor"), "Rfc")
                .ReceptorName = Attr(Child("Receptor"), "Nombre")
                .CFDXML = Xml
            End With
            For Each Pago In Root.Descendants().Where(Function(e) e.Name.LocalName = "Pago")
                For Each Docto In Pago.Elements().Where(Function(e) e.Name.LocalName = "DoctoRelacionado")
                    Cfdi.Pagos.Add(Tuple.Create(Attr(Docto, "IdDocumento").ToUpper, Date.Parse(Attr(Pago, "FechaPago"), Globalization.CultureInfo.InvariantCulture), Amount(Attr(Docto, "ImpPagado"))))
                Next
            Next
            Return Cfdi
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Public Class CLS_SAT_Status
        Public Property EsCancelable As String = ""
        Public Property Estado As String = ""
    End Class

    Partial Public Class CLS_ComprobanteBAL
        Public Property ConnectionString As String
        Public Property CanceloDocumento As Boolean

        ''' <summary>
        ''' The invoice with the record number Comprobante.Id, or Nothing.
        ''' </summary>
        Public Function GetComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As CLS_ComprobanteInfo
            Return Read("NUM_DOC", Comprobante.Id)
        End Function

        Public Function GetComprobante(ByVal UUID As String, ByVal BookName As String) As CLS_ComprobanteInfo
            Return Read("UUID", UUID)
        End Function

        Private Function Read(ByVal Column As String, ByVal Value As Object) As CLS_ComprobanteInfo
            Dim dt = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM eFact_ReceivedCFD WHERE NUM_DOC > 0 AND {0} = @Value", Column), Connection(), {"@Value"}, {Value})
            If dt.Rows.Count = 0 Then Return Nothing
            Dim r = dt.Rows(0)
            Dim Text = Function(n As String) r(n).ToString
            Dim Day = Function(n As String) If(IsDBNull(r(n)), Date.MinValue, CDate(r(n)))
            Return New CLS_ComprobanteInfo With {.Id = CInt(r("NUM_DOC")), .ComprobanteBookId = CInt(r("CVE_BLOQ")), .OperationBookId = CInt(r("CVE_BLOQ")), .OperationId = CInt(r("NUM_DOC")),
                .UUID = Text("UUID"), .Version = Text("Version"), .FolioSeries = Text("FolioSeries"), .FolioNumber = Text("FolioNumber"), .EmisorRFC = Text("EmisorRFC"),
                .EmisorName = Text("EmisorName"), .ReceptorRfc = Text("ReceptorRfc"), .ReceptorName = Text("ReceptorName"), .InvoiceDate = Day("InvoiceDate"),
                .SubTotal = CDec(r("SubTotal")), .IVA = CDec(r("IVA")), .Total = CDec(r("Total")), .Moneda = Text("Moneda"), .MetodoDePago = Text("MetodoDePago"),
                .CFDXML = Text("CFDXML"), .PDFFile = Text("PDFFile"), .Referencia = Text("Referencia"), .IsCancelled = CBool(r("IsCancelled")),
                .isCancelledSAT = CBool(r("IsCancelledSAT")), .IsCancelledInGuardata = CBool(r("IsCancelledInGuardata")), .CancelledOn = Day("CancelledOn"),
                .CancelledOnSAT = Day("CancelledOnSAT"), .IsProgramado = CBool(r("IsProgramado")), .IsPaid = CBool(r("IsPaid")), .EstadoPagado = CInt(r("EstadoPagado"))}
        End Function

        ''' <summary>
        ''' The month's invoices with their paid status; HasAttachment also counts the documents of the
        ''' scanning add-on (Digital_Documentos) for the invoice's emitter and folio.
        ''' </summary>
        Public Function GetComprobantesTableEx1(ByVal BookName As String, ByVal Year As Integer, ByVal Month As Integer) As DataTable
            Dim Table = New CLS_MAESTRA With {.ConnectionString = Connection()}.GetHeaderTableName(BookName)
            Dim Documents = New CLS_MAESTRA With {.ConnectionString = Connection()}.GetHeaderTableName("Digital_Documentos")
            Dim Scanned = If(Documents = "", "0", String.Format("EXISTS (SELECT 1 FROM {0} D WHERE D.NUM_DOC > 0 AND D.ClavePropietario = A.EmisorRFC AND D.ClavePadre = 'FactRecibidas' AND D.NoControl = A.FolioNumber)", Documents))
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT A.NUM_DOC, A.CVE_BLOQ, A.CVE_BLOQ AS BookId, A.FHA_ALTA, A.USUARIO, A.UUID, A.Version, A.FolioSeries, A.FolioNumber, " &
                "A.EmisorRFC, A.EmisorName, A.EmisorClave, A.InvoiceDate, A.SubTotal, A.Descuento, A.IVA, A.IvaRetenido, A.IsrRetenido, A.Total, A.Moneda, A.Paridad, " &
                "A.Total_MonExt, A.MetodoDePago, A.Departamento, A.IsCancelled, A.IsCancelledSAT, A.IsInGuardata, A.IsCancelledInGuardata, A.EstadoPagado, A.IsProgramado, " &
                "A.IsPaid, E.Nombre, A.Referencia, A.Respuesta, A.Mensaje, A.User_Id, A.cliente_id, A.Email, A.AgrupacionId, dbo.fBit(A.HasAttachment OR {1}) AS HasAttachment " &
                "FROM {0} A LEFT JOIN eFact_EstatusPagado E ON E.num_doc = A.EstadoPagado " &
                "WHERE A.NUM_DOC > 0 AND YEAR(A.InvoiceDate) = @Year AND MONTH(A.InvoiceDate) = @Month ORDER BY A.InvoiceDate, A.NUM_DOC", Table, Scanned),
                Connection(), {"@Year", "@Month"}, {Year, Month})
        End Function

        ''' <summary>
        ''' The given columns of the table's rows that meet the filter (an SQL condition of the caller).
        ''' </summary>
        Public Function GetDBTable(ByVal TableName As String, ByVal Columns As String, ByVal Filter As String) As DataTable
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} FROM {1} WHERE {2}", Columns, TableName, Filter), Connection())
        End Function

        Private Function Connection() As String
            Return If(String.IsNullOrEmpty(ConnectionString), CONFIG.SystemConnectionString, ConnectionString)
        End Function

        ''' <summary>
        ''' Stores the invoice's paid status (EstadoPagado, IsProgramado, IsPaid).
        ''' </summary>
        Public Function PagaComprobante(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET EstadoPagado = @Estado, IsProgramado = @Programado, IsPaid = @Paid WHERE NUM_DOC = @Id", Connection(),
                                             {"@Estado", "@Programado", "@Paid", "@Id"}, {Comprobante.EstadoPagado, Comprobante.IsProgramado, Comprobante.IsPaid, Comprobante.Id})
        End Function

        ''' <summary>
        ''' The CFDI's status before the SAT.
        ''' </summary>
        Public Shared Function GetCfdiStatus(ByVal EmisorRFC As String, ByVal ReceptorRFC As String, ByVal Total As Double, ByVal UUID As String) As CLS_SAT_Status
            Dim Estado = SAT.CLS_ServicioSAT.Consulta(UUID)
            Return New CLS_SAT_Status With {.Estado = Estado.Item1, .EsCancelable = Estado.Item2}
        End Function

        ''' <summary>
        ''' Cancels the invoice before the SAT and marks it cancelled, with its reason.
        ''' </summary>
        Public Function CancelaComprobante(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Motivo As String, ByVal UUIDSustitucion As String, ByVal EnviarCorreo As Boolean) As Integer
            SAT.CLS_ServicioSAT.Cancela(Comprobante.UUID, Motivo, UUIDSustitucion)
            Dim Rows = SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET IsCancelled = 1, IsCancelledSAT = 1, CancelledOn = NOW(), CancelledOnSAT = NOW(), MotivoCancelacion = @Motivo, UUIDSustitucion = @Sustitucion WHERE NUM_DOC = @Id",
                                                 Connection(), {"@Motivo", "@Sustitucion", "@Id"}, {Motivo, UUIDSustitucion, Comprobante.Id})
            CanceloDocumento = Rows > 0
            Return Rows
        End Function

        ''' <summary>
        ''' "VIGENTE", "CANCELADO" or "NO ENCONTRADO", as the SAT answers.
        ''' </summary>
        Public Function EstatusAnteSAT(ByVal EmisorRFC As String, ByVal ReceptorRFC As String, ByVal Total As Decimal, ByVal UUID As String) As String
            Return SAT.CLS_ServicioSAT.Consulta(UUID).Item1.ToUpper
        End Function

        Public Function SetComprobanteVigente(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Dim Day = Function(d As Date) If(d = Date.MinValue, CObj(DBNull.Value), d)
            Return SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET IsCancelled = @Cancelled, IsCancelledSAT = @CancelledSAT, CancelledOn = @On, CancelledOnSAT = @OnSAT WHERE NUM_DOC = @Id", Connection(),
                                             {"@Cancelled", "@CancelledSAT", "@On", "@OnSAT", "@Id"}, {Comprobante.IsCancelled, Comprobante.isCancelledSAT, Day(Comprobante.CancelledOn), Day(Comprobante.CancelledOnSAT), Comprobante.Id})
        End Function

        Public Function SetEstatusDeComprobanteRespectoAGuardata(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET IsCancelledInGuardata = @Cancelled WHERE NUM_DOC = @Id", Connection(), {"@Cancelled", "@Id"}, {Comprobante.IsCancelledInGuardata, Comprobante.Id})
        End Function

    End Class

    Public Class CLS_CancelacionCFDI
        Public Shared Function GetEnumEsCancelable(ByVal EsCancelable As String) As CLS_ComprobanteInfo.eEsCancelable
            Select Case EsCancelable
                Case "Cancelable sin aceptación" : Return CLS_ComprobanteInfo.eEsCancelable.CancelableSinAceptacion
                Case "Cancelable con aceptación" : Return CLS_ComprobanteInfo.eEsCancelable.CancelableConAceptacion
                Case Else : Return CLS_ComprobanteInfo.eEsCancelable.NoCancelable
            End Select
        End Function
    End Class

    Public Class CLS_ComprobanteDAO
        Public Function UpdateStatusPagado2(ByVal Comprobante As CLS_ComprobanteInfo) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET EstadoPagado = @Estado WHERE NUM_DOC = @Id", CONFIG.SystemConnectionString,
                                             {"@Estado", "@Id"}, {Comprobante.EstadoPagado, Comprobante.Id})
        End Function
    End Class

    ''' <summary>
    ''' Series of documents (eFact_Series), each kept in a book.
    ''' </summary>
    Public Class CLS_SerieBAL
        Public Property ConnectionString As String

        Public Function GetSeriesBySerie(ByVal Serie As String, Optional ByVal ConnectionString As String = Nothing) As CLS_SerieInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT S.Id, S.Serie, M.Id AS BookId FROM eFact_Series S JOIN eBOOK_Maestra M ON M.Name = S.BookName WHERE S.Serie = @Serie",
                                                If(ConnectionString, If(Me.ConnectionString, CONFIG.SystemConnectionString)), {"@Serie"}, {Serie})
            If dt.Rows.Count = 0 Then Return Nothing
            Return New CLS_SerieInfo With {.Id = CInt(dt.Rows(0)("Id")), .Serie = dt.Rows(0)("Serie").ToString, .BookId = CInt(dt.Rows(0)("BookId"))}
        End Function
    End Class

    ''' <summary>
    ''' The operation behind a document: its record in the series' book.
    ''' </summary>
    Public Class CLS_OperacionDAO
        Protected Shared Function BookTable(ByVal BookId As Integer) As String
            Return SqlHelper.ExecuteScalar("SELECT HeaderTable FROM eBOOK_Maestra WHERE Id = @Id", CONFIG.SystemConnectionString, {"@Id"}, {BookId}).ToString
        End Function

        Public Function GetOperacionByComprobante(ByVal Serie As CLS_SerieInfo, ByVal OperationBookId As Integer, ByVal OperationId As Integer) As CLS_OperacionInfo
            Dim dt = SqlHelper.ExecuteDatatable(String.Format("SELECT NUM_DOC, CVE_BLOQ, PDFFile, EstadoPagado FROM {0} WHERE NUM_DOC = @Id", BookTable(Serie.BookId)),
                                                CONFIG.SystemConnectionString, {"@Id"}, {OperationId})
            If dt.Rows.Count = 0 Then Return New CLS_OperacionInfo
            Dim r = dt.Rows(0)
            Return New CLS_OperacionInfo With {.Id = CInt(r("NUM_DOC")), .BookId = CInt(r("CVE_BLOQ")), .PDFFile = r("PDFFile").ToString, .EstadoPagado = CInt(r("EstadoPagado"))}
        End Function

        Public Function UpdateStatusPagado2(ByVal Operacion As CLS_OperacionInfo) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET EstadoPagado = @Estado WHERE NUM_DOC = @Id", BookTable(Operacion.BookId)), CONFIG.SystemConnectionString,
                                             {"@Estado", "@Id"}, {Operacion.EstadoPagado, Operacion.Id})
        End Function
    End Class

    Public Class CLS_OperacionBAL
        Inherits CLS_OperacionDAO

        Public Function SavePDFFile(ByVal Operacion As CLS_OperacionInfo) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET PDFFile = @File, HasAttachment = 1 WHERE NUM_DOC = @Id", BookTable(Operacion.BookId)), CONFIG.SystemConnectionString,
                                             {"@File", "@Id"}, {Operacion.PDFFile, Operacion.Id})
        End Function
    End Class

    Public Class CLS_GeneralConfigBAL
        ''' <summary>
        ''' The configuration row (eFact_GeneralConfig), or Nothing.
        ''' </summary>
        Public Function LoadGeneralConfiguracion() As CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo
            Dim dt = SqlHelper.ExecuteDatatable("SELECT * FROM eFact_GeneralConfig ORDER BY Id LIMIT 1", CONFIG.SystemConnectionString)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim r = dt.Rows(0)
            Return New CoreFoundation.eBOOK.EntityObjects.Facturak.CLS_GeneralConfigInfo With {.Id = CInt(r("Id")), .IdGuardataProject = CInt(r("IdGuardataProject")),
                .IsDigitalizadorValidaNET = CBool(r("IsDigitalizadorValidaNET")), .IsAutomaticSending2Guardata = CBool(r("IsAutomaticSending2Guardata"))}
        End Function
    End Class

    Public Class CLS_UsuarioAgrupacion_BAL
        Public Function getGroupByUser(ByVal Login As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT IdAgrupacion FROM eFact_UsuarioAgrupacion WHERE Login = @Login", CONFIG.SystemConnectionString, {"@Login"}, {Login})
        End Function
    End Class

    Public Class CLS_PermissionBAL
        ''' <summary>
        ''' The signed-in user's permissions (see paid status, cancel, validate against SAT), or Nothing.
        ''' </summary>
        Public Function GetUserPermissionsOverValidaNET() As PROCNASA.Classes.CLS_PERMISOS
            Dim dt = SqlHelper.ExecuteDatatable("SELECT VerEstatusPagado, Cancelar, ValidarSAT FROM eFact_PermisosValidaNET WHERE IdUsuario = @Id", CONFIG.SystemConnectionString, {"@Id"}, {gUsuario.ID})
            If dt.Rows.Count = 0 Then Return Nothing
            Dim Permisos As New PROCNASA.Classes.CLS_PERMISOS
            Permisos.AddRange(dt.Rows(0).ItemArray.Select(Function(v) CBool(v)))
            Return Permisos
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Complementos
    Public Class CLS_RecepcionPagosBAL
        ''' <summary>
        ''' The payments of the invoices listed as 'uuid1','uuid2'…; an empty table without columns
        ''' when none is listed.
        ''' </summary>
        Public Function GetComprobantesByUUIDs(ByVal UUIDs As String, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection) As DataTable
            Dim List = UUIDs.Split(","c).Select(Function(u) u.Trim.Trim("'"c)).Where(Function(u) u <> "").ToArray
            If List.Length = 0 Then Return New DataTable
            Dim Names = List.Select(Function(u, i) "@u" & i).ToArray
            Return SqlHelper.ExecuteDatatable("SELECT R.UUID, R.PUUID, R.PFecha, R.PImporte, P.FolioSeries, P.FolioNumber, P.IsCancelled, P.CVE_BLOQ AS PBookId, P.NUM_DOC AS PId, P.InvoiceDate AS TFecha " &
                "FROM eFact_RecepcionPagos R JOIN eFact_ReceivedCFD P ON P.UUID = R.PUUID AND P.NUM_DOC > 0 WHERE R.UUID IN (" & String.Join(", ", Names) & ") ORDER BY R.PFecha",
                CONFIG.SystemConnectionString, Names, List)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_ImportCFDBAL
        Public Property ImportCFDXMLTable As DataTable

        ''' <summary>
        ''' Reads a CFDI file and stores it in the received-invoices book (a payment complement also
        ''' stores the invoices it pays); every file read is written to the import history. Throws
        ''' with the reason when the file is not stored.
        ''' </summary>
        Public Function ImportFile(ByVal FileName As String) As CLS_ComprobanteInfo
            Dim Cfdi As CLS_CFDI = Nothing
            Try
                Cfdi = CLS_CFDI.Read(IO.File.ReadAllText(FileName))
                Dim c = Cfdi.Comprobante
                If SqlHelper.ExecuteScalar("SELECT NUM_DOC FROM eFact_ReceivedCFD WHERE NUM_DOC > 0 AND UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {c.UUID}) IsNot Nothing Then
                    Throw New Exception(String.Format("El comprobante {0} ya fue importado.", c.UUID))
                End If
                Dim Supplier = SqlHelper.ExecuteDatatable("SELECT IdCliente, Email FROM Proveedores WHERE RFC = @RFC", CONFIG.SystemConnectionString, {"@RFC"}, {c.EmisorRFC})
                Dim Text = Function(n As String, v As String) New CLS_FieldValues(n, v, ModEnums.FieldType.Text)
                Dim Number = Function(n As String, v As Decimal) New CLS_FieldValues(n, v.ToString(Globalization.CultureInfo.InvariantCulture), ModEnums.FieldType.TextNumber)
                Dim Fields As New List(Of CLS_FieldValues) From {Text("UUID", c.UUID), Text("Version", c.Version), Text("TipoDeComprobante", Cfdi.TipoDeComprobante),
                    Text("FolioSeries", c.FolioSeries), Text("FolioNumber", c.FolioNumber), Text("EmisorRFC", c.EmisorRFC), Text("EmisorName", c.EmisorName),
                    Text("ReceptorRfc", c.ReceptorRfc), Text("ReceptorName", c.ReceptorName), Text("InvoiceDate", c.InvoiceDate.ToString("yyyy-MM-dd HH:mm:ss")),
                    Number("SubTotal", c.SubTotal), Number("Descuento", Cfdi.Descuento), Number("IVA", c.IVA), Number("IvaRetenido", Cfdi.IvaRetenido),
                    Number("Total", c.Total), Text("Moneda", c.Moneda), Text("MetodoDePago", c.MetodoDePago), Text("CFDXML", c.CFDXML),
                    Number("User_Id", gUsuario.ID)}
                If Supplier.Rows.Count > 0 Then
                    Fields.Add(Number("EmisorClave", CInt(Supplier.Rows(0)("IdCliente"))))
                    Fields.Add(Text("cliente_id", Supplier.Rows(0)("IdCliente").ToString))
                    Fields.Add(Text("Email", Supplier.Rows(0)("Email").ToString))
                End If
                c.Id = Functions.InsertinBook("eFact_ReceivedCFD", Fields, Nothing)
                For Each Pago In Cfdi.Pagos
                    SqlHelper.ExecuteNonQuery("INSERT INTO eFact_RecepcionPagos (PUUID, UUID, PFecha, PImporte) VALUES (@PUUID, @UUID, @PFecha, @PImporte)", CONFIG.SystemConnectionString,
                                              {"@PUUID", "@UUID", "@PFecha", "@PImporte"}, {c.UUID, Pago.Item1, Pago.Item2, Pago.Item3})
                Next
                Log(FileName, c, True, "Importado")
                Return c
            Catch ex As Exception
                Log(FileName, If(Cfdi Is Nothing, Nothing, Cfdi.Comprobante), False, ex.Message)
                Throw New Exception(String.Format("{0}: {1}", IO.Path.GetFileName(FileName), ex.Message))
            End Try
        End Function

        Private Shared Sub Log(ByVal FileName As String, ByVal c As CLS_ComprobanteInfo, ByVal Imported As Boolean, ByVal Resultado As String)
            SqlHelper.ExecuteNonQuery("INSERT INTO eFact_ImportCFD (UUID, EmisorRFC, FileName, ImportDate, Usuario, Imported, Resultado) VALUES (@UUID, @RFC, @File, NOW(), @User, @Imported, @Resultado)",
                                      CONFIG.SystemConnectionString, {"@UUID", "@RFC", "@File", "@User", "@Imported", "@Resultado"},
                                      {If(c Is Nothing, Nothing, c.UUID), If(c Is Nothing, Nothing, c.EmisorRFC), FileName, gUsuario.Login, Imported, Resultado})
        End Sub

        ''' <summary>
        ''' The import history of a CFDI (file, date, user, imported or not, result).
        ''' </summary>
        Public Shared Function GetImportCFDXMLTableByUUID(ByVal UUID As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT UUID, EmisorRFC, FileName, ImportDate, Usuario, Imported, Resultado FROM eFact_ImportCFD WHERE UUID = @UUID ORDER BY Id",
                                              CONFIG.SystemConnectionString, {"@UUID"}, {UUID})
        End Function

        ''' <summary>
        ''' An HTML table of import results.
        ''' </summary>
        Public Function CreateHTMLResultBody(ByVal Rows As DataRow()) As String
            Return "<table><tr><th>UUID</th><th>Archivo</th><th>Fecha</th><th>Resultado</th></tr>" &
                   String.Join("", Rows.Select(Function(r) String.Format("<tr><td>{0}</td><td>{1}</td><td>{2:yyyy-MM-dd HH:mm}</td><td>{3}</td></tr>", r("UUID"),
                   Net.WebUtility.HtmlEncode(IO.Path.GetFileName(r("FileName").ToString)), r("ImportDate"), Net.WebUtility.HtmlEncode(r("Resultado").ToString)))) & "</table>"
        End Function

        Public Sub EnviaAcuseAProveedores()
            Throw New NotImplementedException("Facturas recibidas: envía acuse")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.Entity
    Public Class CLS_gMaestraInfo
        Public Property ID As Integer
        Public Property IsValid As Boolean
        Public Property Cancelado As Boolean
        Public Property Informacion As String
        Public Property Serie As String
        Public Property Folio As String
        Public Property Origen As String
    End Class
End Namespace

' Guardata (the document repository) is reached only through a project of the licence service,
' which always refuses here: its members refuse likewise.
Namespace LORVAVEX.MINETRA.Satelites.Facturak.Business
    Public Class CLS_IoXMLBAL
        Public Class CLS_Interface2GuardataCore
        End Class
    End Class

    Public Class CLS_gMaestraBAL
        Public Function GetEntityObjectsByUUID(ByVal UUID As String, ByVal ConnectionString As String) As Entity.CLS_gMaestraInfo
            Throw New Exception("El servicio de licencias no está activo.")
        End Function

        Public Function Save(ByVal Info As Entity.CLS_gMaestraInfo, ByVal Detail As Object, ByVal Attachments As Object, ByVal ConnectionString As String) As Integer
            Throw New Exception("El servicio de licencias no está activo.")
        End Function
    End Class

    Public Class CLS_BitacoraBAL
        Public Shared Sub PushBitacora(ByVal Categoria As String, ByVal Archivo As String, ByVal Ruta As String, ByVal Id As Integer, ByVal Estatus As String, ByVal Origen As String, ByVal Mensaje As String)
            Throw New Exception("El servicio de licencias no está activo.")
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    Public Class WaitForm1
        Inherits Form
    End Class

    Public Class CLS_Interface2Guardata
        Public Function StartCancelacion(ByVal UUID As String, ByVal ConnectionString As String, ByVal Splash As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Processed As Integer) As Hashtable
            Throw New Exception("El servicio de licencias no está activo.")
        End Function

        Public Function StartImportation(ByVal UUID As String, ByVal ConnectionString As String, ByVal Splash As DevExpress.XtraSplashScreen.SplashScreenManager, ByVal Origen As String, ByRef Processed As Integer) As Hashtable
            Throw New Exception("El servicio de licencias no está activo.")
        End Function

        Public Function VerificaUUID(ByVal Id As Integer, ByVal CFDXML As String) As String
            Throw New Exception("El servicio de licencias no está activo.")
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
    ''' <summary>
    ''' Facturak's general configuration (table eFact_GeneralConfig).
    ''' </summary>
    Public Class CLS_GeneralConfigInfo
        Public Property Id As Integer
        Public Property IdGuardataProject As Integer
        Public Property IsDigitalizadorValidaNET As Boolean
        Public Property IsAutomaticSending2Guardata As Boolean
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.SinfCore
    Public Class CachedsinfSaldosDiarios01
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak
    ''' <summary>
    ''' A cached report component placed on the form by the designer; it holds nothing.
    ''' </summary>
    Public Class CachedRpt_Fctrk_CFDsListado
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace LORVAVEX.EVRERA
    ''' <summary>
    ''' The signed-in configuration and user, the same as PROCNASA's.
    ''' </summary>
    Public Module [GLOBAL]
        Public ReadOnly Property CONFIG As PROCNASA.BusinessLayer.CLS_Config99
            Get
                Return PROCNASA.[GLOBAL].CONFIG
            End Get
        End Property

        Public ReadOnly Property gUsuario As PROCNASA.Classes.CLS_USUARIO
            Get
                Return PROCNASA.[GLOBAL].gUsuario
            End Get
        End Property
    End Module
End Namespace
