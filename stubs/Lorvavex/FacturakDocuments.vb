' Stand-in of the maker's Facturak / eFacturas and MINETRA libraries for an invoice's documents:
' previews, XML viewer, exports, import history, attached files and the document number prompt,
' written from the program's callers.
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
    Partial Public Class CLS_ComprobanteBAL
        Private Function HeaderTable(ByVal BookName As String) As String
            Dim Table = New CLS_MAESTRA With {.ConnectionString = Connection()}.GetHeaderTableName(BookName)
            If Table = "" Then Throw New Exception(String.Format("El libro {0} no existe.", BookName))
            Return Table
        End Function

        Public Function UpdateReferencia(ByVal BookName As String, ByVal Id As Integer, ByVal Referencia As String) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET Referencia = @Referencia WHERE NUM_DOC = @Id", HeaderTable(BookName)), Connection(), {"@Referencia", "@Id"}, {Referencia, Id})
        End Function

        ''' <summary>
        ''' The UUIDs written in the PDF (its text, compressed or not), upper-cased.
        ''' </summary>
        Public Function ExtraerQRDeImagenesDePDF(ByVal FileName As String) As List(Of String)
            Return Regex.Matches(eFacturasWinForms.CLS_Pdf.Content(IO.File.ReadAllBytes(FileName)), "[0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12}").
                Cast(Of Match).Select(Function(m) m.Value.ToUpper).Distinct.ToList
        End Function

        ''' <summary>
        ''' Stores the invoice's PDF file name; an invoice with a PDF has an attachment.
        ''' </summary>
        Public Function Save(ByVal Comprobante As CLS_ComprobanteInfo, ByVal BookName As String) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE {0} SET PDFFile = @File, HasAttachment = (HasAttachment OR @File <> '') WHERE NUM_DOC = @Id", HeaderTable(BookName)),
                                             Connection(), {"@File", "@Id"}, {If(Comprobante.PDFFile, ""), Comprobante.Id})
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
    Partial Public Class CLS_ImportCFDBAL
        ''' <summary>
        ''' The import history of a UUID (eFact_ImportCFD), oldest first.
        ''' </summary>
        Public Function GetImportCFDtable(ByVal UUID As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT UUID, EmisorRFC, FileName, ImportDate, Usuario, Imported, Resultado FROM eFact_ImportCFD WHERE UUID = @UUID ORDER BY ImportDate, Id",
                                              CONFIG.SystemConnectionString, {"@UUID"}, {UUID})
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    Partial Public Class CLS_Invoices
        ''' <summary>
        ''' Writes the checked invoices' CFDI to "Exportaciones/XML" beside the executable.
        ''' </summary>
        Public Sub ExportXML(ByVal Selection As LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection)
            Export(Selection, "XML", ".xml", Function(c) Text.Encoding.UTF8.GetBytes(c.CFDXML))
        End Sub

        ''' <summary>
        ''' Writes the checked invoices' attached PDF (or, without one, a PDF of the invoice's data) to
        ''' "Exportaciones/PDF" beside the executable. The invoices are read from the received-invoices book, the only one here.
        ''' </summary>
        Public Sub ExportPDF(ByVal Selection As LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection, ByVal Direction As CLS_ComprobanteInfo.eCFDDirection)
            Export(Selection, "PDF", ".pdf", Function(c)
                                                 Dim File = CLS_FacturaPreview.Attachment(c)
                                                 Return If(File IsNot Nothing, File.FileData, CLS_Pdf.Write(CLS_FacturaPreview.Describe(c)))
                                             End Function)
        End Sub

        Private Shared Sub Export(ByVal Selection As LORVAVEX.MINETRA.WinForms.Common.GridCheckMarksSelection, ByVal Kind As String, ByVal Extension As String, ByVal Content As Func(Of CLS_ComprobanteInfo, Byte()))
            If Selection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna factura para exportar.", "Exportar " & Kind, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim Folder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exportaciones", Kind)
            IO.Directory.CreateDirectory(Folder)
            Dim BAL As New BusinessLayer.CLS_ComprobanteBAL
            Dim Count = 0
            For i = 0 To Selection.SelectedCount - 1
                Dim c = BAL.GetComprobante(CType(Selection.GetSelectedRow(i), DataRowView)("UUID").ToString, "eFact_ReceivedCFD")
                If c Is Nothing Then Continue For
                IO.File.WriteAllBytes(IO.Path.Combine(Folder, c.UUID & Extension), Content(c))
                Count += 1
            Next
            MessageBox.Show(String.Format("Se exportaron {0} archivos {1} a la carpeta:{2}{3}", Count, Kind, vbCrLf, Folder), "Exportar " & Kind, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
    End Class

    ''' <summary>
    ''' Previews of an invoice: its printed representation (from its CFDI), its PDF.
    ''' </summary>
    Public Class CLS_FacturaPreview
        ''' <summary>
        ''' Offers the invoice's representations: "Vista previa" (printed) or "PDF"; Index is the default one.
        ''' </summary>
        Public Shared Sub ShowPreviewSelector(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Index As Integer)
            Dim Options = {New Button With {.Text = "Vista previa", .AutoSize = True}, New Button With {.Text = "PDF", .AutoSize = True}}
            AddHandler Options(0).Click, Sub() ShowDocument("Representación impresa", Describe(Comprobante))
            AddHandler Options(1).Click, Sub() ShowPdf(Comprobante.UUID & ".pdf", CLS_Pdf.Write(Describe(Comprobante)))
            Using f = DocumentForm(New Form, "Vista previa de la factura", {String.Format("Factura {0} de {1} {2}", Comprobante.FolioNumber, Comprobante.EmisorRFC, Comprobante.EmisorName),
                                                                           "UUID: " & Comprobante.UUID, "Elija la representación de la factura."}, {}, Options)
                f.AcceptButton = Options(If(Index = 1, 1, 0))
                f.ClientSize = New Size(520, 140)
                f.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' Shows the PDF attached to the invoice (or the file it names); tells when there is none. Print (False
        ''' from the program) would send it to a printer, which there is none of here.
        ''' </summary>
        Public Shared Sub ShowPreviewPDF(ByVal Comprobante As CLS_ComprobanteInfo, ByVal Print As Boolean)
            Dim File = Attachment(Comprobante)
            If File IsNot Nothing Then
                ShowPdf(File.FileName, File.FileData)
            ElseIf Comprobante.PDFFile <> "" AndAlso IO.File.Exists(Comprobante.PDFFile) Then
                ShowPdf(IO.Path.GetFileName(Comprobante.PDFFile), IO.File.ReadAllBytes(Comprobante.PDFFile))
            Else
                MessageBox.Show("La factura no tiene un archivo PDF adjunto.", "Vista previa", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

        ''' <summary>
        ''' A document without CFDI (CBB scheme) or not found.
        ''' </summary>
        Public Shared Sub ShowPreviewCBB(ByVal Comprobante As CLS_ComprobanteInfo)
            If Comprobante Is Nothing Then
                MessageBox.Show("No se encontró la factura.", "Vista previa", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ShowDocument("Comprobante CBB", Describe(Comprobante))
            End If
        End Sub

        Friend Shared Function Attachment(ByVal c As CLS_ComprobanteInfo) As CLS_FileAttachInfo
            Return New CoreFoundation.eBOOK.BusinessLayer.CLS_FileFieldAttachmentBAL().GetFile(c.OperationBookId, "E", c.OperationId, "PDFFile")
        End Function

        ''' <summary>
        ''' The invoice's data as lines, read from its CFDI (from the record when it has none).
        ''' </summary>
        Friend Shared Function Describe(ByVal c As CLS_ComprobanteInfo) As List(Of String)
            Dim d = If(c.CFDXML = "", c, CLS_CFDI.Read(c.CFDXML).Comprobante)
            Dim Lines As New List(Of String) From {String.Format("Emisor: {0} {1}", d.EmisorRFC, d.EmisorName), String.Format("Receptor: {0} {1}", d.ReceptorRfc, d.ReceptorName),
                String.Format("Serie y folio: {0} {1}    Fecha: {2:yyyy-MM-dd HH:mm:ss}    Versión: {3}", d.FolioSeries, d.FolioNumber, d.InvoiceDate, d.Version), "UUID: " & d.UUID}
            If c.CFDXML <> "" Then Lines.AddRange(XDocument.Parse(c.CFDXML).Descendants.Where(Function(e) e.Name.LocalName = "Concepto").
                Select(Function(e) String.Format("{0} x {1}    {2}    {3}", e.@Cantidad, e.@Descripcion, e.@ValorUnitario, e.@Importe)))
            Lines.Add(String.Format("Subtotal: {0:N2}    IVA: {1:N2}    Total: {2:N2} {3}    Método de pago: {4}", d.SubTotal, d.IVA, d.Total, d.Moneda, d.MetodoDePago))
            Return Lines
        End Function

        Private Shared Sub ShowDocument(ByVal Title As String, ByVal Lines As IEnumerable(Of String))
            Using f = DocumentForm(New Form, Title, Lines, {}, {})
                f.ShowDialog()
            End Using
        End Sub

        Private Shared Sub ShowPdf(ByVal Name As String, ByVal Data As Byte())
            ShowDocument("Vista previa PDF", {"Archivo: " & Name, String.Format("Tamaño: {0} bytes", Data.Length)}.Concat(CLS_Pdf.ReadText(Data)))
        End Sub
    End Class

    Friend Module DocumentForms
        ''' <summary>
        ''' Lays out a dialog: the lines as labels and the extra controls, the buttons and "Cerrar" at the bottom.
        ''' </summary>
        Friend Function DocumentForm(Of T As Form)(ByVal f As T, ByVal Title As String, ByVal Lines As IEnumerable(Of String), ByVal Extra As Control(), ByVal Buttons As Button()) As T
            Dim Body As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True, .Padding = New Padding(8)}
            Body.Controls.AddRange(Lines.Select(Function(l) CType(New Label With {.Text = l, .AutoSize = True}, Control)).Concat(Extra).ToArray)
            Dim Bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            Dim Close_ As New Button With {.Text = "Cerrar", .DialogResult = DialogResult.Cancel}
            Bar.Controls.Add(Close_)
            Bar.Controls.AddRange(Buttons.Reverse.ToArray)
            f.Text = Title
            f.ClientSize = New Size(660, 240)
            f.StartPosition = FormStartPosition.CenterScreen
            f.MinimizeBox = False
            f.CancelButton = Close_
            f.Controls.Add(Body)
            f.Controls.Add(Bar)
            Return f
        End Function
    End Module

    ''' <summary>
    ''' Reads a PDF's text and writes a one-page PDF of text lines.
    ''' </summary>
    Friend Class CLS_Pdf
        Private Shared ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding(28591)

        ''' <summary>
        ''' The PDF as it is plus its Flate-compressed streams inflated.
        ''' </summary>
        Public Shared Function Content(ByVal Data As Byte()) As String
            Dim Raw = Latin1.GetString(Data)
            Dim Parts As New List(Of String) From {Raw}
            For Each m As Match In Regex.Matches(Raw, "stream\r?\n(.*?)endstream", RegexOptions.Singleline)
                Dim Bytes = Latin1.GetBytes(m.Groups(1).Value)
                If Bytes.Length < 3 Then Continue For
                Try
                    Using Inflate As New IO.Compression.DeflateStream(New IO.MemoryStream(Bytes, 2, Bytes.Length - 2), IO.Compression.CompressionMode.Decompress), Reader As New IO.StreamReader(Inflate, Latin1)
                        Parts.Add(Reader.ReadToEnd)
                    End Using
                Catch ex As Exception
                    ' not a Flate stream: already read as it is
                End Try
            Next
            Return String.Join(vbLf, Parts)
        End Function

        ''' <summary>
        ''' The strings the PDF's text objects show, one per line.
        ''' </summary>
        Public Shared Function ReadText(ByVal Data As Byte()) As List(Of String)
            Dim Lines = Regex.Matches(Content(Data), "BT(.*?)ET", RegexOptions.Singleline).Cast(Of Match).
                SelectMany(Function(b) Regex.Matches(b.Groups(1).Value, "\(((?:\\.|[^\\()])*)\)").Cast(Of Match)).
                Select(Function(m) Regex.Replace(m.Groups(1).Value, "\\(.)", "$1")).ToList
            Return If(Lines.Count = 0, New List(Of String) From {"(el PDF no tiene texto legible)"}, Lines)
        End Function

        Public Shared Function Write(ByVal Lines As IEnumerable(Of String)) As Byte()
            Dim Page = "BT /F1 10 Tf 14 TL 40 800 Td " & String.Join(" ", Lines.Select(Function(l) "(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")) & " ET"
            Dim Objects = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
                String.Format("<< /Length {0} >>{1}stream{1}{2}{1}endstream", Latin1.GetByteCount(Page), vbLf, Page)}
            Dim Pdf As New System.Text.StringBuilder("%PDF-1.4" & vbLf)
            Dim Offsets As New List(Of Integer)
            For i = 0 To Objects.Length - 1
                Offsets.Add(Latin1.GetByteCount(Pdf.ToString))
                Pdf.AppendFormat("{0} 0 obj{1}{2}{1}endobj{1}", i + 1, vbLf, Objects(i))
            Next
            Dim Xref = Latin1.GetByteCount(Pdf.ToString)
            Pdf.AppendFormat("xref{0}0 {1}{0}0000000000 65535 f {0}", vbLf, Objects.Length + 1)
            Offsets.ForEach(Sub(o) Pdf.AppendFormat("{0:D10} 00000 n {1}", o, vbLf))
            Pdf.AppendFormat("trailer{0}<< /Size {1} /Root 1 0 R >>{0}startxref{0}{2}{0}%%EOF{0}", vbLf, Objects.Length + 1, Xref)
            Return Latin1.GetBytes(Pdf.ToString)
        End Function
    End Class

    Public Class CLS_Prompt
        ''' <summary>
        ''' Asks for a text (prefilled with Text); "Aceptar" gives OK and the text typed.
        ''' </summary>
        Public Shared Function Show(ByVal Title As String, ByVal Caption As String, ByRef Text As String) As DialogResult
            Using f As New Form With {.Text = Title, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(360, 110), .MinimizeBox = False, .MaximizeBox = False}
                Dim Box As New TextBox With {.Name = "PromptTextBox", .Text = Text, .Location = New Point(10, 35), .Width = 340}
                Dim Ok As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Point(190, 75)}
                Dim Cancel As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Point(275, 75)}
                f.Controls.AddRange({New Label With {.Text = Caption, .Location = New Point(10, 12), .AutoSize = True}, Box, Ok, Cancel})
                f.AcceptButton = Ok
                f.CancelButton = Cancel
                Dim Result = f.ShowDialog()
                If Result = DialogResult.OK Then Text = Box.Text
                Return Result
            End Using
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    ''' <summary>
    ''' The invoice's CFDI: emitter, receiver, totals, UUID and the XML text.
    ''' </summary>
    Public Class ComprobanteDetailForm
        Inherits Form
        Public Sub New(ByVal Comprobante As CLS_ComprobanteInfo)
            Dim Xml = Comprobante.CFDXML
            Try
                Xml = XDocument.Parse(Xml).ToString
            Catch ex As Exception
                ' shown as stored
            End Try
            DocumentForm(Me, "Visor XML", CLS_FacturaPreview.Describe(Comprobante),
                         {New TextBox With {.Name = "XmlTextBox", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Size = New Size(640, 260), .Text = Xml}}, {})
            ClientSize = New Size(660, 440)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
    ''' <summary>
    ''' Files attached to a field of a book's record, kept in eBOOK_FileAttach under ProgramSec
    ''' "book|section|field" and IdSec = the record; one file per field.
    ''' </summary>
    Public Class CLS_FileFieldAttachmentBAL
        Public Property ConnectionString As String

        Private Shared Function Key(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String) As CLS_FileAttachInfo
            Return New CLS_FileAttachInfo With {.IdSec = Id, .ProgramSec = String.Join("|", BookId, Section, FieldName)}
        End Function

        Friend Function GetFile(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String) As CLS_FileAttachInfo
            Return New CLS_FileAttach().SimpleHelpFindBy(Key(BookId, Section, Id, FieldName)).LastOrDefault
        End Function

        Public Function GetFileName(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String) As String
            Dim File = GetFile(BookId, Section, Id, FieldName)
            Return If(File Is Nothing, "", File.FileName)
        End Function

        ''' <summary>
        ''' Stores the file in the field, replacing the earlier one; returns its Id.
        ''' </summary>
        Public Function UploadFile(ByVal BookId As Integer, ByVal Section As String, ByVal Id As Integer, ByVal FieldName As String, ByVal UserInitials As String, ByVal FileName As String) As Integer
            Dim Store As New CLS_FileAttach
            Dim Info = Key(BookId, Section, Id, FieldName)
            Store.SimpleHelpFindBy(Info).ForEach(Sub(Old) Store.Delete(Old.Id))
            Info.FileName = IO.Path.GetFileName(FileName)
            Info.ContentType = If(IO.Path.GetExtension(FileName).ToLower = ".pdf", "application/pdf", "application/octet-stream")
            Info.FileData = IO.File.ReadAllBytes(FileName)
            Info.AttachDate = Now
            Return Store.Save(Info)
        End Function
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.WinForms.Common.Classes
    Public Class CLS_Excel
        ''' <summary>
        ''' Writes the grid's visible columns and rows as an Excel workbook (SpreadsheetML) to
        ''' "Exportaciones" beside the executable and opens it with the program registered for it, if any.
        ''' </summary>
        Public Shared Sub ExportAndOpenExcelFile(ByVal Grid As DevExpress.XtraGrid.GridControl)
            Dim View = CType(Grid.MainView, DevExpress.XtraGrid.Views.Base.ColumnView)
            Dim Columns = View.Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim Cell = Function(v As Object)
                           Dim Type = If(TypeOf v Is Boolean, "Boolean", If(TypeOf v Is Date OrElse TypeOf v Is String OrElse Not IsNumeric(v), "String", "Number"))
                           Dim Value = If(IsDBNull(v) OrElse v Is Nothing, "", If(TypeOf v Is Boolean, If(CBool(v), "1", "0"), If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
                           Return New XElement(ss + "Cell", New XElement(ss + "Data", New XAttribute(ss + "Type", Type), Value))
                       End Function
            Dim Rows = {New XElement(ss + "Row", Columns.Select(Function(c) Cell(If(c.Caption = "", c.FieldName, c.Caption))))}.
                Concat(Enumerable.Range(0, View.RowCount).Select(Function(h) New XElement(ss + "Row", Columns.Select(Function(c) Cell(View.GetRowCellValue(h, c))))))
            Dim Folder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exportaciones")
            IO.Directory.CreateDirectory(Folder)
            Dim File = IO.Path.Combine(Folder, String.Format("{0}_{1:yyyyMMdd_HHmmss}.xml", If(Grid.FindForm()?.Name, Grid.Name), Now))
            Call New XDocument(New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                               New XElement(ss + "Workbook", New XAttribute("xmlns", ss.NamespaceName), New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName),
                                            New XElement(ss + "Worksheet", New XAttribute(ss + "Name", "Hoja1"), New XElement(ss + "Table", Rows)))).Save(File)
            Try
                Process.Start(File)
            Catch ex As Exception
                ' no program opens spreadsheets here: the file stays written
            End Try
        End Sub
    End Class
End Namespace
