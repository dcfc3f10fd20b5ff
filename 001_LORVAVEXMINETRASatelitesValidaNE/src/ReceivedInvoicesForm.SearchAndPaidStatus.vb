' Loads the received invoices of one month into a grid, with each invoice's payments as a child
' table, and handles the ribbon actions on those rows. The search fills the field _paymentsTable
' and binds a DataSet of two tables, "Compr" for invoices and "Pag" for payments, linked by UUID.
' The scanner launch and the exports are wrapped in the bEnableEvents flag, which is cleared while
' one runs and restored in Finally, so a second click is ignored. The three status actions work on
' the rows checked in TempGridCheckMarksSelection. Each reloads the invoice through a
' CLS_ComprobanteBAL, saves it with PagaComprobante, and only on a positive result writes a
' history entry and patches the grid row, then clears the checks.
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Facturak
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Welnenor
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.Reportes
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.EVRERA.Satelites
Imports LORVAVEX.MINETRA.Satelites.Facturak
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Entities
Imports LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms

Partial Public Class ReceivedInvoicesForm
    Inherits eBookGeneralRibbonForm

    ' Declarar el objeto TempGridCheckMarksSelection

    Private Sub SearchSimpleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchBarButtonItem.Click
        ' Runs on SearchBarButtonItem.Click. It checks the period, loads the month's invoices with
        ' the loader chosen by the general configuration, applies user access, and moves payment
        ' documents out of the invoice table. It then builds the payments table and binds the
        ' result. Every Exit Sub inside the Try still runs the Finally block, so the columns are
        ' refitted even when the search stops early.
        Try
            Dim FacturakComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL With {
                .ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
            }

            ' The general configuration is read on every search. A missing record, or one with Id
            ' 0 or less, stops the search with a warning.
            Dim GeneralConfigInfo As CLS_GeneralConfigInfo = (New Facturak.BusinessLayer.CLS_GeneralConfigBAL).LoadGeneralConfiguracion

            ' EditValue is converted implicitly to Integer. An empty or non-numeric value throws,
            ' and the Catch turns that into a message box.
            Dim year As Integer = Me.YearBarEditItem.EditValue
            Dim month As Integer = GetMesNumber(Me.MonthBarEditItem.EditValue.ToString)

            ' Only the lower bound is tested here: 2008 stops the search and 2009 passes.
            If year <= 2008 Then
                MessageBox.Show("Especifique un año valido dentro del rango [2009-2050]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' GetMesNumber turns the month text into a number, and any result of 0 or less is
            ' rejected.
            If month <= 0 Then
                MessageBox.Show("Especifique un mes dentro del rango [enero-diciembre]", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim DT As DataTable = Nothing

            ' The configuration flag chooses the source. With IsDigitalizadorValidaNET set, the
            ' local Facturak BAL built with the system connection string calls
            ' GetComprobantesTableEx1. Otherwise the form's own ComprobanteBAL calls
            ' GetComprobantesTable. Both use the same table name and period.
            If Not IsNothing(GeneralConfigInfo) AndAlso GeneralConfigInfo.Id > 0 Then
                If GeneralConfigInfo.IsDigitalizadorValidaNET Then
                    DT = FacturakComprobanteBAL.GetComprobantesTableEx1("eFact_ReceivedCFD", year, month)
                Else
                    DT = Me.ComprobanteBAL.GetComprobantesTable("eFact_ReceivedCFD", year, month)
                End If
            Else
                MessageBox.Show("No se encontró la configuración general del proyecto.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The login is compared after ToUpper, so "adminsis" also skips the filter. Every
            ' other user gets the table passed through AccessControlUser, and a Nothing result
            ' ends the search at the next check, leaving the grid as it was.
            If LORVAVEX.EVRERA.GLOBAL.gUsuario.Login.ToUpper <> "ADMINSIS" Then
                DT = AccessControlUser(DT)
            End If

            If DT Is Nothing Then Exit Sub


            ' Rows whose FolioSeries is exactly "PAG" are payment documents. They are collected
            ' here for removal and are kept out of the UUID list.
            Dim PaymentRows = New List(Of DataRow)

            Dim UUIDList As String = String.Empty
            ' Every other row adds its UUID to a quoted, comma-separated list, for example two
            ' invoices give 'U1','U2'. With no invoice rows the list stays empty.
            If DT.Rows.Count > 0 Then
                For Each r As DataRow In DT.Rows
                    If r.Item("FolioSeries").ToString = "PAG" Then
                        PaymentRows.Add(r)
                    ElseIf UUIDList = String.Empty Then
                        UUIDList = String.Format("'{0}'", r.Item("UUID").ToString)
                    Else
                        UUIDList &= String.Format(",'{0}'", r.Item("UUID").ToString)
                    End If
                Next
            End If

            ' The payments found for the listed invoices, in the received direction, replace the
            ' form field _paymentsTable, which is then extended and bound below.
            _paymentsTable = (New Facturak.BusinessLayer.Complementos.CLS_RecepcionPagosBAL).GetComprobantesByUUIDs(UUIDList, Facturak.CLS_ComprobanteInfo.eCFDDirection.CfdRecibidos)

            'Eliminar los Pagos de la tabla que carga las facturas del año y mes seleccionado
            For Each r As DataRow In PaymentRows
                DT.Rows.Remove(r)
            Next

            ' If the lookup returned a table without columns, the schema is built by hand. This
            ' way the UUID Select, NewRow and the relation below find the columns they use.
            If _paymentsTable.Columns.Count = 0 Then
                'Columnas del DataTable que se conforma
                _paymentsTable.Columns.Add("UUID", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("PUUID", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("PFecha", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("PImporte", Type.GetType("System.Decimal"))
                _paymentsTable.Columns.Add("FolioSeries", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("FolioNumber", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("IsCancelled", Type.GetType("System.Boolean"))
                _paymentsTable.Columns.Add("PBookId", Type.GetType("System.String"))
                _paymentsTable.Columns.Add("PId", Type.GetType("System.String"))
            End If

            ' The filter keeps version 3.3 invoices with MetodoDePago PUE issued in the chosen
            ' period. For example, year 2020 and month 3 give "year(InvoiceDate)=2020 and
            ' month(InvoiceDate)=3".
            Dim fil As String = $"Version = '3.3' and MetodoDePago = 'PUE' and (year(InvoiceDate)={year} and month(InvoiceDate)={month})"

            Dim DTPUE = FacturakComprobanteBAL.GetDBTable("eFact_SRecibidas09", "UUID", fil)

            ' A PUE invoice that has no payment row gets one made from the invoice itself: its
            ' UUID, InvoiceDate as PFecha, Total as PImporte, and IsCancelled False. The remaining
            ' payment columns stay DBNull.
            For Each r As DataRow In DTPUE.Rows
                Dim PaymentMatches = _paymentsTable.Select($"UUID = '{r("UUID")}'")

                'Si no existe en la tabla de pagos, se agrega
                If PaymentMatches IsNot Nothing AndAlso PaymentMatches.Count > 0 Then Continue For

                ' Only invoices still present in DT are used. A UUID dropped by the access filter,
                ' or one of the removed PAG rows, gets no payment row.
                Dim InvoiceMatches = DT.Select($"UUID = '{r("UUID")}'")
                'Si existe se agrega a la tabla de pagos
                If InvoiceMatches IsNot Nothing AndAlso InvoiceMatches.Count > 0 Then
                    Dim dr As DataRow = _paymentsTable.NewRow()
                    dr("UUID") = InvoiceMatches(0)("UUID")
                    dr("PFecha") = InvoiceMatches(0)("InvoiceDate")
                    dr("PImporte") = InvoiceMatches(0)("Total")
                    dr("IsCancelled") = False

                    _paymentsTable.Rows.Add(dr)
                End If
            Next

            ' These names are how the tables are later looked up in ds.Tables, for example "Compr"
            ' when binding the grid.
            DT.TableName = "Compr"    '//Facturas
            _paymentsTable.TableName = "Pag"     '//Pagos

            Dim ds As New DataSet("Comp")
            ds.Tables.Add(DT)
            ds.Tables.Add(_paymentsTable)

            ' The relation is parent DT.UUID to child _paymentsTable.UUID, with createConstraints
            ' False. Payment rows therefore need no matching invoice, and invoice UUIDs need not
            ' be unique.
            Dim relPagos As New DataRelation("Pagos", DT.Columns("UUID"), _paymentsTable.Columns("UUID"), False)

            ds.Relations.Add(relPagos)

            Dim TableComprobante As DataTable = ds.Tables("Compr")
            ' The grid shows the table's own view (set once the table is in the DataSet, which
            ' renews that view): sorted, and restricted to the view's series.
            Dim dv As DataView = TableComprobante.DefaultView

            ' The sort is by FolioSeries first and then FolioNumber as text. Payment rows were
            ' removed earlier, so only invoices are sorted.
            dv.Sort = "FolioSeries,FolioNumber"

            ' ViewSeries is placed unchanged inside the IN list, so it must already be a quoted
            ' list such as 'A','B'. An empty value leaves every series visible.
            If Me.ViewSeries <> "" Then dv.RowFilter = String.Format("FolioSeries in ({0})", Me.ViewSeries)

            ' Permissions are applied to the invoice table before it is bound to the grid.
            LoadUserPermissionsBuzon(TableComprobante)
            Me.GridControl1.DataSource = ds.Tables("Compr")

            ' DataSource was just set to the invoice table, so the acknowledgment button is
            ' enabled whenever the search reaches this point.
            If Not IsNothing(Me.GridControl1.DataSource) Then
                Me.EnviaAcuseBarButtonItem.Enabled = True
            Else
                Me.EnviaAcuseBarButtonItem.Enabled = False

            End If

        Catch ex As Exception
            ' Any failure in the search, including a query or conversion error, only shows the
            ' exception text. The grid keeps whatever it had before.
            MessageBox.Show(ex.Message)
        Finally
            Me.GridView1.OptionsView.ColumnAutoWidth = False
            Me.GridView1.BestFitColumns()
        End Try
    End Sub

    ''' <summary>
    ''' Sends the focused row to the external scanner program. If the grid is empty or no row is
    ''' focused, nothing is sent.
    ''' </summary>
    Private Sub DigitalizacionBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles DigitalizacionBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                If GridView1.RowCount > 0 AndAlso Not GridView1.GetFocusedRow Is Nothing Then
                    ' The focused row is read as a DataRowView. The columns EmisorRFC,
                    ' FolioNumber, CVE_BLOQ, NUM_DOC and UUID must all exist in the bound table,
                    ' or the Catch reports the error.
                    Dim EmisorRFC As String = TryCast(Me.GridView1.GetFocusedRow, DataRowView)("EmisorRFC").ToString
                    Dim FolioNumber As String = TryCast(Me.GridView1.GetFocusedRow, DataRowView)("FolioNumber").ToString
                    Dim tipo As String = "FactRecibidas"

                    Dim CVE_BLOQ As String = TryCast(Me.GridView1.GetFocusedRow, DataRowView)("CVE_BLOQ").ToString
                    Dim NUM_DOC As String = TryCast(Me.GridView1.GetFocusedRow, DataRowView)("NUM_DOC").ToString
                    Dim UUID As String = TryCast(Me.GridView1.GetFocusedRow, DataRowView)("UUID").ToString()

                    SetProgramMessage("Espere un momento por favor...")

                    ' Only the first run of digits in the folio is kept, for example "A-00123"
                    ' becomes "00123".
                    FolioNumber = System.Text.RegularExpressions.Regex.Match(FolioNumber, "\d+").Value

                    ' A folio with no digits, or only zeros, gives Val 0. The number is then taken
                    ' from the UUID through GetNumericValueString.
                    If Val(FolioNumber) = 0 Then
                        FolioNumber = GetNumericValueString(UUID)
                    End If

                    Dim Digis() = {LORVAVEX.EVRERA.GLOBAL.gUsuario.Login, LORVAVEX.EVRERA.GLOBAL.gUsuario.Password, "VISOR", EmisorRFC, tipo, FolioNumber, CVE_BLOQ, NUM_DOC}
                    ' Only items 2 to 7 of the array go into this argument string, for example
                    ' "VISOR RFC FactRecibidas 123 CVE 45"; startExe puts login and password
                    ' before it, as the scanner program signs in with them.
                    startExe("InterfazDigitalizador", String.Format("{2} {3} {4} {5} {6} {7}", Digis))
                End If

            Catch ex As Exception
                MessageBox.Show(String.Format("DigitalizacionBarButtonItem_ItemClick: {0}", ex.Message))
            Finally
                ' The status text, the event flag and the cursor are restored in Finally, so a
                ' failed launch does not leave later clicks blocked.
                Me.SetProgramMessage("")
                Me.bEnableEvents = True

                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the XML of the rows checked in TempGridCheckMarksSelection. It has the same re-entry
    ''' guard and cleanup as the scanner action.
    ''' </summary>
    Private Sub ExportXmlBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportXmlBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Exportando el xml de las facturas seleccionadas...")
                InvoiceFunctions.ExportXML(TempGridCheckMarksSelection)

            Catch ex As Exception
                MessageBox.Show(String.Format("ExportarXMLBarLargeButtonItem_ItemClick: {0}", ex.Message))
            Finally
                Me.SetProgramMessage("")
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the PDF of the checked rows as received documents. An error is shown with its
    ''' message, and the flag and cursor are restored in Finally.
    ''' </summary>
    Private Sub ExportPdfBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportPdfBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                SetProgramMessage("Intentando exportar el pdf de las facturas seleccionadas...")
                InvoiceFunctions.ExportPDF(TempGridCheckMarksSelection, Facturak.CLS_ComprobanteInfo.eCFDDirection.CfdRecibidos)

            Catch ex As Exception
                MessageBox.Show(String.Format("BarLargeButtonItemExportarPDF_ItemClick: {0}", ex.Message))
            Finally
                Me.SetProgramMessage("")
                Me.bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

#Region "Programar"

    'Programar un Pago
    Private Sub IsProgramadoBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iProgramado.ItemClick
        ' isModified becomes True once any row is saved, so the success message appears only once
        ' and only if something changed.
        Dim isModified As Boolean = False
        Try
            ' This local BAL has the same name as the form member used by the search, so this
            ' method uses the new instance, which has no connection string set here.
            Dim ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
            ' Both the early Exit Sub and the No answer still reach Finally, so the checks are
            ' cleared in every case.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Programar Pago].")
                Exit Sub
            End If
            If MessageBox.Show("¿Desea Programar la(s) [" & _
                                     TempGridCheckMarksSelection.SelectedCount.ToString & _
                                     "] factura(s) seleccionada(s) para pago?", "Seleccione una opción", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()
                XtraProgressControl1.Reset()
                ' The progress bar counts one step per checked row, and DoEvents lets it repaint
                ' during the loop.
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                System.Windows.Forms.Application.DoEvents()
                Dim i As Integer
                Dim Comprobante As Facturak.CLS_ComprobanteInfo
                For i = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    ' num_doc becomes the record Id and BookId the book key. A DBNull in either
                    ' makes CInt throw, and the Catch then ends the whole loop, leaving the later
                    ' rows unprocessed.
                    Dim ComprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc"))
                    Dim ComprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("BookId"))
                    Dim SerieC As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                    Dim ComprobanteEmail As String = IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email")) = True, "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email"))
                    Comprobante = New Facturak.CLS_ComprobanteInfo
                    Comprobante.Id = ComprobanteId
                    Comprobante.ComprobanteBookId = ComprobanteBookId
                    ' The invoice is reloaded from storage, and the returned object replaces the
                    ' one holding only the keys.
                    Comprobante = ComprobanteBAL.GetComprobante(Comprobante)
                    'El folio de Editables es vacio, entonces mandarlo a llamar
                    Comprobante.FolioSeries = "Recibidas"
                    ' The checks run in order: cancelled, then paid, then already scheduled. The
                    ' first match only shows a notice for that invoice and moves on. Because
                    ' FolioSeries was set just above, each notice shows "Recibidas" as the series.
                    If Comprobante.IsCancelled = True Then
                        MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries +
                                        " Folio: " + Comprobante.FolioNumber + " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ElseIf Comprobante.IsPaid = True Then
                        MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries +
                                        " Folio: " + Comprobante.FolioNumber + " ya ha sido [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ElseIf Comprobante.IsProgramado = True Then
                        MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries +
                                        " Folio: " + Comprobante.FolioNumber + " ya está [Programado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Scheduling pairs EstadoPagado 1 with the history status GetEstado(1).
                        ' The record's IsPaid is left as loaded, while the grid row gets IsPaid 0.
                        Comprobante.IsProgramado = True
                        Comprobante.EstadoPagado = 1
                        Dim Guardado As Integer = ComprobanteBAL.PagaComprobante(Comprobante)
                        Dim Historial As New CLS_HistorialEstatusPagadoBAL
                        Dim Hist As New CLS_HistorialEstatusPagadoInfo
                        Dim EstatusPagado As New Facturak.ClS_EstatusPagadoBAL
                        Hist.Estatus = EstatusPagado.GetEstado(1)
                        Hist.ComprobanteBookId = ComprobanteBookId
                        Hist.ComprobanteId = ComprobanteId
                        Hist.UUID = Comprobante.UUID
                        ' The history entry and the grid row update are written only when the
                        ' status was saved (Guardado > 0).
                        If Guardado > 0 Then
                            Historial.Insert(Hist)
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsProgramado") = 1
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Nombre") = Hist.Estatus
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsPaid") = 0
                            isModified = True
                        End If
                    End If
                    ' The progress bar steps for every row, whether it was saved, skipped or
                    ' refused.
                    XtraProgressControl1.PerformStep()
                    System.Windows.Forms.Application.DoEvents()
                Next
                XtraProgressControl1.Visible = False
                If isModified Then
                    MessageBox.Show("Comprobantes [Programado] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("IsProgramadoBarButtonItem_ItemClick: " + ex.Message)
        Finally
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    'Pagar
    Private Sub IsPaidBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iPagado.ItemClick
        ' Marks the checked invoices as paid. It follows the same flow as scheduling with state 2,
        ' but a scheduled invoice is accepted, so scheduled rows turn into paid ones.
        Dim isModified As Boolean = False
        Try
            Dim ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
            ' An empty selection exits early, and Finally still clears the checks and hides the
            ' progress bar.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento para [Pagar].")
                Exit Sub
            End If
            If MessageBox.Show("¿Desea Pagar la(s) [" & _
                                     TempGridCheckMarksSelection.SelectedCount.ToString & _
                                     "] factura(s) seleccionada(s)?", "Seleccione una opción", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()
                XtraProgressControl1.Reset()
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                System.Windows.Forms.Application.DoEvents()
                Dim i As Integer
                Dim Comprobante As Facturak.CLS_ComprobanteInfo
                For i = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    Dim ComprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc"))
                    Dim ComprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("BookId"))
                    Dim SerieC As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                    Dim ComprobanteEmail As String = IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email")) = True, "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email"))
                    Comprobante = New Facturak.CLS_ComprobanteInfo
                    Comprobante.Id = ComprobanteId
                    Comprobante.ComprobanteBookId = ComprobanteBookId
                    Comprobante = ComprobanteBAL.GetComprobante(Comprobante)
                    'El folio de Editables es vacio, entonces mandarlo a llamar
                    Comprobante.FolioSeries = "Recibidas"
                    ' Only cancelled and already paid invoices are refused here. Each refusal
                    ' shows a notice and the loop goes on to the next row.
                    If Comprobante.IsCancelled = True Then
                        MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries +
                                        " Folio: " + Comprobante.FolioNumber + " está Cancelado.", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Comprobante.IsPaid = True Then
                        MessageBox.Show("El Comprobante, Serie: " + Comprobante.FolioSeries +
                                        " Folio: " + Comprobante.FolioNumber + " ya está [Pagado].", "Presione el botón para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Only IsPaid is set on the record, while the grid row gets IsPaid 1 and
                        ' IsProgramado 0, along with the state name from GetEstado(2).
                        Comprobante.IsPaid = True
                        Comprobante.EstadoPagado = 2
                        Dim Guardado As Integer = ComprobanteBAL.PagaComprobante(Comprobante)
                        Dim Historial As New CLS_HistorialEstatusPagadoBAL
                        Dim Hist As New CLS_HistorialEstatusPagadoInfo
                        Dim EstatusPagado As New Facturak.ClS_EstatusPagadoBAL
                        Hist.Estatus = EstatusPagado.GetEstado(2)
                        Hist.ComprobanteBookId = ComprobanteBookId
                        Hist.ComprobanteId = ComprobanteId
                        Hist.UUID = Comprobante.UUID
                        ' A result of 0 or less leaves the grid row and the history unchanged. The
                        ' row still counts as a progress step.
                        If Guardado > 0 Then
                            Historial.Insert(Hist)
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsPaid") = 1
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Nombre") = Hist.Estatus
                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsProgramado") = 0
                            isModified = True
                        End If
                    End If
                    XtraProgressControl1.PerformStep()
                    System.Windows.Forms.Application.DoEvents()
                Next
                XtraProgressControl1.Visible = False
                If isModified Then
                    MessageBox.Show("Comprobantes [Pagados] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("IsPaidBarButtonItem_ItemClick: " + ex.Message)
        Finally
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

    'Remover estatus programado
    Private Sub IsCancelEstatusPaid_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles iCancelEstatusPaid.ItemClick
        ' Clears the payment status of every checked invoice. Unlike the other two actions, it
        ' does not check whether an invoice is cancelled, paid or scheduled.
        Dim isModified As Boolean = False
        Try
            Dim ComprobanteBAL As New Facturak.BusinessLayer.CLS_ComprobanteBAL
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ningun Documento.")
                Exit Sub
            End If
            If MessageBox.Show("¿Desea Remover el estatus programado de la(s) [" & _
                                     TempGridCheckMarksSelection.SelectedCount.ToString & _
                                     "] factura(s) seleccionada(s)?", "Seleccione una opción", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                XtraProgressControl1.Visible = True
                XtraProgressControl1.BringToFront()
                XtraProgressControl1.Reset()
                XtraProgressControl1.MaxValue = TempGridCheckMarksSelection.SelectedCount
                System.Windows.Forms.Application.DoEvents()
                Dim i As Integer
                Dim Comprobante As Facturak.CLS_ComprobanteInfo
                For i = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    Dim ComprobanteId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc"))
                    Dim ComprobanteBookId As Integer = CInt(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("BookId"))
                    Dim SerieC As String = TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("FolioSeries").ToString
                    Dim ComprobanteEmail As String = IIf(IsDBNull(TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email")) = True, "", TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email"))
                    Comprobante = New Facturak.CLS_ComprobanteInfo
                    Comprobante.Id = ComprobanteId
                    Comprobante.ComprobanteBookId = ComprobanteBookId
                    Comprobante = ComprobanteBAL.GetComprobante(Comprobante)
                    'El folio de Editables es vacio, entonces mandarlo a llamar
                    Comprobante.FolioSeries = "Recibidas"
                    ' The record gets all three flags cleared and EstadoPagado 0. The history
                    ' entry, however, takes its status from GetEstado(3).
                    Comprobante.IsProgramado = False
                    Comprobante.EstadoPagado = 0
                    Comprobante.IsPaid = False
                    Dim Guardado As Integer = ComprobanteBAL.PagaComprobante(Comprobante)
                    Dim Historial As New CLS_HistorialEstatusPagadoBAL
                    Dim Hist As New CLS_HistorialEstatusPagadoInfo
                    Dim EstatusPagado As New Facturak.ClS_EstatusPagadoBAL

                    'Lo dejo sin estatus
                    Hist.Estatus = EstatusPagado.GetEstado(3)

                    Hist.ComprobanteBookId = ComprobanteBookId
                    Hist.ComprobanteId = ComprobanteId
                    Hist.UUID = Comprobante.UUID
                    ' On a successful save, the grid row loses both flags and its status name is
                    ' set to an empty string rather than the history status.
                    If Guardado > 0 Then
                        Historial.Insert(Hist)
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsProgramado") = 0
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Nombre") = ""
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IsPaid") = 0
                        isModified = True
                    End If
                    XtraProgressControl1.PerformStep()
                    System.Windows.Forms.Application.DoEvents()
                Next
                XtraProgressControl1.Visible = False
                If isModified = True Then
                    MessageBox.Show("Estatus [Actualizado] correctamente", "Presione el boton para continuar", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("IsCancelEstatusPaid_ItemClick: " + ex.Message)
        Finally
            ' The progress bar is hidden and the checks are cleared even when a row throws in the
            ' middle of the loop.
            XtraProgressControl1.Visible = False
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

#End Region

    Private Sub CbbBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles CbbBarButtonItem.ItemClick

    End Sub

    ''' <summary>
    ''' Opens the grid's find panel so the user can search the rows already loaded, without querying
    ''' again.
    ''' </summary>
    Private Sub SearchBarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles SearchBarButtonItem1.ItemClick
        Me.GridView1.ShowFindPanel()
    End Sub
End Class
