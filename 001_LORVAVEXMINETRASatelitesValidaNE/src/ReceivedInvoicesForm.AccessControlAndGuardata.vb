' The partial ReceivedInvoicesForm code filters received-invoice rows by access-control rules and
' sends selected invoices to an external project database. It also sets ribbon items from user
' permissions and general configuration, checks an invoice's status through the ConsultaCFDI
' service, and attaches a PDF to a single selected invoice. AccessControlUser builds its filter
' from the AsignarUsuarioBAL and AsignarClienteBAL lookups plus a row that Altertable appends for
' the logged-in user. Both the manual send and ActualizaEnGuardata find the project first through
' CLS_Project, then through the license service, and build a SQL connection string from its Ebook
' fields. VerifyExtraModulesAndOptionsConfiguration stores IdGuardataProject, which the send
' handler requires to be positive; the handlers share TempGridCheckMarksSelection as their source
' of selected grid rows.
Imports System.Text
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.Business
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.Entity
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.TestConnectionSAP.Utils
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA.BusinessLayer
Imports LORVAVEX.PROCNASA.Classes
Imports LORVAVEX.PROCNASA.DataAccess
Imports LORVAVEX.PROCNASA.GLOBAL

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "AccessControl"

    ''' <summary>
    ''' Writes every argument to the text log through UtilApp.WriteTxtFile, then copies them one to
    ''' one into a new CLS_BitacoraInterfaseVNERP_Info, which is returned without being saved.
    ''' </summary>
    Public Function LoadBitacoraInterfase(Accion As String, Documento As String, UUID As String, MesAnio As String, Estatus As String, FechaPago As Date, Mensaje As String) As CLS_BitacoraInterfaseVNERP_Info
        Dim objdbInfoDetails As New CLS_BitacoraInterfaseVNERP_Info
        UtilApp.WriteTxtFile("load:")
        UtilApp.WriteTxtFile("accion:" & Accion)
        UtilApp.WriteTxtFile("documento:" & Documento)
        UtilApp.WriteTxtFile("uuid:" & UUID)
        UtilApp.WriteTxtFile("mesanio:" & MesAnio)
        UtilApp.WriteTxtFile("estatus:" & Estatus)
        UtilApp.WriteTxtFile("fechapago:" & FechaPago.ToString)
        UtilApp.WriteTxtFile("mensaje:" & Mensaje)
        With objdbInfoDetails
            .Accion = Accion
            .Documento = Documento
            .UUID = UUID
            .MesAnio = MesAnio
            .Estatus = Estatus
            ' In VB, comparing a Date with Nothing compares it with the default Date value, so a
            ' payment date that was never set leaves the entity's own FechaPago untouched.
            If Not FechaPago = Nothing Then
                .FechaPago = FechaPago
            End If
            .Mensaje = Mensaje
        End With
        UtilApp.WriteTxtFile("fin load:")
        Return objdbInfoDetails
    End Function

    ''' <summary>
    ''' Returns the rows of Dt that the current access-control entry allows: rows of the assigned
    ''' user, rows of the assigned customer and, when UnasSignedMail is set, rows with a blank
    ''' Email. Any exception is rethrown as a plain Exception whose message carries the method name
    ''' as a prefix.
    ''' </summary>
    Private Function AccessControlUser(ByVal Dt As DataTable) As DataTable
        Try
            CLS_EventLog.AppendToLogFile("INICIO")
            ' Clone copies only the schema, so the fallback result keeps Dt's columns but holds
            ' none of its rows.
            Dim DtResult As DataTable = If(Dt IsNot Nothing, Dt.Clone, New DataTable)
            ' Without access control info, a positive user id or any matching rows, the result is
            ' a table with the input table's columns and no rows, not the input table.
            If AccesoControlInfo IsNot Nothing AndAlso AccesoControlInfo.IdUser > 0 AndAlso (Dt IsNot Nothing AndAlso Dt.Rows.Count > 0) Then
                ' Both lookups are keyed by AccesoControlInfo.Id, and only the first row's first
                ' column of each is used below.
                Dim DtUserControl As DataTable = AsignarUsuarioBAL.GetEntityObjectByIdControl(AccesoControlInfo.Id)
                Dim DtCustomerControl As DataTable = AsignarClienteBAL.GetEntityObjectByIdControl(AccesoControlInfo.Id)
                ' Altertable always appends a row for the logged-in user, unless it throws. When
                ' the user lookup returns no rows, row 0 is therefore the current user's own row,
                ' so the user match falls back to gUsuario.ID.
                DtUserControl = Altertable(DtUserControl)
                Dim MatchedRows As New List(Of DataRow)
                Dim CustomerRows As New List(Of DataRow)
                Dim UnsignedMailRows As New List(Of DataRow)
                '#Especifico.
                If DtUserControl IsNot Nothing AndAlso DtUserControl.Rows.Count > 0 Then
                    ' The match is only against the single id in row 0; rows for any other users
                    ' in the lookup table are ignored.
                    MatchedRows = (From T In Dt Where T.Field(Of Integer)("User_Id") = CInt(DtUserControl(0).Item(0))).ToList
                End If
                If DtCustomerControl IsNot Nothing AndAlso DtCustomerControl.Rows.Count > 0 Then
                    CustomerRows = (From T In Dt Where T.Field(Of String)("cliente_id") = CInt(DtCustomerControl(0).Item(0))).ToList
                End If
                '#General para mismo cliente.
                If CustomerRows IsNot Nothing AndAlso CustomerRows.Count > 0 Then
                    MatchedRows.AddRange(CustomerRows)
                End If
                '#Por Firmado por correo.
                If AccesoControlInfo.UnasSignedMail Then
                    ' IsNullOrWhiteSpace treats a null, empty or spaces-only Email alike, so all
                    ' three kinds of row count as unsigned.
                    UnsignedMailRows = (From T In Dt Where String.IsNullOrWhiteSpace(T.Field(Of String)("Email"))).ToList
                    If UnsignedMailRows IsNot Nothing AndAlso UnsignedMailRows.Count > 0 Then
                        MatchedRows.AddRange(UnsignedMailRows)
                    End If
                End If
                '#Obteniendo Datos.
                If MatchedRows IsNot Nothing AndAlso MatchedRows.Count > 0 Then
                    ' MatchedRows can hold the same row more than once, matched by user, by customer
                    ' and by blank email. ToTable(True) keeps one copy of each fully identical
                    ' row.
                    DtResult = MatchedRows.CopyToDataTable.DefaultView.ToTable(True)
                End If
            End If
            Return DtResult
        Catch ex As Exception
            ' Because Altertable wraps its own errors as well, a missing email reaches the caller
            ' as "AccessControlUser:Altertable:" followed by the message.
            Throw New Exception(String.Format("AccessControlUser:{0}", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Creates a three-column table when given Nothing, requires the logged-in user to have an
    ''' email, and appends one row with the user's ID and email. IdAccessControl is left null in
    ''' that row.
    ''' </summary>
    Private Function Altertable(ByVal DtUser As DataTable) As DataTable
        Try
            If DtUser Is Nothing Then
                DtUser = New DataTable
                DtUser.Columns.Add("IdUsuario", GetType(Integer))
                DtUser.Columns.Add("Email", GetType(String))
                DtUser.Columns.Add("IdAccessControl", GetType(Integer))
                DtUser.AcceptChanges()
            End If
            ' gUsuario must be a CLS_ELEMENTO here; otherwise DirectCast throws before the email
            ' is checked.
            If String.IsNullOrWhiteSpace(DirectCast(gUsuario, CLS_ELEMENTO).Correo) Then
                Throw New Exception(String.Format("El usuario:{0},No cuenta con correo electrónico,{1}Favor de actualizar información del usuario.", gUsuario.Nombre, vbCrLf))
            End If
            Dim DrUser As DataRow = DtUser.NewRow
            ' Values are written by column position, so a table passed in must have the id in
            ' column 0 and the email in column 1.
            DrUser(0) = gUsuario.ID
            DrUser(1) = DirectCast(gUsuario, CLS_ELEMENTO).Correo
            DtUser.Rows.Add(DrUser)
            ' AcceptChanges marks the new row as Unchanged, so the table reports no pending
            ' changes to later code.
            DtUser.AcceptChanges()
            Return DtUser
        Catch ex As Exception
            Throw New Exception(String.Format("Altertable:{0}", ex.Message))
        End Try
    End Function

#End Region

#Region "Guardata"

    ''' <summary>
    ''' Runs only when IsGuardataActivate is off, at least one row is selected and IdGuardataProject
    ''' is positive. Each selected row gets a missing UUID recovered from its stored XML and is then
    ''' imported by that UUID. Failures are gathered per folio in ErrorMessage, and the Finally
    ''' block clears the selection and closes the wait form whatever the outcome.
    ''' </summary>
    Private Sub GuardataBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles Sent2GuardataBarButtonItem.ItemClick
        Try
            If IsGuardataActivate Then Exit Sub
            If Not TempGridCheckMarksSelection Is Nothing AndAlso TempGridCheckMarksSelection.SelectedCount > 0 AndAlso IdGuardataProject > 0 Then
                Dim License As New CLS_LicenseServiceProxy
                'Intenta revisar si esta actuva la licencia
                License.LicenseServiceActive()
                'primero vemos si esta dentro de local
                Dim Proyect As CLS_ProjectInfo = New CLS_Project().GetProjectFromSys(IdGuardataProject)
                If Proyect Is Nothing Then
                    Proyect = License.GetProject(IdGuardataProject)
                End If
                ' ConnectionString here is the form-level field that StartImportation receives
                ' below. It is only reassigned when a project is found, so otherwise it keeps any
                ' earlier value.
                If Proyect IsNot Nothing Then ConnectionString = SqlHelper.BuildSQLConnectionString(Proyect.EbookServer, Proyect.EbookUser, Proyect.EbookPassword, Proyect.EbookDatabase)
                Dim _CLS_Interface2Guardata As New CLS_Interface2Guardata
                ' A project whose Id is 0 is treated as not found and ends in the exception below.
                If Proyect IsNot Nothing AndAlso Proyect.Id > 0 Then
                    If MessageBox.Show(String.Format("¿Desea enviar al proyecto de guardata la(s) [{0}] factura(s) seleccionada(s)?", TempGridCheckMarksSelection.SelectedCount), "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        ' Passed to every StartImportation call, and reported in the success
                        ' message only when no errors were collected.
                        Dim ProcessedDocuments As Integer = 0
                        If Not SplashScreenManager1.IsSplashFormVisible Then
                            SplashScreenManager1.ShowWaitForm()
                        End If
                        ' A new builder on each run keeps errors from an earlier send out of this
                        ' run's message.
                        ErrorMessage = New StringBuilder
                        For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                            ' For a row with a blank UUID, the comprobante is loaded by num_doc,
                            ' BookId and FolioSeries, and VerificaUUID derives the UUID from its
                            ' CFDXML. The result is written back to the grid row, so the check
                            ' below sees it.
                            If String.IsNullOrEmpty(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString.Trim) Then
                                Dim Comp_Id As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("num_doc")
                                Dim Comp_BookId As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("BookId")
                                Dim Comp_FolioSeries As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("FolioSeries").ToString

                                Dim Comprobante As New CLS_ComprobanteInfo
                                Dim ComprobanteBAL As New CLS_ComprobanteBAL
                                Comprobante.Id = Comp_Id
                                Comprobante.ComprobanteBookId = Comp_BookId
                                Comprobante.FolioSeries = Comp_FolioSeries
                                Comprobante = ComprobanteBAL.GetComprobante(Comprobante)

                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID") = _CLS_Interface2Guardata.VerificaUUID(Comp_Id, Comprobante.CFDXML.Trim)
                            End If
                            ' A row whose UUID is still blank is skipped silently and is not
                            ' listed among the errors.
                            If String.IsNullOrEmpty(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID").ToString.Trim) = False Then
                                SplashScreenManager1.SetWaitFormCaption(String.Format("Importando xml {0} de {1}", i + 1, TempGridCheckMarksSelection.SelectedCount))
                                SplashScreenManager1.SetWaitFormDescription("Buscando el comprobante")
                                Dim Respuesta As Hashtable = _CLS_Interface2Guardata.StartImportation(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("UUID"), ConnectionString, SplashScreenManager1, "Proveedores", ProcessedDocuments)
                                ' A non-empty hashtable is read as failures keyed by folio; only a
                                ' Nothing or empty result marks the row with IsInGuardata = 1.
                                If Not Respuesta Is Nothing AndAlso Respuesta.Keys.Count > 0 Then
                                    For Each Folio As String In Respuesta.Keys
                                        ErrorMessage.AppendLine(String.Format("-- Error procesando el documento {0} --", Folio))
                                        ErrorMessage.AppendLine(Respuesta(Folio) & vbCrLf)
                                    Next
                                Else
                                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView).Item("IsInGuardata") = 1
                                    ' DoEvents lets the grid and the wait form repaint between
                                    ' documents during this synchronous loop.
                                    Application.DoEvents()
                                End If
                            End If
                        Next
                        ' When any document failed, only the errors are shown, and the count of
                        ' documents that succeeded is not reported.
                        If Not String.IsNullOrEmpty(ErrorMessage.ToString) Then
                            MessageBox.Show(ErrorMessage.ToString, "Información", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else
                            MessageBox.Show(String.Format("{0} documentos enviados correctamente.", ProcessedDocuments), "Información", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        End If
                    End If
                Else
                    Throw New Exception("No encontré la configuracion del proyecto de guardata.")
                End If
            End If
        Catch ex As Exception
            ' Every failure, including a missing project configuration, is shown as an
            ' informational message and is not rethrown.
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Finally
            TempGridCheckMarksSelection.ClearSelection()
            If SplashScreenManager1.IsSplashFormVisible Then
                SplashScreenManager1.CloseWaitForm()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads a list of boolean permissions. Index 0 drives the status ribbon group, the paid button
    ''' and the paid image column, index 1 enables the cancel button, and index 2 drives cancel-paid
    ''' and SAT validation. Errors are shown in a message box, not rethrown.
    ''' </summary>
    Private Sub LoadUserPermissions()
        Try
            Dim PermissionsBAL As New CLS_PermissionBAL
            FacturakPermissions = PermissionsBAL.GetUserPermissionsOverValidaNET()
            If FacturakPermissions IsNot Nothing Then
                Me.EstatusRibbonPageGroup.Visible = FacturakPermissions(0)
                ' IIf returns Object, so CInt turns the chosen BarItemVisibility value back into a
                ' number for the assignment.
                Me.sbiPagado.Visibility = CInt(IIf(FacturakPermissions(0), BarItemVisibility.Always, BarItemVisibility.Never))
                Me.iCancelEstatusPaid.Visibility = CInt(IIf(FacturakPermissions(2), BarItemVisibility.Always, BarItemVisibility.Never))
                Me.GridColumnPagadoImage.Visible = FacturakPermissions(0)
                Me.CancelBarButtonItem.Enabled = FacturakPermissions(1)
                Me.btnValidarContraSAT.Enabled = FacturakPermissions(2)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("LoadUserPermissions: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Applies the configuration only when it loads with an Id above 0. When the configured project
    ''' id is 0, IdGuardataProject keeps its previous value and the ribbon group keeps its current
    ''' visibility.
    ''' </summary>
    Private Sub VerifyExtraModulesAndOptionsConfiguration()
        Try
            Dim GralConfigBAL As New CLS_GeneralConfigBAL
            Dim GralConfigInfo As CLS_GeneralConfigInfo
            GralConfigInfo = GralConfigBAL.LoadGeneralConfiguracion
            If Not GralConfigInfo Is Nothing AndAlso GralConfigInfo.Id > 0 Then
                If GralConfigInfo.IdGuardataProject > 0 Then
                    IdGuardataProject = GralConfigInfo.IdGuardataProject
                    GuardataRibbonPageGroup.Visible = True
                End If

                If GralConfigInfo.IsDigitalizadorValidaNET Then
                    DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Always
                Else
                    DigitalizacionBarButtonItem.Visibility = BarItemVisibility.Never
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("VerifyExtraModulesConfiguration: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Queries ConsultaCFDI with the issuer RFC, receiver RFC, total and UUID. Returns False when
    ''' the trimmed, upper-cased Estado is "CANCELADO", and True for any other state. It also
    ''' returns False when the service gives Nothing or throws, so False does not always mean the
    ''' invoice was cancelled.
    ''' </summary>
    Public Function EsVigenteAnteSAT(ByVal ComprobanteInfo As CLS_ComprobanteInfo) As Boolean
        Dim IsVigente As Boolean = False
        Try
            Using CFDIClient As New ConsultaCFDI.ConsultaCFDIServiceClient()
                ' An "&" in the issuer RFC would cut the query at that point, so it is sent as
                ' "&amp;". The total goes with six decimals in the current culture, so 1234.5
                ' becomes "1234.500000".
                Dim Parametros As String = String.Format("?re={0}&rr={1}&tt={2}&id={3}",
                                                            ComprobanteInfo.EmisorRFC.Replace("&", "&amp;"),
                                                            ComprobanteInfo.ReceptorRfc,
                                                            Convert.ToDecimal(ComprobanteInfo.Total).ToString("F6"),
                                                            ComprobanteInfo.UUID.ToString().Trim)
                Dim ResultadoSAT As ConsultaCFDI.Acuse

                ' The client is disposed by the Using block even when Consulta throws, and the
                ' exception is then shown by the Catch below.
                ResultadoSAT = CFDIClient.Consulta(Parametros)

                If Not ResultadoSAT Is Nothing Then
                    If ResultadoSAT.Estado.Trim.ToUpper = "CANCELADO" Then
                        IsVigente = False
                    Else
                        IsVigente = True
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
        ' IsVigente starts as False, so every path that does not reach a non-cancelled reply ends
        ' here with False.
        Return IsVigente
    End Function

    ''' <summary>
    ''' Acts only when the general configuration has a project id and IsAutomaticSending2Guardata
    ''' set. The outcome is left in CanceladoEnGuardata and seActualizoEnGuardata, which are both
    ''' reset to False first so a skipped run is not mistaken for an earlier one.
    ''' </summary>
    Public Function ActualizaEnGuardata(ByVal ComprobanteInfo As CLS_ComprobanteInfo) As Integer
        CanceladoEnGuardata = False
        seActualizoEnGuardata = False
        Dim GralConfigBAL As New CLS_GeneralConfigBAL
        Dim GralConfigInfo As CLS_GeneralConfigInfo
        GralConfigInfo = GralConfigBAL.LoadGeneralConfiguracion()

        If Not GralConfigInfo Is Nothing AndAlso GralConfigInfo.IdGuardataProject > 0 AndAlso GralConfigInfo.IsAutomaticSending2Guardata Then

            Dim License As New CLS_LicenseServiceProxy
            'Intenta revisar si esta actuva la licencia
            License.LicenseServiceActive()
            'primero vemos si esta dentro de local
            Dim Proyect As CLS_ProjectInfo = New CLS_Project().GetProjectFromSys(GralConfigInfo.IdGuardataProject)

            ' Same lookup order as the manual send: the local project table first, then the
            ' license service.
            If Proyect Is Nothing Then
                Proyect = License.GetProject(GralConfigInfo.IdGuardataProject)
            End If
            ' This throw sits outside the inner Try, so a missing project reaches the caller
            ' instead of a message box.
            If Proyect Is Nothing Then Throw New Exception("No encontré la configuracion del proyecto de guardata.")
            ' This local ConnectionString hides the form-level field, so this method does not
            ' change the field that the send handler uses.
            Dim ConnectionString As String = SqlHelper.BuildSQLConnectionString(Proyect.EbookServer, Proyect.EbookUser, Proyect.EbookPassword, Proyect.EbookDatabase)

            Dim Importer As New Business.CLS_IoXMLBAL.CLS_Interface2GuardataCore()
            Dim _CLS_Interface2Guardata As New CLS_Interface2Guardata
            Dim ProcessedDocuments As Integer = 0

            Try
                ' Si existe en gMaestra ya no enviar a Guardata
                Dim gMaestraBAL As New CLS_gMaestraBAL
                Dim gMaestraInfo As New CLS_gMaestraInfo
                ' Looks for the UUID in the project database; an existing record means the
                ' document was already sent there.
                gMaestraInfo = gMaestraBAL.GetEntityObjectsByUUID(ComprobanteInfo.UUID, ConnectionString)
                ' An existing record is only updated, through its Cancelado and Informacion fields
                ' plus a log entry, and is not imported again.
                If Not gMaestraInfo Is Nothing AndAlso gMaestraInfo.ID > 0 Then
                    If ComprobanteInfo.IsCancelled Then
                        gMaestraInfo.Cancelado = True
                        gMaestraInfo.Informacion = "Cancelado"
                        gMaestraBAL.Save(gMaestraInfo, Nothing, Nothing, ConnectionString)
                        Call CLS_BitacoraBAL.PushBitacora("Canceladas", String.Format("{0}{1}.xml", gMaestraInfo.Serie, gMaestraInfo.Folio), "", 0, "Cancelada OK", gMaestraInfo.Origen, "")
                        CanceladoEnGuardata = True
                    Else
                        gMaestraInfo.Cancelado = False
                        gMaestraInfo.Informacion = "Documento Valido."
                        gMaestraBAL.Save(gMaestraInfo, Nothing, Nothing, ConnectionString)
                        Call CLS_BitacoraBAL.PushBitacora("Envío a Guardata", String.Format("{0}{1}.xml", gMaestraInfo.Serie, gMaestraInfo.Folio), "", 0, "Válido", gMaestraInfo.Origen, "")
                        CanceladoEnGuardata = False
                    End If
                ElseIf ComprobanteInfo.IsCancelled Then
                    ' The document was never sent but is cancelled, so the cancellation path runs
                    ' instead of an import.
                    _CLS_Interface2Guardata.StartCancelacion(ComprobanteInfo.UUID, ConnectionString, SplashScreenManager1, "Proveedores", ProcessedDocuments)
                    CanceladoEnGuardata = True
                Else 'NO EXISTE DEBE ENVIARSE A GUARDATA.
                    _CLS_Interface2Guardata.StartImportation(ComprobanteInfo.UUID, ConnectionString, SplashScreenManager1, "Proveedores", ProcessedDocuments)
                    CanceladoEnGuardata = False
                End If
                ' Reached only when no exception was raised above, so any failure leaves
                ' seActualizoEnGuardata at False.
                seActualizoEnGuardata = True 'Se actualizo el documento en guardata.

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Informacion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try

        End If

    End Function
#End Region

    'Se creo esta funcion para centrar el progresspanel1 en el formulario.
    Private Sub ReceivedInvoicesForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Truncating both halves centres the panel, for example a form width of 801 with a panel
        ' width of 200 gives 400 - 100 = 300 for Left.
        Me.ProgressPanel1.Left = Math.Truncate(Me.Size.Width / 2) - Math.Truncate(Me.ProgressPanel1.Size.Width / 2)
        Me.ProgressPanel1.Top = Math.Truncate(Me.Size.Height / 2) - Math.Truncate(Me.ProgressPanel1.Size.Height / 2)
    End Sub

    ''' <summary>
    ''' Requires exactly one selected row, and a selection of more than one is cleared and aborted.
    ''' The chosen PDF is accepted only if one of the QR strings read from its images equals the
    ''' row's UUID exactly, compared case-sensitively by List.Contains.
    ''' </summary>
    Private Sub AdjuntarPDFBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AdjuntarPDFBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para adjuntar el Archivo PDF.", "Aviso")
                Exit Sub
            End If

            If TempGridCheckMarksSelection.SelectedCount > 1 Then
                MessageBox.Show(String.Format("Se ha seleccionado más de una Factura para adjuntar PDF,{0}solo se puede Adjuntar de una por una.{0}No se realizará ninguna acción.", vbCrLf), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TempGridCheckMarksSelection.ClearSelection()
                Exit Sub
            End If

            ' A blank UUID ends the handler without any message.
            Dim UUID As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), System.Data.DataRowView).Item("UUID").ToString

            If Not String.IsNullOrEmpty(UUID) Then
                Dim newFileDialog As New OpenFileDialog

                newFileDialog.Filter = "Archivos PDF (.pdf)|*.pdf"
                newFileDialog.Multiselect = False
                newFileDialog.Title = "Seleccione el pdf de la factura"
                ' The dialog result is not checked; cancelling leaves FileName empty, which the
                ' next test treats as no action.
                newFileDialog.ShowDialog()

                If Not String.IsNullOrEmpty(newFileDialog.FileName) Then
                    Dim cBAL As New CLS_ComprobanteBAL()
                    Dim lsQr As List(Of String) = cBAL.ExtraerQRDeImagenesDePDF(newFileDialog.FileName)

                    If lsQr.Contains(UUID) Then
                        Dim SerieInfo As New CLS_SerieInfo
                        Dim SerieBAL As New CLS_SerieBAL
                        ' The "Recibidas" series must exist in the book database; if it does not,
                        ' the handler ends with no message.
                        SerieBAL.ConnectionString = CONFIG.CONN_STRING_BOOK
                        Dim Serie As String = "Recibidas"
                        SerieInfo = SerieBAL.GetSeriesBySerie(Serie, CONFIG.CONN_STRING_BOOK)
                        If SerieInfo IsNot Nothing AndAlso SerieInfo.Id > 0 Then
                            Dim ComprobanteInfoBAL As New CLS_ComprobanteBAL()
                            Dim ComprobanteInfo As New CLS_ComprobanteInfo
                            Dim Comp_Id As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), System.Data.DataRowView).Item("num_doc")
                            Dim Comp_BookId As Integer = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), System.Data.DataRowView).Item("BookId")
                            Dim Comp_FolioSeries As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), System.Data.DataRowView).Item("FolioSeries").ToString
                            ComprobanteInfo.Id = Comp_Id
                            ComprobanteInfo.ComprobanteBookId = Comp_BookId
                            ComprobanteInfo = ComprobanteInfoBAL.GetComprobante(ComprobanteInfo)

                            Dim newOperacionBAL As New CLS_OperacionBAL
                            Dim newOperacionInfo As New CLS_OperacionInfo

                            ' The operation is found within the series by the comprobante's
                            ' OperationBookId and OperationId.
                            newOperacionInfo = newOperacionBAL.GetOperacionByComprobante(SerieInfo, ComprobanteInfo.OperationBookId, ComprobanteInfo.OperationId)

                            Dim EnableUpload As Boolean = True
                            ' Answering No keeps the existing PDF, and the checks below then skip
                            ' the save.
                            If newOperacionInfo IsNot Nothing AndAlso Not String.IsNullOrEmpty(newOperacionInfo.PDFFile) Then
                                Dim response As Integer = MessageBox.Show("La factura seleccionada ya tiene un archivo pdf. ¿Desea reemplazarlo?", "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                If response = Windows.Forms.DialogResult.No Then
                                    EnableUpload = False
                                End If
                            End If

                            ' Both records must exist with positive Ids; otherwise nothing is
                            ' saved and no message is shown.
                            If newOperacionInfo IsNot Nothing AndAlso newOperacionInfo.Id > 0 AndAlso ComprobanteInfo IsNot Nothing AndAlso ComprobanteInfo.Id > 0 Then
                                If EnableUpload Then
                                    newOperacionInfo.PDFFile = newFileDialog.FileName
                                    ComprobanteInfo.PDFFile = newFileDialog.FileName
                                    ' The file path is saved on the comprobante and on the
                                    ' operation before the file itself is uploaded under the
                                    ' PDFFile field with the user's initials.
                                    ComprobanteInfoBAL.Save(ComprobanteInfo, "eFact_ReceivedCFD")
                                    newOperacionBAL.SavePDFFile(newOperacionInfo)

                                    Dim _FileFieldAttachmentInfoBAL As New CLS_FileFieldAttachmentBAL With {
                                        .ConnectionString = CONFIG.CONN_STRING_BOOK
                                    }
                                    _FileFieldAttachmentInfoBAL.UploadFile(newOperacionInfo.BookId, "E", newOperacionInfo.Id, "PDFFile", gUsuario.Iniciales, newFileDialog.FileName)

                                    MessageBox.Show("El archivo " + newFileDialog.FileName + " ha sido adjuntado correctamente a la factura seleccionada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    TempGridCheckMarksSelection.ClearSelection()
                                End If
                            End If
                        End If
                    Else
                        MsgBox("El archivo seleccionado no corresponde a la factura, no se encuentra el UUID: " + UUID)
                    End If

                    newFileDialog.FileName = ""
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error en AdjuntarPDFBarButtonItem_ItemClick: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Windows Form Designer generated code "

#End Region

End Class
