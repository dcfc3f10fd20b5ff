' Sends the invoices checked in the received-invoices grid to an external interface, one call per
' invoice, and records each reply. Both ribbon handlers run the same sequence and differ only in
' the REPO flag they send. They gather the checked num_doc values and load all matching stored
' XMLs in one query. Then, for each row, they build a parameter dictionary, call
' ConnectionWelnenor on the connector, write the returned status to the database and the grid row,
' and save a log entry through the bitacora business object. An exception in any row ends the
' whole batch, and rows already processed keep their updates.
Imports DevExpress.XtraBars
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.TestConnectionSAP.Utils
Imports System.Linq


Partial Public Class ReceivedInvoicesForm
	Inherits eBookGeneralRibbonForm


	''' <summary>
	''' Handles the button that sends with REPO set to "X". It reads every value from the rows
	''' checked in TempGridCheckMarksSelection, so at least one row must be checked; with none
	''' checked the loops do not run and only the completion message appears.
	''' </summary>
	Private Sub BarButtonItemInterfaseVNERPREPO_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemVNERPREPO.ItemClick

		Try
			' This instance is replaced by the LoadBitacoraInterfase result for each row that gets
			' a complete reply, so this initial value is only a placeholder.
			Dim Bitacoraobjinfo As New CLS_BitacoraInterfaseVNERP_Info()
			Dim bitacorabal As New CLS_BitacoraInterfaseVNERP_BAL()

			Dim docsFacturas As String = String.Empty
			' Builds a comma-separated num_doc list with no trailing separator, e.g. checked rows
			' 15, 22 and 31 give "15, 22, 31", which getXMLsTable uses to fetch every XML in a
			' single query.
			For row = 0 To TempGridCheckMarksSelection.SelectedCount - 1
				docsFacturas &= $"{TryCast(TempGridCheckMarksSelection.GetSelectedRow(row), DataRowView)("num_doc")}{If(row = TempGridCheckMarksSelection.SelectedCount - 1, "", ", ")}"
			Next

			Dim xmls_Facturas As DataTable = ComprobanteBAL.getXMLsTable("eFact_ReceivedCFD", docsFacturas)
            ' One connector instance is created per click and reused for every row in the loop
            ' below.
            Dim o_sap As New LorvavexSAP.Connection.Sap.Core.SapConfig.SAPConnectorInterface()

            ' Rows are processed strictly in selection order, and the index RowFact must match the
            ' order used to build docsFacturas only for lookup, since XMLs are matched by NUM_DOC
            ' rather than position.
            For RowFact = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    ' The filter relies on the grid's num_doc value. If no XML row matches,
                    ' cfdXML(0) throws, and the rethrow below stops the whole batch.
                    Dim cfdXML = xmls_Facturas.Select($"NUM_DOC = {TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("num_doc")}")

                    Dim dc_sap As IDictionary(Of String, Object)
                    ' TOTAL and IVA are parsed with Double.Parse, which follows the current
                    ' culture, then rounded to two places, e.g. "1234.567" becomes 1234.57. A
                    ' non-numeric or empty cell throws and stops the batch.
                    dc_sap = New Dictionary(Of String, Object) From {{"DOCUMENT", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia").ToString},
                                                                    {"UUID", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("UUID").ToString},
                                                                    {"TOTAL", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Total").ToString()), 2)},
                                                                    {"RFC", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("EmisorRFC").ToString},
                                                                    {"IVA", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("IVA").ToString()), 2)},
                                                                    {"CP", ""},
                                                                    {"XML", cfdXML(0)("CFDXML")},
                                                                    {"USER_MINETRA", PROCNASA.GLOBAL.gUsuario.Login.ToString()},
                                                                    {"MAIL", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Email").ToString()},
                                                                    {"REPO", "X"}}

                    ' These names are passed with the parameters to tell the remote call which
                    ' values to return. The reply handling below reads ESTATUS, MENSAJE and
                    ' FACTURA.
                    Dim exportNames As IList(Of String) = New List(Of String) From {"ESTATUS", "FEC_PAGO", "PAGO", "FP", "ACP", "FACTURA"}

                    Dim response = o_sap.ConnectionWelnenor(
                        dc_sap,
                        exportNames
                    )
                    ' A Nothing reply skips the row without any message or database change, and
                    ' the loop moves on.
                    If response IsNot Nothing Then
                        ' An ERROR key in the reply is raised as an exception, so the outer
                        ' handler shows its text and no further rows are sent.
                        If response.ContainsKey("ERROR") Then
                            Throw New Exception(CStr(response("ERROR")))
                        Else
                            ' All three keys must be present before anything is written. If any
                            ' key is missing, only a message box appears and the loop continues
                            ' with the next row.
                            If response.ContainsKey("ESTATUS") AndAlso response.ContainsKey("MENSAJE") AndAlso response.ContainsKey("FACTURA") Then
                                Dim num_doc = TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("num_doc")
                                ' The status is saved to the database first and then copied into
                                ' the grid row, so the grid shows the same values that were
                                ' persisted.
                                ComprobanteBAL.UpdateMensaje("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("ESTATUS")))
                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Respuesta") = response("MENSAJE")
                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Mensaje") = response("ESTATUS")
                                ' The comparison is exact and case-sensitive. Only the literal
                                ' "OK" stores FACTURA as the new reference; any other status
                                ' stores MENSAJE as the response text instead.
                                If response("ESTATUS").ToString().Equals("OK") Then
                                    m_ComprobanteBAL.UpdateReferencia("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("FACTURA")))
                                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia") = response("FACTURA")
                                Else
                                    ComprobanteBAL.UpdateRespuesta("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("MENSAJE")))
                                End If
                                UtilApp.WriteTxtFile("registro de bitacora:")
                                Dim referencia = ""
                                Dim uuid = ""
                                ' Referencia is read after the update above, so on an "OK" status
                                ' the log carries the new FACTURA value. If the cell holds DBNull,
                                ' CStr throws, and the empty-string default is kept.
                                Try
                                    referencia = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia"))
                                Catch ex As Exception
                                End Try
                                Try
                                    uuid = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("UUID"))
                                Catch ex As Exception
                                End Try

                                ' The log entry is built from the row's reference, its UUID and
                                ' the returned ESTATUS, stamped with the local time of the call.
                                Bitacoraobjinfo = o_sap.LoadBitacoraInterfase(
                                    "Intento de envio a interrfase",
                                    referencia,
                                    uuid,
                                    "",
                                    CStr(response("ESTATUS")),
                                    Date.Now,
                                    ""
                                )
                                UtilApp.WriteTxtFile("guardando bitacora:")
                                ' The save happens once per row, so a log entry exists only for
                                ' rows whose reply had all three keys.
                                bitacorabal.Save(Bitacoraobjinfo)
                                UtilApp.WriteTxtFile("bitacora registrada:")
                            Else
                                MessageBox.Show("Favor de revisar archivo Log los parametros de respuesta Incompleto")
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Only the message text is carried on; the original exception type is
                    ' replaced, and the outer handler receives a plain Exception.
                    Throw New Exception(ex.Message)
                End Try
            Next
            ' Reached only when every row finished without an exception, including rows skipped
            ' for a Nothing or incomplete reply.
            MessageBox.Show("Se finalizo el proceso en envío a interfase.")
			TempGridCheckMarksSelection.ClearSelection()
		Catch ex As Exception
			MessageBox.Show("Error: " & ex.Message)
		Finally
			' Runs on both success and failure, so the checkmarks are always removed after a
			' click, even when the batch stopped partway.
			TempGridCheckMarksSelection.ClearSelection()
		End Try
	End Sub

	''' <summary>
	''' Handles the button that sends with REPO set to "V". Apart from that flag, it repeats the
	''' previous handler step for step, so any change to one must be made in the other to keep them
	''' consistent.
	''' </summary>
	Private Sub BarButtonItemVNERPREPOV_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemVNERPREPOV.ItemClick

		Try
			Dim Bitacoraobjinfo As New CLS_BitacoraInterfaseVNERP_Info()
			Dim bitacorabal As New CLS_BitacoraInterfaseVNERP_BAL()

			Dim docsFacturas As String = String.Empty
			For row = 0 To TempGridCheckMarksSelection.SelectedCount - 1
				docsFacturas &= $"{TryCast(TempGridCheckMarksSelection.GetSelectedRow(row), DataRowView)("num_doc")}{If(row = TempGridCheckMarksSelection.SelectedCount - 1, "", ", ")}"
			Next

			' As in the "X" handler, all XMLs for the checked rows are loaded at once, before any
			' row is sent.
			Dim xmls_Facturas As DataTable = ComprobanteBAL.getXMLsTable("eFact_ReceivedCFD", docsFacturas)
            Dim o_sap As New LorvavexSAP.Connection.Sap.Core.SapConfig.SAPConnectorInterface()

            For RowFact = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    ' The first matching XML row feeds the XML parameter. An empty match result
                    ' ends the whole batch through the rethrow below.
                    Dim cfdXML = xmls_Facturas.Select($"NUM_DOC = {TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("num_doc")}")

                    Dim dc_sap As IDictionary(Of String, Object)
                    dc_sap = New Dictionary(Of String, Object) From {{"DOCUMENT", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia").ToString},
                                                                    {"UUID", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("UUID").ToString},
                                                                    {"TOTAL", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Total").ToString()), 2)},
                                                                    {"RFC", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("EmisorRFC").ToString},
                                                                    {"IVA", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("IVA").ToString()), 2)},
                                                                    {"CP", ""},
                                                                    {"XML", cfdXML(0)("CFDXML")},
                                                                    {"USER_MINETRA", PROCNASA.GLOBAL.gUsuario.Login.ToString()},
                                                                    {"MAIL", TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Email").ToString()},
                                                                    {"REPO", "V"}}

                    ' Requests the same return values as the "X" handler, so replies are
                    ' interpreted identically for both REPO values.
                    Dim exportNames As IList(Of String) = New List(Of String) From {"ESTATUS", "FEC_PAGO", "PAGO", "FP", "ACP", "FACTURA"}

                    Dim response = o_sap.ConnectionWelnenor(
                        dc_sap,
                        exportNames
                    )
                    If response IsNot Nothing Then
                        If response.ContainsKey("ERROR") Then
                            Throw New Exception(CStr(response("ERROR")))
                        Else
                            If response.ContainsKey("ESTATUS") AndAlso response.ContainsKey("MENSAJE") AndAlso response.ContainsKey("FACTURA") Then
                                Dim num_doc = TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("num_doc")
                                ComprobanteBAL.UpdateMensaje("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("ESTATUS")))
                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Respuesta") = response("MENSAJE")
                                TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Mensaje") = response("ESTATUS")
                                ' An "OK" status replaces the grid's Referencia with FACTURA. That
                                ' new value is what the log entry below records.
                                If response("ESTATUS").ToString().Equals("OK") Then
                                    m_ComprobanteBAL.UpdateReferencia("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("FACTURA")))
                                    TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia") = response("FACTURA")
                                Else
                                    ComprobanteBAL.UpdateRespuesta("eFact_ReceivedCFD", CType(num_doc, Integer), CStr(response("MENSAJE")))
                                End If
                                UtilApp.WriteTxtFile("registro de bitacora:")
								Dim referencia = ""
								Dim uuid = ""
								' A failed cast leaves referencia empty rather than stopping the
								' row, so the log entry is still saved.
								Try
									referencia = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("Referencia"))
								Catch ex As Exception
								End Try
								Try
									uuid = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(RowFact), DataRowView)("UUID"))
								Catch ex As Exception
								End Try


								Bitacoraobjinfo = o_sap.LoadBitacoraInterfase(
                                    "Intento de envio a interrfase",
                                    referencia,
                                    uuid,
                                    "",
                                    CStr(response("ESTATUS")),
                                    Date.Now,
                                    ""
                                )
                                UtilApp.WriteTxtFile("guardando bitacora:")
                                bitacorabal.Save(Bitacoraobjinfo)
                                UtilApp.WriteTxtFile("bitacora registrada:")

                            Else
                                MessageBox.Show("Favor de revisar archivo Log los parametros de respuesta Incompleto")
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' This rethrow aborts the remaining rows, and the outer catch shows the text
                    ' prefixed with "Error: ".
                    Throw New Exception(ex.Message)
                End Try
            Next
            MessageBox.Show("Se finalizo el proceso en envío a interfase.")
			TempGridCheckMarksSelection.ClearSelection()

		Catch ex As Exception
			MessageBox.Show("Error: " & ex.Message)
		Finally
			' Clears the checkmarks whether the batch completed or stopped, as the first handler
			' does.
			TempGridCheckMarksSelection.ClearSelection()
		End Try

	End Sub

    ''' <summary>
    ''' The body is empty, so the panel draws only its default appearance.
    ''' </summary>
    Private Sub PanelControl1_Paint(sender As Object, e As PaintEventArgs) Handles PanelControl1.Paint

    End Sub

End Class
