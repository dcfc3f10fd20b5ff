' Two ribbon handlers send the invoices checked in the received-invoices grid to an SAP remote
' function and write each result back to the grid row, the stored receipt record and an interface
' log. Each handler first fetches the stored CFD XML for all checked rows in one query keyed by
' num_doc. Each then builds the RFC parameters per row from the grid values and that XML. The
' first handler registers and tests an RFC destination from configuration record 1 itself, reads
' the status from the ESTATUS export and a message from the LOG table, and unregisters the
' destination when it finishes. The second hands each call to
' SAPConnectorInterface.ConnectionWelnenor and, on status "OK", keeps the returned FACTURA as the
' row's new reference. Both read selected row i again by index at every step, so the checkmark
' selection must not change while a loop runs.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base

Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA.GLOBAL.BLL
Imports LORVAVEX.PROCNASA.GLOBAL.Enumeraciones
Imports LORVAVEX.PROCNASA.GLOBAL.DAL

Imports LORVAVEX.MINETRA.DAL
Imports LORVAVEX.MINETRA.WinForms
Imports LORVAVEX.MINETRA.DAL.SQL
Imports LORVAVEX.MINETRA.BLL.MINETRA
Imports LORVAVEX.MINETRA.WinForms.Reportes
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.MINETRA.DAL.MINETRA.FACTURAK
Imports LORVAVEX.MINETRA.BLL.MINETRA.FACTURAK
Imports LORVAVEX.MINETRA.DAL.MINETRA.NASAMENSAJERIA
Imports LORVAVEX.MINETRA.BLL.MINETRA.NASAMENSAJERIA
Imports LORVAVEX.MINETRA.EntityObjects.MINETRA.FACTURAK
Imports LORVAVEX.MINETRA.EntityObjects.MINETRA.NASAMENSAJERIA
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.TestConnectionSAP.Utils
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.LorvavexSAP.Connection
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.LorvavexSAP.Connection.Sap.Core.SapConfig
Imports SAP.Middleware.Connector
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' Sends each checked invoice to the configured SAP function with REPO set to "X". A failure
    ''' inside one invoice is stored in that row's ResultMessage and the loop goes on. A
    ''' registration, connection or XML-query failure ends the whole batch with a single log entry.
    ''' </summary>
    Private Sub BarButtonItemVNERPREPO_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Holds the index of the invoice in progress, so the connection-level Catch can log
        ' against that row. It stays 0 when the failure comes before the loop.
        Dim RowIndex As Integer = 0
        Try
            ' Built inside the outer Try, so an empty month or year editor is reported by its
            ' Catch before any SAP work starts.
            Dim sFechaRecepcion As String = String.Format("{0}/{1}", GetMesNumber(Me.MonthBarEditItem.EditValue.ToString()), CInt(Me.YearBarEditItem.EditValue))
            Dim errMsg As String = String.Empty
            ' Returns before any configuration is read or any SAP destination is registered.
            If Me.TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.")
                Exit Sub
            End If
            Dim errMsgDoc As String = String.Empty
            Dim estatus As String = String.Empty
            Dim facturakComprobanteBal As New CLS_ComprobanteBAL
            facturakComprobanteBal.ConnectionString = CONFIG.SystemConnectionString
            Dim objBitacoraInterfaseVNERP As New CLS_BitacoraInterfaseVNERP_Info()
            Dim balBitacoraInterfaseVNERP As New CLS_BitacoraInterfaseVNERP_BAL()

            ' Configuration record 1 supplies both the RFC function name and the destination name.
            ' The destination name is also the key used to look up, register and log the
            ' destination below.
            Dim objSAPConfiguration As CLS_SAPConfiguration_Info = (New CLS_SAPConfiguration_BAL).GetEntityObject(1)
            Dim SAP_METHOD As String = objSAPConfiguration.SAP_METHOD
            Dim destinationName As String = objSAPConfiguration.SAP_SERVERNAME

            ''Parametros de configuracion
            Dim destinationConfig As IDestinationConfiguration = New SAPDestinationConfig(objSAPConfiguration)
            destinationConfig.GetParameters(destinationName)

            UtilApp.WriteTxtFile("Se obtuvieron los parámetros")

            Dim result As DataSet = Nothing
            Dim output As IDictionary(Of String, Object) = Nothing
            Try
                ' Registers the configuration only when the name does not already resolve. The
                ' Finally unregisters it after every run, so each click normally registers it
                ' again.
                If RfcDestinationManager.TryGetDestination(destinationName) Is Nothing Then
                    RfcDestinationManager.RegisterDestinationConfiguration(destinationConfig)
                    UtilApp.WriteTxtFile("Se registró el destino: " & destinationName)
                End If

                Dim destino As New SAPConnectorInterface
                Try
                    ' Any connection-test error is replaced by a generic message. It goes to the
                    ' connection-level Catch, so no invoice is sent and only one log entry is
                    ' written.
                    destino.TestConnection(destinationName)
                Catch ex As Exception
                    Throw New Exception("Error al intentar establecer la conexión.")
                End Try

                UtilApp.WriteTxtFile("Conexión exitosa a : " & destinationName)

                Dim num_docs As String = String.Empty
                ' Joins the selected document numbers with ", " and leaves no separator after the
                ' last. For example, rows with num_doc 101, 205 and 310 give "101, 205, 310",
                ' which fetches all their XMLs in one query.
                For i As Integer = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1
                    num_docs += String.Format("{0}{1}", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc"), If(i = Me.TempGridCheckMarksSelection.SelectedCount - 1, "", ", "))
                Next
                Dim dtXMLs As DataTable = ComprobanteBAL.getXMLsTable("eFact_ReceivedCFD", num_docs)
                For i As Integer = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1
                    ' Exceptions raised inside this Try affect only the current invoice; the loop
                    ' moves on to the next selected row.
                    Try
                        ' Resets the per-invoice values so a previous invoice's status or messages
                        ' cannot reach this row's result or log entry.
                        errMsg = String.Empty
                        errMsgDoc = String.Empty
                        estatus = String.Empty
                        RowIndex = i

                        ' The num_doc value is put into the filter unquoted. The XML parameter
                        ' below takes cfdXML(0), so a row with no matching XML throws there and
                        ' ends up in the generic Catch for this invoice.
                        Dim cfdXML As DataRow() = dtXMLs.[Select](String.Format("NUM_DOC = {0}", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")))
                        ' DOCUMENT and CP are sent empty. TOTAL and IVA are rounded to two
                        ' decimals, so a total of 1160.456 is sent as 1160.46. USER_MINETRA
                        ' carries the user ID here, while the other handler sends the login.
                        Dim param As IDictionary(Of String, Object) = New Dictionary(Of String, Object)() From {
                            {"DOCUMENT", ""},
                            {"UUID", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString()},
                            {"TOTAL", Math.Round(Double.Parse(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Total").ToString()), 2)},
                            {"RFC", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorRFC").ToString()},
                            {"IVA", Math.Round(Double.Parse(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IVA").ToString()), 2)},
                            {"CP", ""},
                            {"XML", cfdXML(0)("CFDXML")},
                            {"USER_MINETRA", LORVAVEX.PROCNASA.GLOBAL.gUsuario.ID},
                            {"MAIL", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email").ToString()},
                            {"REPO", "X"}
                        }
                        ' Of these exports, only ESTATUS is read back in this handler.
                        Dim exportNames As IList(Of String) = New List(Of String) From {
                            "ESTATUS",
                            "FEC_PAGO",
                            "PAGO",
                            "FP",
                            "ACP"
                        }

                        UtilApp.WriteTxtFile("Se inicia la petición al método: " & SAP_METHOD)
                        ''Invoco a SAP
                        Try
                            destino.ExecRemoteFunction(destinationName, SAP_METHOD, param, "LOG", exportNames, result, output)
                            UtilApp.WriteTxtFile("Petición exitosa al método: " & SAP_METHOD)
                            ''Obtengo el log
                            If result IsNot Nothing Then
                                UtilApp.WriteTxtFile("Se obtuvo el LOG:")
                                For Each dtResult As DataTable In result.Tables
                                    UtilApp.WriteTxtFile("Tabla:" & dtResult.TableName)
                                    ' An empty table has no text to keep.
                                    If dtResult.Rows.Count = 0 Then Continue For
                                    ''obtengo los valores que me interesan
                                    For j As Integer = 0 To dtResult.Columns.Count - 1
                                        ' Only the first column of the first row is kept,
                                        ' because of the Exit For. With several tables, the
                                        ' last table's value wins.
                                        errMsgDoc = dtResult.Rows(0)(dtResult.Columns(j)).ToString()
                                        UtilApp.WriteTxtFile(String.Format("Column: {0}, Value:{1}", dtResult.Columns(j).ToString(), dtResult.Rows(0)(dtResult.Columns(j)).ToString()))
                                        Exit For
                                    Next
                                Next
                            End If
                            Try
                                If output IsNot Nothing Then
                                    UtilApp.WriteTxtFile("Se obtuvieron los parámetros:")
                                    For Each kvp As KeyValuePair(Of String, Object) In output
                                        UtilApp.WriteTxtFile($"Key: {kvp.Key}, Value:{kvp.Value?.ToString()}")
                                        ' The status is saved to the stored record and shown in
                                        ' the Mensaje column before the "ER" check. An error
                                        ' status is therefore persisted as well.
                                        If kvp.Key = "ESTATUS" Then
                                            estatus = kvp.Value
                                            Dim numDoc As Object = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")
                                            ComprobanteBAL.UpdateMensaje("eFact_ReceivedCFD", numDoc, kvp.Value)
                                            CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Mensaje") = estatus
                                        End If
                                    Next
                                    ' After trimming, a status of "ER" counts as failure. The text
                                    ' taken from the LOG table is raised so that the Catch below
                                    ' turns it into errMsg.
                                    If estatus.Trim() = "ER" Then
                                        UtilApp.WriteTxtFile(String.Format("Error ERP: {0}", errMsgDoc))
                                        Throw New Exception(errMsgDoc)
                                    End If
                                End If
                            Catch ex As Exception
                                ' Records the message without rethrowing, so the log entry for
                                ' this invoice is still written.
                                UtilApp.WriteTxtFile(String.Format("Msg1: {0}", ex.Message))
                                errMsg = ex.Message
                            End Try
                        Catch ex As Exception
                            ' Any exception from the remote call lands here, ABAP exceptions
                            ' included. The invoice is then still written to the log with this
                            ' message.
                            errMsg = ex.Message
                            UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
                        End Try

                        ' Every invoice that gets this far gets a log entry, whether it succeeded
                        ' or failed. The entry uses the month/year reception string built at the
                        ' start, and its message prefers the LOG-table text over the exception
                        ' text.
                        UtilApp.WriteTxtFile("registro de bitacora:")
                        Dim referencia As String = ""
                        Dim uuid As String = ""
                        Try
                            ' Reference and UUID are read in separate swallowing Try blocks. A
                            ' value that cannot be assigned to a String leaves "" and does not
                            ' stop the logging.
                            referencia = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Referencia")
                        Catch ex As Exception
                        End Try
                        Try
                            uuid = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")
                        Catch ex As Exception
                        End Try
                        ''- Registro de bitacora
                        objBitacoraInterfaseVNERP = LoadBitacoraInterfase("Intento de envio a interrfase", referencia, uuid, If(String.IsNullOrEmpty(sFechaRecepcion), "", sFechaRecepcion), If(String.IsNullOrEmpty(estatus), "", estatus), Nothing, If(String.IsNullOrEmpty(errMsgDoc), errMsg, errMsgDoc))
                        UtilApp.WriteTxtFile("guardando bitacora:")
                        balBitacoraInterfaseVNERP.Save(objBitacoraInterfaseVNERP)
                        UtilApp.WriteTxtFile("bitacora registrada:")

                    Catch Abapex As RfcAbapException
                        ' Writes only ABAP diagnostics to the text log: message number,
                        ' parameters, T100 text, inner message, stack trace and Data entries. No
                        ' interface-log entry is saved from this Catch.
                        UtilApp.WriteTxtFile("ex.AbapMessageNumber: " & Abapex.AbapMessageNumber)
                        UtilApp.WriteTxtFile("ex.AbapMessageParameters:")
                        For Each str As String In Abapex.AbapMessageParameters
                            UtilApp.WriteTxtFile(str)
                        Next
                        UtilApp.WriteTxtFile("ex.AbapT100Message: " & Abapex.AbapT100Message)
                        UtilApp.WriteTxtFile("ex.Message: " & Abapex.Message)
                        If Abapex.InnerException IsNot Nothing Then
                            UtilApp.WriteTxtFile("ex.InnerException.Message: " & Abapex.InnerException.Message)
                        End If
                        UtilApp.WriteTxtFile("ex.StackTrace: " & Abapex.StackTrace)
                        UtilApp.WriteTxtFile("ex.Data:")
                        Dim enu As IDictionaryEnumerator = Abapex.Data.GetEnumerator()
                        While enu.MoveNext()
                            UtilApp.WriteTxtFile("Key: " & enu.Key.ToString() & " Value: " & Convert.ToString(enu.Value))
                        End While

                    Catch ex As Exception
                        ' Reached by failures outside the SAP-call Try, such as a missing XML row,
                        ' an unparsable Total or IVA, or an error while saving the log. The row's
                        ' result is set here, and the check just below sets it again from the same
                        ' errMsg.
                        errMsg = ex.Message
                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ResultMessage") = errMsg
                        UtilApp.WriteTxtFile("errmsg: " & ex.Message)
                    End Try
                    UtilApp.WriteTxtFile("REsult Msg: " & errMsg)
                    ' An empty errMsg means success. For example, ESTATUS "ER" with some LOG text
                    ' shows that text instead of "Enviado Ok".
                    If String.IsNullOrEmpty(errMsg) Then
                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ResultMessage") = "Enviado Ok"
                    Else
                        CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("ResultMessage") = errMsg
                    End If

                Next
                System.Windows.Forms.MessageBox.Show("Se finalizo el proceso en envío a interfase.")
            Catch ex As Exception
                ' Handles failures outside the per-invoice Try, such as registration, the
                ' connection test or the XML query. The user is shown the message, and one log
                ' entry is saved against row RowIndex.
                MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                UtilApp.WriteTxtFile("msg2: " & ex.Message)
                objBitacoraInterfaseVNERP = LoadBitacoraInterfase("Intento de envio a interrfase", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(RowIndex), DataRowView)("Referencia").ToString(), CType(Me.TempGridCheckMarksSelection.GetSelectedRow(RowIndex), DataRowView)("UUID").ToString(), sFechaRecepcion, "", Nothing, ex.Message)
                ' The Finally below unregisters the destination configuration on every path,
                ' success included.
                balBitacoraInterfaseVNERP.Save(objBitacoraInterfaseVNERP)
            Finally
                ''realizo la desconexión del destino configurado
                RfcDestinationManager.UnregisterDestinationConfiguration(destinationConfig)
                UtilApp.WriteTxtFile("Se quitó el destino: " & destinationName)
            End Try
        Catch ex As Exception
            ' Also catches errors that occur before the SAP work starts, for example while reading
            ' configuration record 1. It likewise catches anything thrown while the
            ' connection-level Catch builds or saves its log entry.
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Sends each selected invoice through ConnectionWelnenor. It stores the returned status
    ''' and message and, on an "OK" status, the ERP reference returned in FACTURA.
    ''' </summary>
    Private Sub BarButtonItemInterfaseVNERP_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemInterfaseVNERP.ItemClick
        ' No destination is registered here; all SAP work goes through ConnectionWelnenor. A
        ' failure on any invoice is rethrown, which ends the loop, so the invoices after it are
        ' not sent.
        Try
            Dim objBitacoraInterfaseVNERP As New CLS_BitacoraInterfaseVNERP_Info()
            Dim balBitacoraInterfaseVNERP As New CLS_BitacoraInterfaseVNERP_BAL()
            Dim num_docs As String = String.Empty
            For i As Integer = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1
                num_docs += String.Format("{0}{1}", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc"), If(i = Me.TempGridCheckMarksSelection.SelectedCount - 1, "", ", "))
            Next
            ' Uses the same single query over the comma-joined num_doc list as the other handler.
            Dim dtXMLs As DataTable = ComprobanteBAL.getXMLsTable("eFact_ReceivedCFD", num_docs)
            ' One connector instance serves every selected invoice.
            Dim connectionWelnenor As New SAPConnectorInterface()
            For i As Integer = 0 To Me.TempGridCheckMarksSelection.SelectedCount - 1
                Try
                    Dim errMsg As String = String.Empty
                    Dim estatus As String = String.Empty

                    Dim cfdXML As DataRow() = dtXMLs.[Select](String.Format("NUM_DOC = {0}", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")))
                    ' Unlike the REPO call, DOCUMENT carries the row's current Referencia,
                    ' USER_MINETRA is the login rather than the ID, and REPO is empty.
                    Dim param As IDictionary(Of String, Object) = New Dictionary(Of String, Object)() From {
                        {"DOCUMENT", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Referencia").ToString()},
                        {"UUID", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID").ToString()},
                        {"TOTAL", Math.Round(Double.Parse(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Total").ToString()), 2)},
                        {"RFC", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("EmisorRFC").ToString()},
                        {"IVA", Math.Round(Double.Parse(CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("IVA").ToString()), 2)},
                        {"CP", ""},
                        {"XML", cfdXML(0)("CFDXML")},
                        {"USER_MINETRA", LORVAVEX.PROCNASA.GLOBAL.gUsuario.Login.ToString()},
                        {"MAIL", CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Email").ToString()},
                        {"REPO", ""}
                    }
                    Dim exportNames As IList(Of String) = New List(Of String)() From {
                        "ESTATUS",
                        "FEC_PAGO",
                        "PAGO",
                        "FP",
                        "ACP",
                        "FACTURA"
                    }
                    Dim output As IDictionary(Of String, Object) = Nothing
                    output = connectionWelnenor.ConnectionWelnenor(param, exportNames)
                    If output IsNot Nothing Then
                        ' An ERROR key is turned into an exception, which the per-invoice Catch
                        ' rethrows to stop the whole batch.
                        If output.ContainsKey("ERROR") Then
                            Throw New Exception(output("ERROR"))
                        End If
                        ' Requires ESTATUS, MENSAJE and FACTURA together. When any is missing, a
                        ' message box is shown and nothing is saved or logged for that invoice,
                        ' but the loop continues. When output is Nothing, the invoice is skipped
                        ' with no message.
                        If output.ContainsKey("ESTATUS") AndAlso output.ContainsKey("MENSAJE") AndAlso output.ContainsKey("FACTURA") Then
                            Dim numDoc As Object = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("num_doc")
                            ' The status is stored for every complete response, whether it is OK
                            ' or not.
                            ComprobanteBAL.UpdateMensaje("eFact_ReceivedCFD", numDoc, output("ESTATUS"))
                            CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Respuesta") = output("MENSAJE")
                            CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Mensaje") = output("ESTATUS")
                            ' The comparison is exact and case-sensitive, so "ok" or " OK" take
                            ' the Else branch. That branch stores MENSAJE as the response and
                            ' leaves the reference unchanged.
                            If output("ESTATUS").ToString().Equals("OK") Then
                                ''Actualizar referencia en FACTURAK
                                m_ComprobanteBAL.UpdateReferencia("eFact_ReceivedCFD", numDoc, output("FACTURA"))
                                ' Updating the grid before logging means the log entry below reads
                                ' the new reference.
                                CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Referencia") = output("FACTURA")
                            Else
                                ComprobanteBAL.UpdateRespuesta("eFact_ReceivedCFD", numDoc, output("MENSAJE"))
                            End If
                            ' The log entry uses the connector's own LoadBitacoraInterfase. It
                            ' passes an empty reception date, the current time and an empty
                            ' message, and it is written only for complete responses.
                            UtilApp.WriteTxtFile("registro de bitacora:")
                            Dim referencia As String = ""
                            Dim uuid As String = ""
                            Try
                                referencia = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("Referencia")
                            Catch ex As Exception
                            End Try
                            Try
                                uuid = CType(Me.TempGridCheckMarksSelection.GetSelectedRow(i), DataRowView)("UUID")
                            Catch ex As Exception
                            End Try
                            ''- Registro de bitacora
                            objBitacoraInterfaseVNERP = connectionWelnenor.LoadBitacoraInterfase("Intento de envio a interrfase", referencia, uuid, "", output("ESTATUS"), Date.Now, "")
                            UtilApp.WriteTxtFile("guardando bitacora:")
                            balBitacoraInterfaseVNERP.Save(objBitacoraInterfaseVNERP)
                            UtilApp.WriteTxtFile("bitacora registrada:")
                        Else
                            MessageBox.Show("Favor de revisar archivo Log los parametros de respuesta Incompleto")
                        End If
                    End If
                Catch ex As Exception
                    ' Rethrowing only the message ends the loop; the outer Catch shows it as
                    ' "Error: ..." in a message box.
                    Throw New Exception(ex.Message)
                End Try
            Next
            System.Windows.Forms.MessageBox.Show("Se finalizo el proceso en envío a interfase.")
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
        Finally
            ' Clears the checkmarks on every path, so after an error the user must select the
            ' remaining invoices again before retrying.
            TempGridCheckMarksSelection.ClearSelection()
        End Try
    End Sub

End Class
