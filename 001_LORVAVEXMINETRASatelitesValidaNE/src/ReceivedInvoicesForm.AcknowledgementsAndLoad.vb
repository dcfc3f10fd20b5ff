Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports DevExpress.XtraGrid
Imports LORVAVEX.PROCNASA.GLOBAL
Partial Public Class ReceivedInvoicesForm
    Inherits WinForms.eBookGeneralRibbonForm

#Region " Fields "

#End Region

#Region " Methods "
    ''' <summary>
    ''' Highlights every grid row whose IsCancelled cell is true with a Salmon to SeaShell gradient.
    ''' Negative row handles, such as group rows, are skipped by the RowHandle check, so only data
    ''' rows are read.
    ''' </summary>
    Private Sub GridView3_RowStyle(
   ByVal sender As Object,
   ByVal e As RowStyleEventArgs) Handles GridView3.RowStyle
        Dim view As GridView = DirectCast(sender, GridView)
        If e.RowHandle >= 0 AndAlso CBool(view.GetRowCellValue(e.RowHandle, view.Columns("IsCancelled"))) Then
            e.Appearance.BackColor = Color.Salmon
            e.Appearance.BackColor2 = Color.SeaShell
        End If
    End Sub

    ''' <summary>
    ''' Sends each checked invoice's supplier a result email built from the "ResultSupplierEmail"
    ''' template, attaching a PDF receipt when the report export succeeds. Successes and failures
    ''' are counted per invoice and summarised in one message at the end.
    ''' </summary>
    Private Sub EnviaAcuseBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles EnviaAcuseBarButtonItem.ItemClick

        Try
            Dim oImportBAL As New Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL
            Dim TotalSuccess As Integer = 0
            Dim TotalError As Integer = 0
            Dim UUID As String = ""
            ' With nothing checked, the method stops here and no counters or messages follow.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura.", "Aviso")
                Return
            End If
            ' Rows are read by their index in the checkmark selection, so only checked rows are
            ' processed, whatever the grid focus.
            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    ' A checked row with a null UUID is skipped silently. It is counted neither as
                    ' a success nor as an error.
                    If IsDBNull(DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")) = False Then
                        UUID = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString
                        Dim dtResultDetail As DataTable = Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL.GetImportCFDXMLTableByUUID(UUID)
                        ' A UUID with no stored import XML rows counts as an error, and the loop
                        ' moves to the next invoice.
                        If dtResultDetail.Rows.Count < 1 Then
                            TotalError += 1
                            Continue For
                        End If

                        ' Only the imported rows for this UUID feed the HTML result table. For
                        ' UUID u the filter reads "UUID = 'u' AND Imported = 1".
                        Dim dtrResult() As DataRow = dtResultDetail.Select(String.Format("UUID = '{0}' AND Imported = 1", UUID), "", DataViewRowState.CurrentRows)
                        ' Company data and the SMTP configuration are loaded again for every
                        ' checked invoice.
                        Dim CompanyInfo As CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_CompaniaInfo = (New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_CompaniaBAL).GetCompaniaInfo()
                        Dim ConfigInfo As CoreFoundation.Estuder.EntityObjects.CLS_EstuderConfigurationInfo = (New CoreFoundation.Estuder.BusinessLayer.CLS_ClientConfiguration).GetConfig()
                        Dim SupplierBAL As New CoreFoundation.eBook.BusinessLayer.DefaultBooks.CLS_SupplierBAL
                        Dim SupplierRFC As String = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorRFC").ToString
                        Dim SupplierName As String = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorName").ToString
                        Dim FolioSeries As String = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                        Dim FolioNumber As String = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioNumber").ToString
                        Dim EmailTemplateBAL As New CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_EmailTemplate
                        ' The template is requested for each invoice, and its Body and Subject are
                        ' then changed in place by the Replace calls below.
                        Dim EmailTemplateInfo = EmailTemplateBAL.GetEmailTemplate("ResultSupplierEmail")
                        ' Rows with an empty RFC, no template, a template Id of zero or less, or
                        ' no email address are skipped without changing either counter.
                        If String.IsNullOrEmpty(SupplierRFC) = False Then
                            Dim SupplierEmail As String = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email").ToString
                            If EmailTemplateInfo Is Nothing = False Then
                                If EmailTemplateInfo.Id > 0 AndAlso String.IsNullOrEmpty(SupplierEmail) = False Then

                                    ' The Email cell may hold several addresses separated by ";".
                                    ' Two entries give two recipients, and each entry is added as
                                    ' it is, with no trimming.
                                    Dim aMail() As String = Split(SupplierEmail, ";")
                                    Dim SupplierEmailList As New List(Of String)

                                    If aMail IsNot Nothing AndAlso aMail.Length > 0 Then
                                        For Each se As String In aMail
                                            SupplierEmailList.Add(se)
                                        Next

                                        Dim UserSupplierBAL As New CoreFoundation.eBook.BusinessLayer.DefaultBooks.EndUserSupplier
                                        Dim ContactBE As New CoreFoundation.eBook.EntityObjects.DefaultBooks.CLS_ContactUserInfo
                                        ' A null EmisorClave leaves ContactBE as Nothing.
                                        ' Otherwise the trimmed key is converted with CInt, and a
                                        ' non-numeric key throws into the per-invoice Catch, which
                                        ' counts an error.
                                        If String.IsNullOrEmpty(CStr(IIf(IsDBNull(DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave")) = True, "", DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave")))) = False Then
                                            ContactBE = UserSupplierBAL.GetContactInfoByClaveSupplier(CInt(DirectCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorClave").ToString.Trim()))
                                        Else
                                            ContactBE = Nothing
                                        End If

                                        ' Placeholders are replaced as literal text. A placeholder
                                        ' missing from the template is simply left out, and one
                                        ' appearing several times is replaced everywhere.
                                        EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@ResultTable}", oImportBAL.CreateHTMLResultBody(dtrResult)).Replace("{@CompanyName}", CompanyInfo.RazonSocial)
                                        EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@EmisorRFC}", SupplierRFC)
                                        EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@EmisorRazonSocial}", SupplierName)
                                        EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@FolioNumber}", FolioNumber)
                                        EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@FolioSerie}", FolioSeries)
                                        EmailTemplateInfo.Subject = EmailTemplateInfo.Subject.Replace("{@FolioNumber}", FolioNumber)
                                        EmailTemplateInfo.Subject = EmailTemplateInfo.Subject.Replace("{@FolioSerie}", FolioSeries)
                                        ' Without a contact, the UserName and Password
                                        ' placeholders are blanked so no placeholder text reaches
                                        ' the supplier.
                                        If Not IsNothing(ContactBE) Then
                                            EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@UserName}", ContactBE.UserName)
                                            EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@Password}", ContactBE.Password)
                                        Else
                                            EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@UserName}", "")
                                            EmailTemplateInfo.Body = EmailTemplateInfo.Body.Replace("{@Password}", "")
                                        End If

                                        Dim FileToDelete As New List(Of String)
                                        ' Any failure while building the PDF is swallowed.
                                        ' FileToDelete then stays empty and the mail goes out
                                        ' without an attachment.
                                        Try
                                            ' Generar acuse
                                            Dim rptBAL As New CoreFoundation.eBook.BusinessLayer.CLS_ReportBAL
                                            Dim ResultReport As CoreFoundation.eBook.EntityObjects.CLS_ReportInfo = rptBAL.GetReport("GetImportResultCFD")
                                            Dim Parameters As Hashtable = New Hashtable()
                                            Parameters.Add("@RFCEMISOR", SupplierRFC)
                                            Parameters.Add("@UUID", UUID)

                                            ' Reports and exported PDFs live in an Rpt folder
                                            ' under the application's startup path, which is
                                            ' created on first use.
                                            Dim ReportPath As String = String.Format("{0}\Rpt", Application.StartupPath)
                                            If Not IO.Directory.Exists(ReportPath) Then
                                                IO.Directory.CreateDirectory(ReportPath)
                                            End If
                                            ' The .rpt file for report "GetImportResultCFD" is
                                            ' resolved inside that same folder from the report Id.
                                            Dim ReportFileName As String = rptBAL.GetRPTFilePath(ReportPath, ResultReport.Id)
                                            ' The PDF is named after the invoice, so UUID u gives
                                            ' "AcuseValidacion_u.PDF". Files for different
                                            ' invoices therefore do not collide.
                                            Dim fileName As String = String.Format("AcuseValidacion_{0}.PDF", UUID)
                                            Dim ReportFile As String = String.Format("{0}\{1}", ReportPath, fileName)
                                            ' The report is filled with the supplier RFC and the
                                            ' UUID, and it reads from the system connection
                                            ' string. Using disposes the report document right
                                            ' after the export.
                                            Using eReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = WinForms.eBook.CLS_Report.LoadRPT(ReportFileName, Parameters, PROCNASA.GLOBAL.CONFIG.SystemConnectionString)
                                                eReport.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, ReportFile)
                                            End Using
                                            ' The path is recorded only after ExportToDisk
                                            ' returns, so a failed export leaves nothing to attach
                                            ' or delete.
                                            FileToDelete.Add(ReportFile)
                                        Catch ex As Exception

                                        End Try
                                        ' The attachment list is passed only when a PDF was
                                        ' produced. Otherwise Nothing is passed in its place.
                                        If FileToDelete.Count > 0 Then
                                            PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(ConfigInfo.SmtpServer, ConfigInfo.SmtpPort, ConfigInfo.SmtpLogin, ConfigInfo.SmtpPass, ConfigInfo.SmtpLogin, $"{CompanyInfo.NombreComercial} - Recepcion de Facturas.", SupplierEmailList, EmailTemplateInfo.Subject, EmailTemplateInfo.Body, False, True, FileToDelete, ConfigInfo.SmtpSSL)
                                        Else
                                            PROCNASA.BusinessLayer.CLS_Email.SendEmailMessage(ConfigInfo.SmtpServer, ConfigInfo.SmtpPort, ConfigInfo.SmtpLogin, ConfigInfo.SmtpPass, ConfigInfo.SmtpLogin, $"{CompanyInfo.NombreComercial} - Recepcion de Facturas.", SupplierEmailList, EmailTemplateInfo.Subject, EmailTemplateInfo.Body, False, True, Nothing, ConfigInfo.SmtpSSL)
                                        End If

                                        'Borrar archivos 
                                        Try
                                            ' Temporary PDFs are removed after sending. A deletion
                                            ' failure is ignored and does not affect the counters.
                                            For Each FileDeleteName In FileToDelete
                                                IO.File.Delete(FileDeleteName)
                                            Next
                                        Catch ex As Exception

                                        End Try
                                        ' Reaching this line means SendEmailMessage returned
                                        ' without throwing, which is what counts as a success.
                                        TotalSuccess += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failing invoice (its mail, its supplier key) is counted and the next one goes on.
                    TotalError += 1
                End Try
            Next
            ' UUID keeps the last non-null value seen, so the summary appears only if at least one
            ' checked row had a UUID. For example, three sent and one error produce a message with
            ' both counts on separate lines.
            If String.IsNullOrEmpty(UUID) = False Then
                Dim msgError As String = ""
                If TotalError > 0 Then
                    msgError = $"{vbLf}{TotalError} correos no fueron enviados."
                End If
                If TotalSuccess > 0 Then
                    MessageBox.Show($"{TotalSuccess} correos fueron enviados satisfactoriamente.{msgError}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No se pudo enviar ningun correo.")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates the business objects used by the form's handlers. Users other than the login
    ''' compared here, in any letter case, must have an access control entry or the form closes.
    ''' </summary>
    Private Sub ReceivedInvoicesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComprobanteBAL = New Comprobante_BAL()
        ' This instance carries the system connection string explicitly. The ComprobanteBAL
        ' created above uses its default constructor.
        m_ComprobanteBAL = New Facturak.BusinessLayer.CLS_ComprobanteBAL() With {.ConnectionString = PROCNASA.GLOBAL.CONFIG.SystemConnectionString}
        AccessControlBAL = New CLS_AccessControl_BAL()
        AsignarUsuarioBAL = New CLS_AsignarUsuario_BAL()
        AsignarClienteBAL = New CLS_AsignarCliente_BAL()

        ' For the excluded login, AccesoControlInfo is not set here, and FormClosing saves the
        ' grid layout only when it is set.
        If gUsuario.Login.ToUpper() <> "LORVAVEX" Then
            AccesoControlInfo = AccessControlBAL.GetEntityObject(gUsuario.ID, gUsuario.Nombre)
            If AccesoControlInfo Is Nothing Then
                MessageBox.Show(String.Format("El usuario : {0}.No cuenta con permiso,Favor Ponerse en contacto con el administrador.", gUsuario.Nombre), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the external ValidaNET program in its pending-cancellations mode under the current
    ''' user. The bEnableEvents guard drops clicks that arrive while another guarded action runs.
    ''' </summary>
    Private Sub CancelacionesPendientesBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles CancelacionesPendientesBarButtonItem.ItemClick
        If Me.bEnableEvents Then
            Me.bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor

            Dim m_SplashScreenMgr As New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WinForms.WaitForm1), True, False)
            Try
                m_SplashScreenMgr.ShowWaitForm()
                m_SplashScreenMgr.SetWaitFormCaption("Espere un momento...")
                m_SplashScreenMgr.SetWaitFormDescription("Cargando cancelaciones pendientes...")

                Me.SetProgramMessage("Cancelaciones pendientes...")

                ' The wait form is closed before the process starts. The method does not wait for
                ' the launched program to finish.
                If m_SplashScreenMgr.IsSplashFormVisible Then m_SplashScreenMgr.CloseWaitForm()

                ' The password goes on the new process' standard input ("-"), not on its command line.
                Dim oP As Process = Diagnostics.Process.Start(New ProcessStartInfo("ValidaNET", String.Format("{0} {1} PCAN {2}", gUsuario.Login, "-", 1)) With {.UseShellExecute = False, .RedirectStandardInput = True})
                oP.StandardInput.WriteLine(gUsuario.Password)
                ' Closing standard input marks the end of what the child process can read after
                ' the password line.
                oP.StandardInput.Close()
            Catch ex As Exception
                MessageBox.Show($"CancelacionesPendientesBarButtonItem_ItemClick: {ex.Message}", "Información", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Closes the wait form here as well in case an exception occurred before the
                ' earlier close.
                If m_SplashScreenMgr.IsSplashFormVisible Then m_SplashScreenMgr.CloseWaitForm()
                Me.SetProgramMessage(String.Empty)
                Me.Cursor = Cursors.Default
                Me.bEnableEvents = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Restricts the table's DefaultView to the grouping ids assigned to the current login. Only
    ''' the view's RowFilter changes, and the table's rows are left as they are.
    ''' </summary>
    Private Sub LoadUserPermissionsBuzon(ByRef dsComprobantes As DataTable)
        Try
            'CARGAMOS AGRUPACIONES POR USUARIO
            If dsComprobantes IsNot Nothing And dsComprobantes.Rows.Count > 0 Then
                Dim dtAgrupacionByUser As DataTable = (New Facturak.BusinessLayer.CLS_UsuarioAgrupacion_BAL).getGroupByUser(gUsuario.Login)
                ' A user with no groupings leaves the view filter exactly as it was.
                If dtAgrupacionByUser IsNot Nothing And dtAgrupacionByUser.Rows.Count > 0 Then
                    Dim strAgrupaciones As String = String.Empty
                    For Each fila As DataRow In dtAgrupacionByUser.Rows
                        strAgrupaciones &= String.Format("{0},", fila("IdAgrupacion"))
                    Next
                    ' The trailing comma is removed. Groups 3 and 7 give "3,7" and a filter of
                    ' "AgrupacionId In (3,7)", joined with AND to any existing filter.
                    strAgrupaciones = strAgrupaciones.Substring(0, strAgrupaciones.Length - 1)
                    ' Added to the view's series restriction, if any.
                    dsComprobantes.DefaultView.RowFilter = String.Format("{0}AgrupacionId In ({1})", If(dsComprobantes.DefaultView.RowFilter = "", "", dsComprobantes.DefaultView.RowFilter & " AND "), strAgrupaciones)
                End If
            End If
        Catch ex As Exception
            ' The search shows the error instead of the unfiltered invoices.
            Throw New Exception(String.Format("LoadUserPermissionsBuzon: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user edit the Referencia of exactly one checked invoice, then saves it to
    ''' eFact_ReceivedCFD and shows the new value in the grid.
    ''' </summary>
    Private Sub BarButtonItemCapturarNumDocumento_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemCapturarNumDocumento.ItemClick
        If TempGridCheckMarksSelection.SelectedCount <> 1 Then
            MessageBox.Show("Se debe seleccionar un registro a actualizar")
            Return
        End If

        Try


            ' A null Referencia starts the prompt with a placeholder value that ends in "P01 " and
            ' the selected year.
            Dim NumDocumento As String = CStr(If(IsDBNull(DirectCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Referencia")) = False, DirectCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Referencia"), $"XXXXXXXXXXP01 {CInt(YearBarEditItem.EditValue)}"))
            ' A 10-character reference without the suffix gets "P01 " and the year appended
            ' directly. For example, "ABCDEFGHIJ" becomes "ABCDEFGHIJP01 " followed by the year.
            If NumDocumento.Contains($"P01 {CInt(YearBarEditItem.EditValue)}") = False AndAlso NumDocumento.Length = 10 Then
                NumDocumento += $"P01 {CInt(YearBarEditItem.EditValue)}"
            End If

            Dim Result As DialogResult = Facturak.eFacturasWinForms.CLS_Prompt.Show("Num Documento", "Num Documento", NumDocumento)
            ' The same 10-character rule is applied again after the prompt, before the value is
            ' saved.
            If NumDocumento.Contains($"P01 {CInt(YearBarEditItem.EditValue)}") = False AndAlso NumDocumento.Length = 10 Then
                NumDocumento += $"P01 {CInt(YearBarEditItem.EditValue)}"
            End If
            ' Any result other than OK leaves both the database and the grid unchanged.
            If Result = DialogResult.OK Then
                Dim ImportBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
                ImportBAL.ConnectionString = PROCNASA.GLOBAL.CONFIG.SystemConnectionString
                Dim numDoc As Object = DirectCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("num_doc")
                ImportBAL.UpdateReferencia("eFact_ReceivedCFD", CInt(numDoc), NumDocumento)
                ' The grid row is updated directly so the new Referencia shows without reloading
                ' the list.
                DirectCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("Referencia") = NumDocumento
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("BarButtonItemCapturarNumDocumento_ItemClick: {0}", ex.Message))
        End Try
    End Sub

#End Region

End Class
