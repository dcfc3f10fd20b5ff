' Drives the ribbon actions over the received-invoice grid: a print preview of one checked
' document's import history, a re-check of checked invoices against SAT, payment-status changes
' and the image columns of GridView1. Every action reads the checked rows from
' TempGridCheckMarksSelection as DataRowView, by column names such as num_doc, UUID and
' FolioSeries. SAT validation loads each invoice by UUID, parses its CFDXML into a DataSet
' (Relations_CollectionChanged renames tables through DataSetCounter), asks EstatusAnteSAT, saves
' the flags, re-reads the record and passes it to ActualizaEnGuardata. Its outcome comes back
' through the form fields seActualizoEnGuardata and CanceladoEnGuardata, and PPD invoices also
' send their payment receipts in _paymentsTable through the same check.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Imports System.ComponentModel

Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.CoreFoundation
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.Satelites.eFacturas.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces
Imports LORVAVEX.MINETRA.Satelites.Contpaq.ValidaNET.Forms
Imports LORVAVEX.ProcLORVAVEX.Forms
Imports System.Xml
Imports eFacturas

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm


#Region "Menu Principal"
    ''' <summary>
    ''' Works on exactly one checked document: none exits quietly, and more than one throws an
    ''' exception that the Catch below shows as a message. Each history table is appended into dt,
    ''' which is bound to GridControl2 before GridView2's print preview opens.
    ''' </summary>
    Private Sub HistorialBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles HistorialBarButtonItem.ItemClick
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then Exit Sub
            If TempGridCheckMarksSelection.SelectedCount > 1 Then Throw New Exception("por el momento solo puedes seleccionar un comprobante.")

            Dim dt As DataTable = Nothing
            Dim oDt As DataTable

            Dim oImportCFDBAL As New Interfaces.CLS_ImportCFDBAL

            For i As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                ' Row 0 is read; the guard above leaves exactly one selected row, so the loop runs
                ' once.
                Dim UUID As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("UUID")
                oDt = oImportCFDBAL.GetImportCFDtable(UUID)
                If dt Is Nothing Then
                    ' Clone copies only the schema of the first result, so the ImportRow calls
                    ' below fill dt with its own copies of the rows.
                    dt = oDt.Clone
                End If
                For Each drows As DataRow In oDt.Rows
                    dt.ImportRow(drows)
                Next
            Next

            GridControl2.DataSource = dt
            GridView2.ShowPrintPreview()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the unbound "Image" column. Paid wins over programmed: IsPaid True gives False even
    ''' when IsProgramado is also True, programmed alone gives True, and anything else gives DBNull.
    ''' A DBNull in either source column counts as False.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        Dim IsMark As Boolean = False
        If e.Column.FieldName = "Image" AndAlso e.IsGetData Then

            Dim gv As GridView = CType(sender, GridView)
            IsMark = IIf(Not IsDBNull(CType(e.Row, DataRowView)("IsProgramado")), CType(e.Row, DataRowView)("IsProgramado"), False)

            If IIf(Not IsDBNull(CType(e.Row, DataRowView)("IsPaid")), CType(e.Row, DataRowView)("IsPaid"), False) Then
                e.Value = False
                Exit Sub
            End If

            If IsMark = True Then
                e.Value = True
                Exit Sub
            End If
            e.Value = DBNull.Value

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Runs for each relation that ReadXml adds to NewData. It suffixes the relation's name and its
    ''' child table's name with DataSetCounter and then increments the counter. For example, with
    ''' the counter at 0, a relation R with child table T becomes R0 and T0, and the next relation
    ''' gets 1, so each name differs from one relation to the next.
    ''' </summary>
    Private Sub Relations_CollectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ce As CollectionChangeEventArgs = CType(e, CollectionChangeEventArgs)
        Dim ocrel As DataRelation = Nothing
        ocrel = CType(ce.Element(), DataRelation)
        ocrel.ChildTable.TableName = ocrel.ChildTable.TableName & DataSetCounter.ToString
        ocrel.RelationName = ocrel.RelationName & DataSetCounter.ToString
        DataSetCounter += 1
    End Sub

    ''' <summary>
    ''' Checks each checked invoice against SAT. cont counts invoices SAT reports as cancelled,
    ''' contSIS counts those already cancelled in the system, and contNO counts answers that are
    ''' neither VIGENTE nor CANCELADO. Any exception ends the whole batch; the documents already
    ''' saved stay saved.
    ''' </summary>
    Private Sub btnValidarContraSAT_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnValidarContraSAT.ItemClick
        Dim cont As Integer = 0
        Dim contSIS As Integer = 0
        Dim contNO As Integer = 0
        ProgressPanel1.Visible = True
        Try
            If TempGridCheckMarksSelection.SelectedCount = 0 Then

                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.")
            Else
                If TempGridCheckMarksSelection.SelectedCount > 0 Then
                    For j As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1

                        ProgressPanel1.Description = String.Format("Validando Facturas ... {0} de {1}", (j + 1).ToString, TempGridCheckMarksSelection.SelectedCount.ToString)

                        ' DoEvents lets the progress panel repaint, because the loop runs on the
                        ' UI thread.
                        System.Windows.Forms.Application.DoEvents()

                        Dim idDoc As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(j), DataRowView)("num_doc"))
                        Dim BookID As Integer = New CLS_Book().GetID("eFact_ReceivedCFD")
                        Dim SerieFolio As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(j), DataRowView)("FolioSeries").ToString()
                        Dim UUID As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(j), DataRowView)("UUID").ToString()

                        Dim oCom As New CLS_ComprobanteBAL
                        Dim oComp As New CLS_ComprobanteInfo
                        oComp.Id = idDoc
                        oComp.ComprobanteBookId = BookID
                        oComp.FolioSeries = SerieFolio
                        ' The Id, BookId and FolioSeries set above are replaced by this lookup, so
                        ' only the UUID in the eFact_ReceivedCFD book decides which record is
                        ' checked.
                        oComp = oCom.GetComprobante(UUID, "eFact_ReceivedCFD")

                        ' A missing record, or one with Id 0, is skipped without adding to any
                        ' counter.
                        If oComp IsNot Nothing Then
                            If oComp.Id > 0 Then

                                If oComp.IsCancelled = True Then
                                    contSIS += 1
                                End If

                                Dim estadoSAT As Boolean = True

                                Dim ValidaSAT As Boolean = False

                                Dim xmlDoc As New Xml.XmlDocument()
                                Dim nodeReader As XmlReader
                                Dim NewData As New System.Data.DataSet()
                                ' The stored XML is read into a DataSet, and row 0 of its first
                                ' table supplies the total and MetodoPago values. If either value
                                ' is absent, Item throws and the Catch ends the batch.
                                xmlDoc.LoadXml(oComp.CFDXML)

                                nodeReader = New XmlNodeReader(xmlDoc)
                                ' The counter is reset so each document's suffixes start at 0. The
                                ' handler is attached to this document's own new DataSet.
                                DataSetCounter = 0
                                AddHandler NewData.Relations.CollectionChanged, AddressOf Relations_CollectionChanged
                                NewData.ReadXml(nodeReader)
                                Dim nTable As New DataTable
                                nTable = NewData.Tables(0)

                                Dim total As Decimal = CDec(nTable.Rows(0).Item("total").ToString)

                                ' Only the exact strings VIGENTE and CANCELADO count as an answer;
                                ' any other reply leaves ValidaSAT False, so the record is not
                                ' saved and contNO grows.
                                Dim RespuestaSAT = oCom.EstatusAnteSAT(oComp.EmisorRFC, oComp.ReceptorRfc, total, oComp.UUID)


                                ' For a PPD invoice, the related payment receipts are validated
                                ' before the invoice's own status is saved.
                                If nTable.Rows(0).Item("MetodoPago").ToString = "PPD" Then

                                    Me.ValidarPagosSat(oComp.UUID)

                                End If
                                If RespuestaSAT = "VIGENTE" Or RespuestaSAT = "CANCELADO" Then
                                    ValidaSAT = True

                                    If RespuestaSAT = "VIGENTE" Then
                                        estadoSAT = True
                                    End If

                                    If RespuestaSAT = "CANCELADO" Then
                                        estadoSAT = False
                                    End If

                                End If

                                If ValidaSAT = True Then

                                    ' On cancellation, the two cancel dates are stamped only when
                                    ' the matching flag was not already set, so earlier dates are
                                    ' kept.
                                    If estadoSAT = False Then
                                        cont += 1
                                        If Not oComp.isCancelledSAT Then
                                            oComp.CancelledOnSAT = Date.Now()
                                        End If
                                        If Not oComp.IsCancelled Then
                                            oComp.CancelledOn = Date.Now()
                                        End If
                                        oComp.IsCancelled = True
                                        oComp.isCancelledSAT = True

                                    End If

                                    ' A VIGENTE answer clears both cancel flags and leaves any
                                    ' stored cancel dates as they are.
                                    If estadoSAT = True Then
                                        oComp.IsCancelled = False
                                        oComp.isCancelledSAT = False

                                    End If

                                    ' SetComprobanteVigente returns a positive count when the
                                    ' record was saved. The record is then re-read so
                                    ' ActualizaEnGuardata and the Guardata save work from the
                                    ' stored state, and the outcome of ActualizaEnGuardata is read
                                    ' from the form fields right after the call.
                                    If oCom.SetComprobanteVigente(oComp) > 0 Then

                                        oComp = oCom.GetComprobante(oComp.UUID, "eFact_ReceivedCFD")
                                        Dim CanAntAct As Boolean = oComp.IsCancelled
                                        ActualizaEnGuardata(oComp)
                                        If seActualizoEnGuardata Then
                                            oComp.IsCancelledInGuardata = CanceladoEnGuardata
                                        End If

                                        oCom.SetEstatusDeComprobanteRespectoAGuardata(oComp)
                                    End If
                                Else
                                    contNO = contNO + 1
                                End If
                            End If
                        End If
                    Next j
                    ProgressPanel1.Visible = False
                    MessageBox.Show("El proceso de validación ha finalizado, se encontraron: " & vbCrLf & cont.ToString & " comprobantes cancelados en SAT." & vbCrLf & contSIS.ToString & " comprobantes cancelados en el Sistema." & vbCrLf & contNO.ToString & " comprobantes NO encontrados en el SAT." & vbCrLf & "Los comprobantes han sido actualizados en base a la información del SAT, de la siguiente manera: " & vbCrLf & cont.ToString & " comprobantes cancelados en SAT." & vbCrLf & cont.ToString & " comprobantes cancelados en el Sistema." & vbCrLf, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Informacion ", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Finally
            ProgressPanel1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
            SetProgramMessage("")
            bEnableEvents = True
            Me.Cursor = Cursors.Default
            Me.SearchBarButtonItem.PerformClick()
        End Try
    End Sub

    ''' <summary>
    ''' Matches the clicked item's caption with Nombre in dtEstados and passes that name and the
    ''' item's Id, used as the status ID, to CambiarEstatusPagado. If the name appears twice, the
    ''' second call finds the selection already cleared by the first.
    ''' </summary>
    Private Sub ButtonTEMP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        For Each dtFila As DataRow In dtEstados.Rows

            If e.Item.Caption = dtFila("Nombre").ToString Then

                Me.CambiarEstatusPagado(dtFila("Nombre").ToString(), e.Item.Id)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps Spanish month names to 1–12, ignoring case, and also accepts "february" as 2. Any other
    ''' text returns 0, and Nothing throws on ToLower.
    ''' </summary>
    Private Function GetMesNumber(ByVal MesName As String) As Integer
        Select Case MesName.ToLower
            Case "enero" : Return 1
            Case "febrero", "february" : Return 2
            Case "marzo" : Return 3
            Case "abril" : Return 4
            Case "mayo" : Return 5
            Case "junio" : Return 6
            Case "julio" : Return 7
            Case "agosto" : Return 8
            Case "septiembre" : Return 9
            Case "octubre" : Return 10
            Case "noviembre" : Return 11
            Case "diciembre" : Return 12
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Each call adds a new CheckEdit repository item, which shows the Delete image for checked
    ''' isCancelled cells. Appending Nothing to the caption leaves it unchanged, or turns a null
    ''' caption into an empty string.
    ''' </summary>
    Private Sub CreateImageColumn()
        Dim edit As RepositoryItemCheckEdit = TryCast(GridControl1.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        edit.PictureChecked = My.Resources.Resources.Delete
        edit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Custom
        With GridView1.Columns("isCancelled")
            .ColumnEdit = edit
            .Caption = CStr(.Caption & Nothing)
        End With
    End Sub

    ''' <summary>
    ''' HasAttachment cells that are checked show the attachment icon; each call adds another
    ''' repository item.
    ''' </summary>
    Private Sub CreateAttachedDocumentsColumn()
        Dim edit As RepositoryItemCheckEdit = TryCast(GridControl1.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        edit.PictureChecked = My.Resources.Resources.icon_attachment
        edit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Custom
        GridView1.Columns("HasAttachment").ColumnEdit = edit
    End Sub

    ''' <summary>
    ''' The working directory is fName up to and including its last backslash. InStrRev is 1-based,
    ''' so for C:\Apps\tool.exe it returns 8 and Substring(0, 8) gives C:\Apps\. With no backslash
    ''' it returns 0 and the directory is empty. Trim drops the trailing space when sParm is empty,
    ''' and any failure to start shows a message naming the file.
    ''' </summary>
    Public Sub startExe(ByVal fName As String, ByVal sParm As String)
        Dim oP As New Process()
        Dim startInfo As ProcessStartInfo
        Try
            Dim sTmp As String = fName
            sTmp = sTmp.Substring(0, InStrRev(sTmp, "\"))
            startInfo = New ProcessStartInfo(fName)
            startInfo.WorkingDirectory = sTmp
            startInfo.Arguments = String.Format("{0} {1} {2}", gUsuario.Login, gUsuario.Password, sParm).Trim
            oP.StartInfo = startInfo
            oP.Start()
        Catch ex As Exception
            MessageBox.Show("No fue posible ejecutar " & fName, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Re-checks against SAT every payment receipt linked to one invoice UUID, with a total of 0,
    ''' and saves the results the same way as the invoice loop. There is no Try here, so an
    ''' exception goes to the caller's Catch and ends its batch.
    ''' </summary>
    Public Sub ValidarPagosSat(UUID As String)
        Dim oCom As New CLS_ComprobanteBAL
        Dim oCompInfo As New CLS_ComprobanteInfo
        Dim EstadOriginal As Boolean = False
        Dim ActualizaEstad As Boolean = False

        Dim oBook As New CLS_Book

        ' Doubling single quotes keeps a UUID that contains an apostrophe a valid literal in the
        ' Select filter.
        Dim dtPag As DataRow() = _paymentsTable.[Select]("UUID='" + Replace(UUID, "'", "''") + "'")

        For Each dtPRow As DataRow In dtPag


            Dim estadoSAT As Boolean = True

            Dim EstatusSAT As Boolean = False

            oCompInfo.Id = CInt(dtPRow("PId").ToString)
            oCompInfo.ComprobanteBookId = CInt(dtPRow("PBookId").ToString)


            ' The PId and PBookId values set above are replaced by this lookup on PUUID.
            oCompInfo = oCom.GetComprobante(dtPRow("PUUID").ToString, "eFact_ReceivedCFD")
            ' A receipt no longer in the received book is skipped.
            If oCompInfo Is Nothing Then
                ' A fresh object is needed because the next pass assigns Id and ComprobanteBookId
                ' before the lookup, which would fail on Nothing.
                oCompInfo = New CLS_ComprobanteInfo
                Continue For
            End If


            Dim est As String = oCom.EstatusAnteSAT(oCompInfo.EmisorRFC, oCompInfo.ReceptorRfc, 0, oCompInfo.UUID)

            ' A series of PAG is saved as RECPAG by SetComprobanteVigente below.
            If oCompInfo.FolioSeries = "PAG" Then
                oCompInfo.FolioSeries = "RECPAG"
            End If
            If est = "VIGENTE" Or est = "CANCELADO" Then
                EstatusSAT = True

                If est = "VIGENTE" Then
                    estadoSAT = True
                End If

                If est = "CANCELADO" Then
                    estadoSAT = False
                End If

            End If

            If EstatusSAT = True Then
                If estadoSAT = False Then

                    If Not oCompInfo.isCancelledSAT Then
                        oCompInfo.CancelledOnSAT = Date.Now()
                    End If
                    If Not oCompInfo.IsCancelled Then
                        oCompInfo.CancelledOn = Date.Now()
                    End If
                    oCompInfo.IsCancelled = True
                    oCompInfo.isCancelledSAT = True
                Else
                    oCompInfo.IsCancelled = False
                    oCompInfo.isCancelledSAT = False

                End If

                If oCom.SetComprobanteVigente(oCompInfo) > 0 Then

                    oCompInfo = oCom.GetComprobante(oCompInfo.UUID, "eFact_ReceivedCFD")
                    ActualizaEstad = oCompInfo.IsCancelled
                    ' EstadOriginal stays False in this method, so ActualizaEnGuardata runs only
                    ' when the receipt reads back as cancelled after saving; otherwise no Guardata
                    ' state, not an earlier document's, is saved with it.
                    seActualizoEnGuardata = False
                    If EstadOriginal <> ActualizaEstad Then
                        ActualizaEnGuardata(oCompInfo)
                    End If

                    If seActualizoEnGuardata Then
                        oCompInfo.IsCancelledInGuardata = CanceladoEnGuardata
                    End If
                    oCom.SetEstatusDeComprobanteRespectoAGuardata(oCompInfo)
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Sends the acknowledgements only when ImportCFDXMLTable has at least one current row with
    ''' Imported equal to 0 or 1. Errors are shown prefixed with the method name.
    ''' </summary>
    Private Sub EviaAcuseAProveedores()
        Try
            SetProgramMessage("Enviando acuse a proveedores...")
            Dim dr As DataRow() = ImportCFDBAL.ImportCFDXMLTable.Select("Imported = 1 or Imported = 0", "", DataViewRowState.CurrentRows)
            If Not dr Is Nothing Then
                If dr.Length > 0 Then
                    ImportCFDBAL.EnviaAcuseAProveedores()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("EviaAcuseAProveedores: {0}", ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then loads each checked row by num_doc and BookId. Cancelled, paid or
    ''' programmed documents are skipped with one message each. For the others, EstadoPagado = ID is
    ''' written to the document and its linked operation, a history row is added, and the grid's
    ''' Nombre cell is updated.
    ''' </summary>
    Private Function CambiarEstatusPagado(Estatus As String, ID As Integer) As Boolean
        Dim RefreshGrid As Boolean = False
        Try
            Dim dG As New CLS_ComprobanteBAL
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [" + Estatus + "].")
            Else
                Dim BookID As Integer
                Dim dRowSel As Integer
                Dim Comprobante As CLS_ComprobanteInfo
                If MessageBox.Show("¿Desea " + Estatus + " la(s) [" + TempGridCheckMarksSelection.SelectedCount.ToString + "] factura(s) seleccionada(s)?", "Seleccione una opción", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    XtraProgressControl1.Visible = True
                    XtraProgressControl1.BringToFront()
                    XtraProgressControl1.Reset()
                    XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                    System.Windows.Forms.Application.DoEvents()
                    For I As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                        dRowSel = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("num_doc"))
                        BookID = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("BookId"))
                        Dim Serie As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("FolioSeries").ToString()
                        Dim Receiver As String = CStr(IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("Email")), "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("Email")))
                        Comprobante = New CLS_ComprobanteInfo
                        Comprobante.Id = dRowSel
                        Comprobante.ComprobanteBookId = BookID
                        Comprobante = dG.GetComprobante(Comprobante)
                        ' The series is forced to "Recibidas", so the messages below show that
                        ' series and the series lookup uses it whatever the stored value was.
                        Comprobante.FolioSeries = "Recibidas"
                        If Comprobante.IsCancelled Then
                            MessageBox.Show("El Comprobante, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf Comprobante.IsPaid Then
                            MessageBox.Show("El Comprobante, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ya ha sido [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ElseIf Comprobante.IsProgramado Then
                            MessageBox.Show("El Comprobante, Serie: " & Comprobante.FolioSeries & " Folio: " & Comprobante.FolioNumber & " ya está [Programado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dim cdao As New CLS_ComprobanteDAO
                            Dim dOpe As New CLS_OperacionInfo
                            Dim dOpeD As New CLS_OperacionDAO
                            Dim dSer As New CLS_SerieInfo
                            Dim dSerB As New CLS_SerieBAL

                            Comprobante.EstadoPagado = ID
                            ' The operation below is updated whatever ret is, but the history row
                            ' and the grid cell are only written when ret is positive.
                            Dim ret As Integer = cdao.UpdateStatusPagado2(Comprobante)

                            dSer = dSerB.GetSeriesBySerie(Comprobante.FolioSeries)

                            dOpe = dOpeD.GetOperacionByComprobante(dSer, Comprobante.OperationBookId, Comprobante.OperationId)

                            dOpe.EstadoPagado = ID

                            dOpeD.UpdateStatusPagado2(dOpe)


                            Dim dHisB As New CLS_HistorialEstatusPagadoBAL
                            Dim dHisInfo As New CLS_HistorialEstatusPagadoInfo
                            Dim dClsEstatus As New ClS_EstatusPagadoBAL

                            dHisInfo.Estatus = dClsEstatus.GetEstado(ID)
                            dHisInfo.ComprobanteBookId = BookID
                            dHisInfo.ComprobanteId = dRowSel
                            dHisInfo.UUID = Comprobante.UUID

                            ' The history row, like the grid cell update, is written only when
                            ' UpdateStatusPagado2 saved the status (ret > 0).
                            If ret > 0 Then
                                dHisB.Insert(dHisInfo)
                                ' Writing the status name into the bound row shows the new status
                                ' in the grid without a reload.
                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(I), DataRowView)("Nombre") = dHisInfo.Estatus
                                RefreshGrid = True
                            End If
                        End If
                        ' The bar steps for skipped rows too, so it reaches MaxValue after the
                        ' last row.
                        XtraProgressControl1.PerformStep()
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    XtraProgressControl1.Visible = False
                    ' The success message appears only when at least one document got a history
                    ' row.
                    If RefreshGrid Then MessageBox.Show("Comprobantes [" + Estatus + "] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("CambiarEstatusPagado: " & ex.Message)
        Finally
            ' Also runs when the user answers No, so the checks are cleared in every case.
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Function

    ''' <summary>
    ''' Scans the string from its end and prepends digits until six are kept, ignoring any other
    ''' character. "A-0012345678" gives 345678, "12-34" gives 1234, and Nothing or blank text gives
    ''' an empty string.
    ''' </summary>
    Private Function GetNumericValueString(ByVal Valor As String) As String
        Dim Ret As String = String.Empty
        If Not Valor Is Nothing AndAlso Valor.Trim <> String.Empty Then
            Dim chrs() As Char = Valor.ToCharArray
            Array.Reverse(chrs)
            For Each c As Char In chrs
                If Ret.Length < 6 AndAlso Char.IsDigit(c) Then
                    Ret = c & Ret
                End If
            Next
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Draws the "Image" column filled by GridView1_CustomUnboundColumnData: True shows the Check
    ''' image and False shows Delete. Each call adds a new repository item.
    ''' </summary>
    Private Sub CreateImageColumnPagado()
        Dim edit As RepositoryItemCheckEdit = TryCast(GridControl1.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
        edit.ImageOptions.ImageChecked = My.Resources.Resources.Check
        edit.ImageOptions.ImageUnchecked = My.Resources.Resources.Delete
        edit.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Custom
        With GridView1.Columns("Image")
            .ColumnEdit = edit
            .Caption = CStr(.Caption & Nothing)
        End With
    End Sub

End Class
