Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Received invoices (FACTRECPYOSA): an invoice's documents (previews, XML viewer, exports, import
''' history, scanning, attached PDF, document number, pending cancellations), through the form.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class DocumentsTests

#Region "Helpers"
    ''' <summary>
    ''' An invoice of the month that no test attaches a file to.
    ''' </summary>
    Private Shared DocUUID As String
    ''' <summary>
    ''' Export folder beside the test binaries. The export tests read files from it and from its XML
    ''' and PDF subfolders.
    ''' </summary>
    Private Shared ReadOnly Exports As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Exportaciones")

    <OneTimeSetUp>
    Public Sub ImportInvoices()
        ' Imports the shared invoices first. DocUUID is shared, so the extra invoice is written
        ' and imported only once per process, even if this setup runs again.
        Call New ReceivedInvoicesTests().ImportInvoices()
        If DocUUID IsNot Nothing Then Return
        DocUUID = Cfdi.NewUUID
        ' A version 4.0 PUE invoice from issuer DDD040404DDD, series D, folio 44, total 348, dated
        ' today at 08:00 so it falls in the current month.
        Call New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL().ImportFile(Cfdi.Write(DocUUID, "4.0", "DDD040404DDD", "D", "44", Date.Today.AddHours(8), 348D, "PUE"))
    End Sub

    <TearDown>
    Public Sub SignInAdmin()
        ' After every test the global user is reset to the admin login, so each test starts as
        ' admin whatever the previous one did. Several asserts read gUsuario's login and password.
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("admin")
    End Sub

    ''' <summary>
    ''' Checks the invoices' rows in the form's grid.
    ''' </summary>
    Private Shared Sub Check(ByVal f As Forms.ReceivedInvoicesForm, ByVal ParamArray UUIDs As String())
        For Each UUID In UUIDs
            ' Each UUID's row is located and added to the grid selection; the preview and export
            ' commands then act on the selected rows.
            f.GridView1.SelectRow(f.GridView1.LocateByValue("UUID", UUID))
        Next
    End Sub

    Private Shared Function Record(ByVal UUID As String) As DataRow
        ' Reads an invoice's stored record, considering only rows with NUM_DOC > 0. Rows(0) throws
        ' if no row matches.
        Return SqlHelper.ExecuteDatatable("SELECT * FROM eFact_ReceivedCFD WHERE NUM_DOC > 0 AND UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {UUID}).Rows(0)
    End Function

    ''' <summary>
    ''' Answers the program's open-file dialogs in turn with the files: types the path and presses "Open".
    ''' </summary>
    Private Shared Function AnswerFileDialogs(ByVal ParamArray Files As String()) As Timer
        ' Files are handed out in the given order, one per dialog.
        Dim Pending As New Queue(Of String)(Files)
        ' Each dialog instance is answered at most once. Without this, a tick arriving while the
        ' same dialog is still closing would dequeue the next file for it.
        Dim Answered As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread every 200 ms, including while the program's
        ' modal dialog pumps messages.
        Dim Ticker As New Timer With {.Interval = 200}
        AddHandler Ticker.Tick, Sub()
                                    ' The last visible modal form whose type name is DialogForm is
                                    ' taken as the open-file dialog.
                                    Dim Dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(d) d.Visible AndAlso d.Modal AndAlso d.GetType.Name = "DialogForm")
                                    If Dialog Is Nothing OrElse Pending.Count = 0 OrElse Not Answered.Add(Dialog) Then Return
                                    Dim Controls = Descendants(Dialog).ToList
                                    ' The path is typed into the first editable combo box whose
                                    ' type is exactly ComboBox; the exact type check skips derived
                                    ' combo boxes.
                                    Controls.OfType(Of ComboBox).First(Function(b) b.GetType Is GetType(ComboBox) AndAlso b.DropDownStyle = ComboBoxStyle.DropDown).Text = Pending.Dequeue
                                    Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                End Sub
        Ticker.Start()
        ' The caller stops the answering by disposing the returned timer, as the attach test does
        ' with Using.
        Return Ticker
    End Function

    Private Shared Function Descendants(ByVal Parent As Control) As IEnumerable(Of Control)
        ' Recursive walk: each child, then that child's own descendants, so nested controls are
        ' found at any depth.
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>
    ''' Runs the action with the folder first on PATH; returns the line the program started there
    ''' wrote to the log, waiting for it.
    ''' </summary>
    Private Shared Function StartedOnPath(ByVal Folder As String, ByVal Log As String, ByVal Action As Action) As String
        ' Keeps the original PATH so the Finally block restores it even when the action or the
        ' wait throws.
        Dim Path = Environment.GetEnvironmentVariable("PATH")
        ' Deleting the old log first means the wait below only sees a file written during this
        ' run.
        IO.File.Delete(Log)
        ' With the folder first, a program started by name resolves to the copy in that folder
        ' before any other on PATH.
        Environment.SetEnvironmentVariable("PATH", Folder & IO.Path.PathSeparator & Path)
        Try
            Action()
            ' Waits up to 10 seconds, checking every 100 ms. On timeout it returns "", so the
            ' caller's equality assert fails showing an empty value.
            Dim Until = Now.AddSeconds(10)
            Do Until IO.File.Exists(Log) OrElse Now > Until
                Threading.Thread.Sleep(100)
            Loop
            Return If(IO.File.Exists(Log), IO.File.ReadAllText(Log).Trim, "")
        Finally
            Environment.SetEnvironmentVariable("PATH", Path)
        End Try
    End Function
#End Region

    <Test>
    Public Sub PreviewShowsTheCheckedInvoicesRepresentation()
        Dim Output = ReceivedInvoicesTests.Search("OK|Vista previa|close|Cerrar|OK", Sub(f)
                                                                                    ' Three clicks: with nothing checked, with only
                                                                                    ' DocUUID checked, and with two rows checked. They
                                                                                    ' give the no-selection message, the printed
                                                                                    ' representation and the more-than-one message
                                                                                    ' asserted below.
                                                                                    f.PreviewBarButtonItem.PerformClick()
                                                                                    Check(f, DocUUID)
                                                                                    f.PreviewBarButtonItem.PerformClick()
                                                                                    Check(f, DocUUID, ReceivedInvoicesTests.PpdUUID)
                                                                                    f.PreviewBarButtonItem.PerformClick()
                                                                                End Sub)
        StringAssert.Contains("No se ha seleccionado ninguna Factura para Visualizar.", Output)
        StringAssert.Contains("Representación impresa | Emisor: DDD040404DDD Proveedor DDD040404DDD", Output)
        StringAssert.Contains(String.Format("UUID: {0}", DocUUID), Output)
        ' The total is formatted with the current culture's N2 pattern, matching how the form
        ' shows 348.
        StringAssert.Contains(String.Format("Total: {0:N2} MXN", 348D), Output)
        StringAssert.Contains("Se ha seleccionado más de una Factura para visualizar", Output)
    End Sub

    <Test>
    Public Sub PrintPreviewOffersTheFocusedInvoicesPdf()
        Dim Output = ReceivedInvoicesTests.Search("PDF|close|Cerrar", Sub(f)
                                                                        ' The print preview takes the focused row, not the
                                                                        ' checked rows. The PUE invoice's series and folio,
                                                                        ' B 202, must appear in its output.
                                                                        f.GridView1.FocusedRowHandle = f.GridView1.LocateByValue("UUID", ReceivedInvoicesTests.PueUUID)
                                                                        f.PreviewPrintBarButtonItem.PerformClick()
                                                                    End Sub)
        StringAssert.Contains(String.Format("Vista previa PDF | Archivo: {0}.pdf", ReceivedInvoicesTests.PueUUID), Output)
        StringAssert.Contains(String.Format("Serie y folio: B 202"), Output)
    End Sub

    <Test>
    Public Sub ViewXmlShowsTheInvoicesCfdi()
        Dim Output = ReceivedInvoicesTests.Search("close", Sub(f)
                                                             Check(f, ReceivedInvoicesTests.PpdUUID)
                                                             f.ViewXMLBarButtonItem.PerformClick()
                                                         End Sub)
        StringAssert.Contains("Visor XML | Emisor: AAA010101AAA Proveedor AAA010101AAA Receptor: VNE010101XY1 Empresa Receptora", Output)
        StringAssert.Contains(String.Format("UUID: {0}", ReceivedInvoicesTests.PpdUUID), Output)
    End Sub

    <Test>
    Public Sub ExportToExcelWritesTheGridsRows()
        ' One second of slack keeps a file written during this test inside the LastWriteTime
        ' filter. Single fails if there is no export, or more than one, in that window.
        Dim Start = Now.AddSeconds(-1)
        ReceivedInvoicesTests.Search("", Sub(f) f.ExportBarButtonItem.PerformClick())
        Dim File = New IO.DirectoryInfo(Exports).GetFiles("*.xml").Where(Function(x) x.LastWriteTime >= Start).Single
        Dim Text = IO.File.ReadAllText(File.FullName)
        ' The export is an XML spreadsheet whose root element is named Workbook, and it must
        ' contain both shared invoices.
        Assert.That(XDocument.Parse(Text).Root.Name.LocalName, [Is].EqualTo("Workbook"))
        StringAssert.Contains(ReceivedInvoicesTests.PpdUUID, Text)
        StringAssert.Contains(ReceivedInvoicesTests.PueUUID, Text)
    End Sub

    <Test>
    Public Sub ExportXmlWritesTheCheckedInvoicesCfdi()
        Dim Output = ReceivedInvoicesTests.Search("OK", Sub(f)
                                                          Check(f, ReceivedInvoicesTests.PpdUUID, ReceivedInvoicesTests.PueUUID)
                                                          f.ExportXmlBarButtonItem.PerformClick()
                                                      End Sub)
        StringAssert.Contains("Se exportaron 2 archivos XML a la carpeta:" & vbCrLf & IO.Path.Combine(Exports, "XML"), Output)
        For Each UUID In {ReceivedInvoicesTests.PpdUUID, ReceivedInvoicesTests.PueUUID}
            ' Each exported file must equal, character for character, the CFDXML stored for that
            ' invoice.
            Assert.That(IO.File.ReadAllText(IO.Path.Combine(Exports, "XML", UUID & ".xml")), [Is].EqualTo(Record(UUID)("CFDXML")))
        Next
    End Sub

    <Test>
    Public Sub ExportPdfWritesTheAttachedOrAGeneratedPdf()
        ' The random content makes the byte comparison below prove that this very file was
        ' exported.
        Dim Attached = Cfdi.Save("adjunto.pdf", "%PDF-1.4 adjunto " & Cfdi.NewUUID)
        Dim Ppd = Record(ReceivedInvoicesTests.PpdUUID)
        ' Attaches the file to the PPD invoice's PDFFile field, using the block and document
        ' numbers from its record.
        Call New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_FileFieldAttachmentBAL().UploadFile(CInt(Ppd("CVE_BLOQ")), "E", CInt(Ppd("NUM_DOC")), "PDFFile", "ADM", Attached)
        Dim Output = ReceivedInvoicesTests.Search("OK", Sub(f)
                                                          Check(f, ReceivedInvoicesTests.PpdUUID, DocUUID)
                                                          f.ExportPdfBarButtonItem.PerformClick()
                                                      End Sub)
        StringAssert.Contains("Se exportaron 2 archivos PDF", Output)
        ' The invoice with an attachment exports that file unchanged. DocUUID has no attachment,
        ' so its PDF is generated instead.
        Assert.That(IO.File.ReadAllBytes(IO.Path.Combine(Exports, "PDF", ReceivedInvoicesTests.PpdUUID & ".pdf")), [Is].EqualTo(IO.File.ReadAllBytes(Attached)))
        ' Code page 28591 maps each byte to one character, so the generated PDF can be checked as
        ' text from its header to its final %%EOF line.
        Dim Generated = IO.File.ReadAllText(IO.Path.Combine(Exports, "PDF", DocUUID & ".pdf"), System.Text.Encoding.GetEncoding(28591))
        Assert.That(Generated, Does.StartWith("%PDF-1.4").And.Contains("(UUID: " & DocUUID & ")").And.EndsWith("%%EOF" & vbLf))
    End Sub

    <Test>
    Public Sub HistoryPrintsTheInvoicesImports()
        Dim History As DataTable = Nothing
        Dim Output = ReceivedInvoicesTests.Search("close", Sub(f)
                                                             Check(f, ReceivedInvoicesTests.PpdUUID)
                                                             f.HistorialBarButtonItem.PerformClick()
                                                             ' The history grid's data source is captured inside
                                                             ' the callback, while the form is still open.
                                                             History = CType(f.GridControl2.DataSource, DataTable)
                                                         End Sub)
        StringAssert.Contains("Vista previa", Output)
        ' Exactly one history row is expected: the import of the PPD invoice by admin, with the
        ' result Importado.
        Assert.That(History.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("UUID"), r("Usuario"), r("Resultado"))),
                    [Is].EqualTo({String.Format("{0} admin Importado", ReceivedInvoicesTests.PpdUUID)}))
    End Sub

    <Test>
    Public Sub DigitalizacionStartsTheScannerOnTheFocusedInvoice()
        ' Saves the current flag; the Finally block writes it back so other tests see the
        ' configuration unchanged.
        Dim Was = SqlHelper.ExecuteScalar("SELECT IsDigitalizadorValidaNET FROM eFact_GeneralConfig WHERE Id = 1", CONFIG.SystemConnectionString)
        Dim Log = IO.Path.Combine(IO.Path.GetTempPath(), "InterfazDigitalizador-tests.log")
        ' Processes started from the test inherit this variable, which names the log StartedOnPath
        ' waits for.
        Environment.SetEnvironmentVariable("INTERFAZDIGITALIZADOR_LOG", Log)
        SqlHelper.ExecuteNonQuery("UPDATE eFact_GeneralConfig SET IsDigitalizadorValidaNET = 1 WHERE Id = 1", CONFIG.SystemConnectionString)
        Try
            ' Folder resolved relative to the test binaries, four levels up. It is placed first on
            ' PATH so the scanner program is started from there.
            Dim Started = StartedOnPath(IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/InterfazDigitalizador")), Log,
                Sub() ReceivedInvoicesTests.Search("", Sub(f)
                                                          ' With the flag set to 1, the scanner button must be
                                                          ' shown.
                                                          Assert.That(f.DigitalizacionBarButtonItem.Visibility, [Is].EqualTo(DevExpress.XtraBars.BarItemVisibility.Always))
                                                          f.GridView1.FocusedRowHandle = f.GridView1.LocateByValue("UUID", ReceivedInvoicesTests.PpdUUID)
                                                          f.DigitalizacionBarButtonItem.PerformClick()
                                                      End Sub))
            Dim Ppd = Record(ReceivedInvoicesTests.PpdUUID)
            ' Expected command line: login, password, VISOR, issuer RFC, FactRecibidas, 101, then
            ' the record's block and document numbers.
            Assert.That(Started, [Is].EqualTo(String.Format("{0} {1} VISOR AAA010101AAA FactRecibidas 101 {2} {3}", gUsuario.Login, gUsuario.Password, Ppd("CVE_BLOQ"), Ppd("NUM_DOC"))))
        Finally
            SqlHelper.ExecuteNonQuery("UPDATE eFact_GeneralConfig SET IsDigitalizadorValidaNET = @Was WHERE Id = 1", CONFIG.SystemConnectionString, {"@Was"}, {Was})
        End Try
    End Sub

    <Test>
    Public Sub AttachPdfStoresThePdfThatCarriesTheInvoicesUUID()
        Dim UUID = ReceivedInvoicesTests.PueUUID
        ' Builds a minimal PDF whose text shows "Folio fiscal" followed by the given string. The
        ' attach command must find the invoice UUID in it.
        Dim Pdf = Function(Name As String, Shown As String) Cfdi.Save(Name, String.Format("%PDF-1.4{0}1 0 obj << /Length 40 >>{0}stream{0}BT /F1 10 Tf (Folio fiscal {1}) Tj ET{0}endstream{0}endobj{0}%%EOF{0}", vbLf, Shown))
        ' The first dialog gets a PDF with a foreign UUID, which must be rejected. The second gets
        ' the right UUID in lower case, so the match has to ignore case.
        Dim Other = Pdf("otra.pdf", Cfdi.NewUUID)
        Dim Right = Pdf("factura.pdf", UUID.ToLower)
        Dim Output As String
        ' Using disposes the timer once Search returns, which stops the polling.
        Using Answerer = AnswerFileDialogs(Other, Right)
            Output = ReceivedInvoicesTests.Search("OK|OK|close", Sub(f)
                                                                    Check(f, UUID)
                                                                    f.AdjuntarPDFBarButtonItem.PerformClick()
                                                                    ' Clicked twice: the first attempt is rejected, and
                                                                    ' the second succeeds with the next queued file.
                                                                    f.AdjuntarPDFBarButtonItem.PerformClick()
                                                                    ' Searching again reloads the grid, so HasAttachment
                                                                    ' reflects the stored attachment before the preview
                                                                    ' shows the PDF.
                                                                    f.SearchBarButtonItem.PerformClick()
                                                                    Assert.That(ReceivedInvoicesTests.Row(f, UUID)("HasAttachment"), [Is].True)
                                                                    Check(f, UUID)
                                                                    f.PreviewBarButtonItem.PerformClick()
                                                                End Sub)
        End Using
        StringAssert.Contains("El archivo seleccionado no corresponde a la factura, no se encuentra el UUID: " & UUID, Output)
        StringAssert.Contains(String.Format("El archivo {0} ha sido adjuntado correctamente", Right), Output)
        StringAssert.Contains("Vista previa PDF | Archivo: factura.pdf Tamaño: " & New IO.FileInfo(Right).Length & " bytes Folio fiscal " & UUID.ToLower, Output)
        ' The record stores the full path of the chosen file.
        Assert.That(Record(UUID)("PDFFile"), [Is].EqualTo(Right))
    End Sub

    <Test>
    Public Sub CaptureDocumentNumberStoresTheReference()
        ' The prompt is filled with 5100001234 and accepted.
        ReceivedInvoicesTests.Search("fill:PromptTextBox=5100001234:Aceptar", Sub(f)
                                                                                 Check(f, DocUUID)
                                                                                 f.BarButtonItemCapturarNumDocumento.PerformClick()
                                                                                 f.SearchBarButtonItem.PerformClick()
                                                                                 ' The stored reference is the typed number followed
                                                                                 ' by "P01 ", a space and the current year.
                                                                                 Assert.That(ReceivedInvoicesTests.Row(f, DocUUID)("Referencia"), [Is].EqualTo("5100001234P01 " & Date.Today.Year))
                                                                             End Sub)
    End Sub

    <Test>
    Public Sub PendingCancellationsStartValidaNETWithThePcanAction()
        ' The same folder is used on every run; the script inside it is rewritten each time.
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), "validanet-pcan")
        Dim Log = IO.Path.Combine(Folder, "args.log")
        IO.Directory.CreateDirectory(Folder)
        ' ValidaNET as the program starts it, a script that records its arguments, then its input.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "ValidaNET"), String.Format("#!/bin/sh{0}{{ echo ""$*""; cat; }} > '{1}.part' && mv '{1}.part' '{1}'{0}", vbLf, Log))
        ' On Unix-like systems the script needs execute permission to be started by name. Waiting
        ' for chmod ensures the mode is set before the form launches it.
        Process.Start("chmod", "+x " & IO.Path.Combine(Folder, "ValidaNET")).WaitForExit()
        ' The script writes to a .part file and renames it. The log therefore appears only when
        ' complete, so StartedOnPath never reads a partial line.
        Dim Started = StartedOnPath(Folder, Log, Sub() ReceivedInvoicesTests.Search("", Sub(f) f.CancelacionesPendientesBarButtonItem.PerformClick()))
        ' The password goes on the standard input, not on the command line.
        Assert.That(Started, [Is].EqualTo(String.Format("{0} - PCAN 1{1}{2}", gUsuario.Login, vbLf, gUsuario.Password)))
    End Sub

End Class
