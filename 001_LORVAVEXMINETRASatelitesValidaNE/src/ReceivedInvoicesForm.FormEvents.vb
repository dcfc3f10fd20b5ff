' Drives the received-invoices grid form and its ribbon commands. On first activation it builds
' the check-box selection helper, extra columns, permissions and year/month filters, restores the
' saved grid layout and fills the payment-status submenu from a status table; on closing it saves
' the layout. Each ribbon command reads the checked or focused row's num_doc, BookId and
' FolioSeries, loads the full comprobante through CLS_ComprobanteBAL, and then previews, shows XML
' detail, cancels or prints it. The handlers share state: bEnableEvents acts as a re-entrancy
' guard, bStart limits setup to one run, and TempGridCheckMarksSelection and InvoiceFunctions are
' created in Activated and must exist before the other handlers run. Cancellation and import both
' end by clicking the search button, which reloads the grid.
Imports DevExpress.XtraBars
Imports DevExpress.XtraSplashScreen
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region " Variables "
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Activated fires every time the form gains focus. bStart limits this setup to the first
    ''' activation, and clearing bEnableEvents while it runs blocks the other guarded handlers.
    ''' </summary>
    Private Sub ReceivedInvoicesForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        If bStart Then
            bStart = False
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                Me.FormNameBarStaticItem.Caption = Me.Name
                Try
                    '' Inicializamos el Objeto de Selección.
                    TempGridCheckMarksSelection = New WinForms.Common.GridCheckMarksSelection(Me.GridView1)
                    ' These columns are added before the layout restore and best fit below, so
                    ' they already exist in the view when those steps run.
                    Me.CreateImageColumn() ' Crea la Columna de Imagenes y la inserta
                    Me.CreateAttachedDocumentsColumn() '   Crea la Columna de Documentos Anexos
                    Me.CreateImageColumnPagado()

                    '' Llama función que carga los permisos de acuerdo al Usuario
                    Me.LoadUserPermissions()
                    '' Verificamos los Módulos a los que el Usaurio tenga acceso
                    Me.VerifyExtraModulesAndOptionsConfiguration()
                    '' Carga los Valores de los Controles para hacer los filtros (Year, Month)
                    Me.YearBarEditItem.EditValue = Now.Year
                    ' With False, MonthName returns the full month name for the current culture
                    ' rather than an abbreviation. The month filter therefore holds text, not a
                    ' month number.
                    Me.MonthBarEditItem.EditValue = MonthName(Now.Month, False)
                    '' Inicializa las funciones de Documento (SALES_INVOICES)
                    InvoiceFunctions = New eFacturasWinForms.CLS_Invoices
                    '' Restauramos el Formato del GridControl
                    InvoiceFunctions.RestoreDevexpressLayout(Me, Me.GridView1)
                    '' Mandamos llamar al método que acomoda las columnas automáticamente a su Ancho Necesario
                    Me.GridView1.BestFitColumns()
                    Dim BussinessEstados As New ClS_EstatusPagadoBAL
                    ' dtEstados must provide a Nombre and a num_doc column for each status row,
                    ' since the loop below reads both.
                    dtEstados = BussinessEstados.GetEstadosPagado

                    ' Each status row becomes one button in sbiPagado. Three exact, case-sensitive
                    ' Nombre values get a glyph from GeneralSmallImageCollection (indexes 6, 5 and
                    ' 7) and a dedicated handler. Any other name gets no glyph and is wired to
                    ' ButtonTEMP_ItemClick.
                    For Each row As DataRow In dtEstados.Rows
                        ButtonTEMP = New BarButtonItem(RibbonControl.Manager, row("Nombre").ToString)
                        If row("Nombre").ToString = "Estatus Programado" Then
                            ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(6)
                            ' In every branch the item's Id takes the status row's num_doc, which
                            ' links each button to its row in dtEstados.
                            ButtonTEMP.Id = row("num_doc")
                            AddHandler ButtonTEMP.ItemClick, AddressOf IsProgramadoBarButtonItem_ItemClick
                        ElseIf row("Nombre").ToString = "Estatus Pagado" Then
                            ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(5)
                            ButtonTEMP.Id = row("num_doc")
                            AddHandler ButtonTEMP.ItemClick, AddressOf IsPaidBarButtonItem_ItemClick
                        ElseIf row("Nombre").ToString = "Remover Estatus" Then
                            ButtonTEMP.Glyph = GeneralSmallImageCollection.Images(7)
                            ButtonTEMP.Id = row("num_doc")
                            AddHandler ButtonTEMP.ItemClick, AddressOf IsCancelEstatusPaid_ItemClick
                        Else
                            ButtonTEMP.Id = row("num_doc")
                            AddHandler ButtonTEMP.ItemClick, AddressOf ButtonTEMP_ItemClick
                        End If

                        ' The item is added to the split button only after its handler is
                        ' attached. If an earlier row throws, the later rows never get buttons.
                        sbiPagado.AddItem(ButtonTEMP)
                    Next

                Catch ex As Exception
                    ' An error stops the rest of setup. Because bStart is already False, the setup
                    ' is not retried on the next activation.
                    MessageBox.Show(String.Format("xFEC630010_Activated: {0}", ex.Message))
                Finally
                    Me.SetProgramMessage("")
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub
    '' Se salva el Perfil (Tamaños, colores, ordenamientos, etc...) del GridControl.
    Private Sub ReceivedInvoicesForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The layout is saved only when AccesoControlInfo is set, and the call depends on
        ' InvoiceFunctions having been created during Activated.
        If AccesoControlInfo IsNot Nothing Then
            '' Salvamos el Formato del GridControl.
            InvoiceFunctions.SaveDevexpressLayout(Me, Me.GridView1)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Exports the whole grid control, not just the checked rows, and the export call itself opens
    ''' the resulting file.
    ''' </summary>
    Private Sub ExportBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ExportBarButtonItem.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.SetProgramMessage("Exportando a Excel. Espere un momento por favor...")
                CLS_Excel.ExportAndOpenExcelFile(Me.GridControl1)
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                '' Mandamos llamar al método que acomoda las columnas automáticamente a su Ancho Necesario
                Me.GridView1.OptionsView.ColumnAutoWidth = False
                Me.GridView1.BestFitColumns()

                Me.SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exactly one checked row is required. With zero, a notice is shown. With more than one, every
    ''' check is cleared and nothing happens, so the user must select again.
    ''' </summary>
    Private Sub PreviewBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles PreviewBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            Else
                If TempGridCheckMarksSelection.SelectedCount > 1 Then
                    MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TempGridCheckMarksSelection.ClearSelection()
                    Exit Sub
                Else
                    If TempGridCheckMarksSelection.SelectedCount > 0 Then
                        ' SelectedCount is exactly 1 at this point, so index 0 is the only checked
                        ' row.
                        Dim iIdDoc As Integer = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc"))

                        ' The book id is looked up by the fixed name "eFact_ReceivedCFD", whereas
                        ' ViewXML and Cancel take it from the row's BookId column.
                        Dim iBookId As Integer = New CLS_Book().GetId("eFact_ReceivedCFD")
                        Dim sFolioSeries As String = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("FolioSeries").ToString()
                        Dim comprobanteBAL As CLS_ComprobanteBAL = New CLS_ComprobanteBAL()


                        Dim Comprobante As CLS_ComprobanteInfo = New CLS_ComprobanteInfo()
                        Comprobante.Id = iIdDoc
                        Comprobante.ComprobanteBookId = iBookId
                        Comprobante.FolioSeries = sFolioSeries
                        ' GetComprobante's result replaces the request object. Both a Nothing
                        ' result and a Version of "CBB" fall to the CBB preview branch.
                        Comprobante = comprobanteBAL.GetComprobante(Comprobante)
                        If Comprobante IsNot Nothing AndAlso Not Comprobante.Version = "CBB" Then
                            ' FolioSeries is overwritten with "Recibidas" after loading, so the
                            ' preview receives that label instead of the row's own series.
                            Comprobante.FolioSeries = "Recibidas"
                            Dim FileManagersAttachments As CLS_FileFieldAttachmentBAL = New CLS_FileFieldAttachmentBAL()
                            ' The stored PDF name is looked up by the operation's book and id with
                            ' the keys "E" and "PDFFile". A result that is blank after Trim means
                            ' no stored PDF, so the preview selector opens with 0; any other
                            ' result shows the stored PDF.
                            Dim filepdf As String = FileManagersAttachments.GetFileName(Comprobante.OperationBookId, "E", Comprobante.OperationId, "PDFFile").Trim
                            If filepdf = "" Then
                                eFacturasWinForms.CLS_FacturaPreview.ShowPreviewSelector(Comprobante, 0)
                            Else
                                eFacturasWinForms.CLS_FacturaPreview.ShowPreviewPDF(Comprobante, False)
                            End If

                        Else
                            eFacturasWinForms.CLS_FacturaPreview.ShowPreviewCBB(Comprobante)
                        End If

                    End If
                End If
            End If
        Catch Ex As Exception
            ' On any error the checks are cleared, so the user must re-select before retrying.
            MessageBox.Show(Ex.Message)
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same single-selection rule as Preview, but takes BookId from the row instead of
    ''' from a fixed book name.
    ''' </summary>
    Private Sub ViewXMLBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ViewXMLBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Visualizar.")
                Exit Sub
            Else
                If TempGridCheckMarksSelection.SelectedCount > 1 Then
                    MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para visualizar,{0}Debe seleccionar únicamente una factura a visualizar.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TempGridCheckMarksSelection.ClearSelection()
                    Exit Sub
                Else
                    If TempGridCheckMarksSelection.SelectedCount > 0 Then
                        Dim iIdDoc As Integer = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc"))
                        Dim iBookId As Integer = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("BookId"))
                        Dim sFolioSeries As String = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("FolioSeries").ToString()
                        Dim comprobanteBAL As CLS_ComprobanteBAL = New CLS_ComprobanteBAL()

                        Dim Comprobante As CLS_ComprobanteInfo = New CLS_ComprobanteInfo()
                        Comprobante.Id = iIdDoc
                        Comprobante.ComprobanteBookId = iBookId
                        Comprobante.FolioSeries = sFolioSeries
                        Comprobante = comprobanteBAL.GetComprobante(Comprobante)
                        ' Non-CBB documents open the detail form modally, owned by this form. CBB
                        ' documents only produce a notice.
                        If Comprobante.Version <> "CBB" Then
                            Dim xNew As New ComprobanteDetailForm(Comprobante)
                            xNew.ShowDialog(Me)
                        Else
                            MessageBox.Show("El Documento seleccionado pertenece al esquema CBB.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message)
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    ''' <summary>
    ''' Cancels one checked invoice after confirmation, asks for a reason, and may then push the
    ''' cancellation to a second database. The Finally block always clears the checks and clicks
    ''' search, even after an early Exit Sub or an error, so the grid is reloaded every time.
    ''' </summary>
    Private Sub CancelBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CancelBarButtonItem.ItemClick
        Dim iIdDoc As Integer
        Dim iBookId As Integer
        Dim sFolioSeries As String
        Dim bIsDocumentCancel As Boolean = False
        '  Mostramos cuadro de dialogo para confirmación.
        Try
            Me.Cursor = Windows.Forms.Cursors.Default
            Dim comprobanteBAL As CLS_ComprobanteBAL = New CLS_ComprobanteBAL()
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Cancelar.", "Aviso")
                Exit Sub
            Else
                If TempGridCheckMarksSelection.SelectedCount > 1 Then
                    MessageBox.Show(String.Format("Se ha seleccionado más de una Factura a Cancelar,{0}solo se puede Cancelar de una por una.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TempGridCheckMarksSelection.ClearSelection()
                    Exit Sub
                Else
                    iIdDoc = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("num_doc"))
                    iBookId = CInt(CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("BookId"))
                    sFolioSeries = CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("FolioSeries").ToString()
                    '' Obtenemos el objeto de comprobante
                    Dim Comprobante As CLS_ComprobanteInfo = New CLS_ComprobanteInfo()
                    Comprobante.Id = iIdDoc
                    Comprobante.ComprobanteBookId = iBookId
                    ' FolioSeries is not set on the request here. The confirmation text reads the
                    ' series and folio from the loaded object.
                    Comprobante = comprobanteBAL.GetComprobante(Comprobante)
                    If MessageBox.Show(String.Format("¿Desea Cancelar la Factura, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ?", TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' A document already cancelled only gets a notice; no cancellation call is
                        ' made.
                        If Comprobante.IsCancelled Then
                            MessageBox.Show("El Comprobante, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ya está Cancelado.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            '' Establece la cancelación
                            '' validar si es cancelable
                            '' Se reemplaza valor respuesta hardcoded con función que convierte de int a enum
                            '' Se valida si es cancelable y se adjunta motivo de cancelación a la llamada de función
                            Dim EsCancelable As CLS_ComprobanteInfo.eEsCancelable = CLS_CancelacionCFDI.GetEnumEsCancelable(CLS_ComprobanteBAL.GetCfdiStatus(Comprobante.EmisorRFC,
                        Comprobante.ReceptorRfc,
                        Convert.ToDouble(Comprobante.Total),
                        Comprobante.UUID).EsCancelable)

                            ' Valida que el motivo se encuentre valido y permita la cancelación
                            Dim MotivoCancelacion As String
                            Dim UUID As String
                            ' EsCancelable comes from a status query keyed by issuer RFC, receiver
                            ' RFC, total and UUID. When it maps to NoCancelable, the reason form
                            ' is limited to substitution. Closing the form with anything but OK
                            ' exits the handler, but Finally still clears and refreshes.
                            Using xNewComprobanteCancelacion As CancelReasonForm = New CancelReasonForm
                                xNewComprobanteCancelacion.OnlyBySustitution = (EsCancelable = CLS_ComprobanteInfo.eEsCancelable.NoCancelable)
                                If xNewComprobanteCancelacion.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                    MessageBox.Show("Proceso de cancelación de comprobante cancelado por el usuario", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                MotivoCancelacion = xNewComprobanteCancelacion.MotivoCancelacion
                                ' The reason and UUID typed in the dialog are read before the
                                ' Using block disposes the form.
                                UUID = xNewComprobanteCancelacion.UUID
                            End Using
                            ' Realiza cancelación del comprobante
                            If comprobanteBAL.CancelaComprobante(Comprobante, MotivoCancelacion, UUID, False) > 0 Then
                                ' A positive result from CancelaComprobante counts as success.
                                ' IsCancelled is written into the bound row so the grid reflects
                                ' it at once, before the refresh in Finally.
                                CType(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView).Item("IsCancelled") = 1
                                bIsDocumentCancel = True
                            End If
                        End If
                        ' The success message appears only when the cancellation in this call
                        ' succeeded, not for the already-cancelled case.
                        If bIsDocumentCancel Then
                            MessageBox.Show("Comprobante Cancelado correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If


                    ' The general configuration is loaded after the confirmation block whatever
                    ' the user answered.
                    Dim oBlGeneral = New CLS_GeneralConfigBAL
                    Dim objGeneralConfiguration = oBlGeneral.LoadGeneralConfiguracion()


                    ' This step is gated by comprobanteBAL.CanceloDocumento, not by
                    ' bIsDocumentCancel. It runs after the confirmation block whatever the user
                    ' answered, including No and the already-cancelled case. Only the state
                    ' kept inside comprobanteBAL decides whether anything is sent.
                    If comprobanteBAL.CanceloDocumento AndAlso objGeneralConfiguration IsNot Nothing Then
                        ' Sending requires both a positive IdGuardataProject and
                        ' IsAutomaticSending2Guardata. If either is missing, nothing past this
                        ' point runs.
                        If objGeneralConfiguration.IdGuardataProject > 0 Then


                            If objGeneralConfiguration.IsAutomaticSending2Guardata Then

                                ''Obtenemos el Objeto Proyecto de 
                                Dim ProyectoBD As New CLS_LicenseServiceProxy()
                                ' The project is first read through GetProjectFromSys, and only
                                ' when that returns Nothing is it fetched from the license-service
                                ' proxy.
                                ProyectoBD.LicenseServiceActive()
                                Dim ProjectBal As New CLS_Project
                                Dim objProject = ProjectBal.GetProjectFromSys(objGeneralConfiguration.IdGuardataProject)
                                If objProject Is Nothing Then
                                    objProject = ProyectoBD.GetProject(objGeneralConfiguration.IdGuardataProject)
                                End If
                                ' The connection string is built from the project's ebook server,
                                ' user, password and database. Every call in the loop below
                                ' targets that database.
                                Dim strConnectionString = LORVAVEX.PROCNASA.DataAccess.SqlHelper.BuildSQLConnectionString(objProject.EbookServer, objProject.EbookUser, objProject.EbookPassword, objProject.EbookDatabase)
                                Dim fncInterface2GuardataCore As New Facturak.Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore
                                Dim oII2 As New Facturak.eFacturasWinForms.CLS_Interface2Guardata

                                Dim itot As Integer = 0
                                ' itotDoc counts selected rows whose UUID is blank; those rows are
                                ' skipped without any call.
                                Dim itotDoc As Integer = 0

                                ' The loop walks all checked rows, although the earlier check
                                ' leaves exactly one at this point.
                                For iRow As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                                    If Not String.IsNullOrEmpty(CType(TempGridCheckMarksSelection.GetSelectedRow(iRow), DataRowView).Item("UUID").ToString().Trim) Then
                                        Try
                                            ' StartCancelacion returns a Hashtable. Despite its
                                            ' variable name, any entry in it is treated as an
                                            ' error below.
                                            Dim cXmlCorrectos As System.Collections.Hashtable = oII2.StartCancelacion(CType(TempGridCheckMarksSelection.GetSelectedRow(iRow), DataRowView).Item("UUID"), strConnectionString, SplashScreenManager1, "Proveedores", itot)

                                            Dim oBl As New Facturak.Business.CLS_gMaestraBAL
                                            Dim objInfo As New Facturak.Entity.CLS_gMaestraInfo
                                            objInfo = oBl.GetEntityObjectsByUUID(CType(TempGridCheckMarksSelection.GetSelectedRow(iRow), DataRowView).Item("UUID"), strConnectionString)

                                            ' The master record found by UUID is marked invalid
                                            ' and cancelled, then saved, and a log entry is
                                            ' pushed. The entry name joins Serie and Folio, so
                                            ' Serie "A" with Folio 123 gives "A123.xml".
                                            If objInfo IsNot Nothing AndAlso objInfo.ID > 0 Then
                                                ''Marcamos la Factura como Cancelada
                                                objInfo.IsValid = False
                                                objInfo.Cancelado = True
                                                objInfo.Informacion = "Cancelado"
                                                oBl.Save(objInfo, Nothing, Nothing, strConnectionString)
                                                Facturak.Business.CLS_BitacoraBAL.PushBitacora("Canceladas", String.Format("{0}{1}.xml", objInfo.Serie, objInfo.Folio), "", 0, "Cancelada OK", objInfo.Origen, "")
                                            End If

                                            ' If the table has any entry, the value of the first
                                            ' key is thrown and caught by the inner Catch, so that
                                            ' row never gets IsInGuardata. The master record saved
                                            ' above stays changed.
                                            If cXmlCorrectos IsNot Nothing AndAlso cXmlCorrectos.Keys.Count > 0 Then
                                                For Each Keyerror As String In cXmlCorrectos.Keys
                                                    Throw New Exception(cXmlCorrectos(Keyerror))
                                                Next
                                                Continue For
                                            End If


                                            ' IsInGuardata is set only when no error entries came
                                            ' back. DoEvents lets the form repaint between rows.
                                            CType(TempGridCheckMarksSelection.GetSelectedRow(iRow), DataRowView).Item("IsInGuardata") = 1
                                            Application.DoEvents()
                                        Catch exaccounts As Exception
                                            ' Errors are reported per row and the loop moves on to
                                            ' the next checked row.
                                            MessageBox.Show(exaccounts.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        End Try

                                    Else
                                        itotDoc += 1
                                    End If
                                Next

                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            TempGridCheckMarksSelection.ClearSelection()
            Me.SetProgramMessage("")
            bEnableEvents = True
            Me.Cursor = Cursors.Default

            ' Clicking search reloads the grid, replacing the IsCancelled and IsInGuardata values
            ' written into the rows above.
            Me.SearchBarButtonItem.PerformClick()

        End Try
    End Sub

    ''' <summary>
    ''' Opens the import dialog fixed to the received direction, with the direction selector
    ''' read-only. The grid is reloaded after the dialog closes, whatever result it returns.
    ''' </summary>
    Private Sub ImportCFDBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles ImportCFDBarButtonItem.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Using xNew As New ImportCfdForm
                    xNew.CFDDirection = CLS_ComprobanteInfo.eCFDDirection.Recived
                    With xNew
                        .ImportDirectionComboBoxEdit.Properties.ReadOnly = True
                        .ShowDialog()
                    End With
                    Me.SearchBarButtonItem.PerformClick()
                End Using
            Catch ex As Exception
                MessageBox.Show(String.Format("ExportExcelBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                Me.SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works on the focused row, not on the checked rows, and does nothing when the grid is empty
    ''' or no row has focus.
    ''' </summary>
    Private Sub PreviewPrintBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles PreviewPrintBarButtonItem.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                If Me.GridView1.RowCount > 0 AndAlso Me.GridView1.GetFocusedRow IsNot Nothing Then
                    Dim iIdDoc As Integer = CInt(CType(Me.GridView1.GetFocusedRow, DataRowView).Item("num_doc"))
                    Dim iBookId As Integer = CInt(CType(Me.GridView1.GetFocusedRow, DataRowView).Item("BookId"))
                    Dim sFolioSeries As String = "Recibidas"
                    Dim comprobanteBAL As CLS_ComprobanteBAL = New CLS_ComprobanteBAL()

                    Dim Comprobante As CLS_ComprobanteInfo = New CLS_ComprobanteInfo()
                    Comprobante.Id = iIdDoc
                    Comprobante.ComprobanteBookId = iBookId
                    Comprobante = comprobanteBAL.GetComprobante(Comprobante)
                    ' FolioSeries is set to "Recibidas" after loading. No stored-PDF lookup is
                    ' made, so the preview selector always opens with 0.
                    Comprobante.FolioSeries = sFolioSeries
                    Call eFacturasWinForms.CLS_FacturaPreview.ShowPreviewSelector(Comprobante, 0)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("PrintPreviewBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                Me.SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
End Class
