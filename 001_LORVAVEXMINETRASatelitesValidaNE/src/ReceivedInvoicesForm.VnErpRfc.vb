' Sends the invoices checked in the received-invoices grid to a remote function on an SAP system,
' one at a time, through the SAP .NET Connector, and records each outcome. The click handler reads
' the SAP configuration, registers and tests an RFC destination, then loads the stored XML for all
' checked rows in one query. For each row it builds the import parameters, calls the function,
' reads the ESTATUS export and the LOG table, writes the status to the database and the grid, and
' saves a log record. The destination is unregistered in a Finally block once the loop ends or
' fails, and each step is written to a text log.
Imports SAP.Middleware.Connector
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.LorvavexSAP.Connection.Sap.Core.SapConfig
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.TestConnectionSAP.Utils

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

#Region "Campos Desing"

#End Region

    Private Sub BarButtonItemInterfaseVNERP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Index of the row being processed, so the outer Catch can log the failure against that
        ' row; it stays 0 when the failure happens before the loop starts.
        Dim SelectedRowIdx As Integer = 0
        Try
            ' Built inside the outer Try, so an empty month or year editor is handled by its Catch.
            Dim MesAnio = $"{GetMesNumber(MonthBarEditItem.EditValue.ToString)}/{CInt(YearBarEditItem.EditValue)}"
            Dim ErrMsg As String = String.Empty
            ' Returning here skips the Finally below, which is fine because no destination has
            ' been registered yet.
            If TempGridCheckMarksSelection.SelectedCount = 0 Then
                MessageBox.Show("No se ha seleccionado ninguna Factura para Validar.")
                Return
            End If
            Dim ResultMessage As String = String.Empty
            Dim ESTATUSMSG As String = String.Empty

            Dim facturakComprobanteBal As New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.CLS_ComprobanteBAL
            facturakComprobanteBal.ConnectionString = LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString

            ' This instance is replaced for each row by LoadBitacoraInterfase, while the single
            ' BAL object saves every record.
            Dim objBitacoraInterfaseVNERP = New CLS_BitacoraInterfaseVNERP_Info()
            Dim balBitacoraInterfaseVNERP = New CLS_BitacoraInterfaseVNERP_BAL()

            Dim SapConfigBAL = New CLS_SAPConfiguration_BAL()
            ' The server name and remote method name used for the whole run come from this
            ' configuration record.
            Dim SapConfig = SapConfigBAL.GetEntityObject(1)

            Dim rfcDestinationName = SapConfig.SAP_SERVERNAME
            Dim methodName = SapConfig.SAP_METHOD
            Dim SapDestination As SAP.Middleware.Connector.IDestinationConfiguration = New SAPDestinationConfig(SapConfig)
            SapDestination.GetParameters(rfcDestinationName)
            UtilApp.WriteTxtFile($"Se obtuvieron los parámetros")

            ' These are declared outside the loop, so every row's call shares the same two
            ' variables.
            Dim result As DataSet = Nothing
            Dim exportValues As IDictionary(Of String, Object) = Nothing

            ' Everything after this point runs under the Finally below, which removes the
            ' destination even when a step fails.
            Try
                ' Registrar el destino RFC
                If RfcDestinationManager.TryGetDestination(rfcDestinationName) Is Nothing Then
                    RfcDestinationManager.RegisterDestinationConfiguration(SapDestination)
                    UtilApp.WriteTxtFile($"Se registró el destino: {rfcDestinationName}")
                End If

                Dim sapConnector = New SAPConnectorInterface()

                ' Any connection error is replaced by a generic message, which the outer Catch
                ' shows and logs against the first selected row.
                Try
                    sapConnector.TestConnection(rfcDestinationName)
                Catch ex As Exception
                    Throw New Exception("Error al intentar establecer la conexión.")
                End Try
                UtilApp.WriteTxtFile($"Conexión exitosa a : {rfcDestinationName}")

                ' Builds a comma-separated list of document numbers; for rows 10, 12 and 15 the
                ' text is "10, 12, 15", because the last item gets no separator.
                Dim strVal As String = String.Empty
                For idx As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    strVal += $"{TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("num_doc")}{If(idx = TempGridCheckMarksSelection.SelectedCount - 1, "", ", ")}"
                Next
                Dim dtXMLs As DataTable = ComprobanteBAL.getXMLsTable("eFact_ReceivedCFD", strVal)
                For idx As Integer = 0 To TempGridCheckMarksSelection.SelectedCount - 1
                    Try
                        ResultMessage = String.Empty
                        ErrMsg = String.Empty
                        ESTATUSMSG = String.Empty
                        SelectedRowIdx = idx

                        ' The unquoted filter matches NUM_DOC as a number, and Rows(0) below needs
                        ' at least one match. With no match the error goes to the row-level Catch,
                        ' so the grid shows it and no log record is saved for that row.
                        Dim Rows() As DataRow = dtXMLs.Select($"NUM_DOC = {TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("num_doc")}")

                        ' TOTAL and IVA are parsed and rounded to two decimals, so "1160.456" is
                        ' sent as 1160.46. DOCUMENT, CP and REPO are sent empty.
                        Dim [imports] As IDictionary(Of String, Object) = New Dictionary(Of String, Object) From {
                            {"DOCUMENT", ""},
                            {"UUID", TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("UUID").ToString},
                            {"TOTAL", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("Total").ToString), 2)},
                            {"RFC", TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("EmisorRFC").ToString},
                            {"IVA", Math.Round(Double.Parse(TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("IVA").ToString), 2)},
                            {"CP", ""},
                            {"XML", Rows(0).Item("CFDXML")},
                            {"USER_MINETRA", LORVAVEX.PROCNASA.GLOBAL.gUsuario.ID},
                            {"MAIL", TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("Email").ToString},
                            {"REPO", ""}
                            }

                        ' These are the export parameters read after the call. "LOG" in the call
                        ' below names the table whose contents come back in result.
                        Dim exports As IList(Of String) = New List(Of String) From {
                            "ESTATUS",
                            "FEC_PAGO",
                            "PAGO",
                            "FP",
                            "ACP"
                        }

                        UtilApp.WriteTxtFile($"Se inicia la petición al método: {methodName}")
                        Try
                            sapConnector.ExecRemoteFunction(rfcDestinationName, methodName, [imports], "LOG", exports, result, exportValues)

                            UtilApp.WriteTxtFile($"Petición exitosa al método: {methodName}")
                            If result IsNot Nothing Then
                                UtilApp.WriteTxtFile($"Se obtuvo el LOG:")
                                ' Exit For stops after the first column, so each table gives only
                                ' the first column of its first row (an empty table gives none).
                                ' ErrMsg ends up holding the value from the last table, and that
                                ' is the text reported when ESTATUS is "ER".
                                For Each table As DataTable In result.Tables
                                    UtilApp.WriteTxtFile($"Tabla:{table.TableName}")
                                    If table.Rows.Count = 0 Then Continue For
                                    For col = 0 To table.Columns.Count - 1
                                        ErrMsg = table.Rows.Item(0).Item(table.Columns(col)).ToString
                                        UtilApp.WriteTxtFile($"Column: {table.Columns(col).ToString}, Value:{table.Rows.Item(0).Item(table.Columns(col)).ToString}")
                                        Exit For
                                    Next
                                Next
                            End If

                            ' A separate Try turns an "ER" status into ResultMessage without
                            ' skipping the log record saved after it.
                            Try
                                If exportValues IsNot Nothing Then
                                    UtilApp.WriteTxtFile($"Se obtuvieron los parámetros:")
                                    For Each keyValuePair In exportValues
                                        UtilApp.WriteTxtFile($"Key: {keyValuePair.Key}, Value:{If(keyValuePair.Value Is Nothing, "", keyValuePair.Value.ToString)}")
                                        ' Only ESTATUS is acted on. Its value is saved to the
                                        ' database and shown in the row's Mensaje column before
                                        ' the status is checked.
                                        If keyValuePair.Key = "ESTATUS" Then
                                            ESTATUSMSG = CStr(keyValuePair.Value)
                                            Dim resID = TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("num_doc")
                                            ComprobanteBAL.UpdateMensaje("eFact_ReceivedCFD", CInt(resID), CStr(keyValuePair.Value))
                                            TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("Mensaje") = ESTATUSMSG
                                        End If
                                    Next

                                    ' Trim lets padded values such as "ER " match. The text thrown
                                    ' is the LOG value, so it becomes ResultMessage in the Catch
                                    ' just below.
                                    If ESTATUSMSG.Trim() = "ER" Then
                                        UtilApp.WriteTxtFile($"Error ERP: {ErrMsg}")
                                        Throw New Exception(ErrMsg)
                                    End If

                                End If
                            Catch ex As Exception
                                UtilApp.WriteTxtFile($"Msg1: {ex.Message}")
                                ResultMessage = ex.Message
                            End Try

                        Catch ex As Exception
                            ResultMessage = ex.Message
                            UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
                        End Try

                        UtilApp.WriteTxtFile("registro de bitacora:")
                        Dim ReferenciaDoc = ""
                        Dim UUIDDoc = ""
                        ' CStr throws on DBNull or a missing column, and the empty Catch keeps the
                        ' default empty string in that case.
                        Try
                            ReferenciaDoc = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("Referencia"))
                        Catch ex As Exception
                        End Try

                        Try
                            UUIDDoc = CStr(TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("UUID"))
                        Catch ex As Exception
                        End Try

                        ' The detail text prefers the LOG message. For example, an empty ErrMsg
                        ' with a ResultMessage of "timeout" stores "timeout".
                        objBitacoraInterfaseVNERP = LoadBitacoraInterfase("Intento de envio a interrfase", ReferenciaDoc, UUIDDoc, If(String.IsNullOrEmpty(MesAnio), "", MesAnio), If(String.IsNullOrEmpty(ESTATUSMSG), "", ESTATUSMSG), Nothing, If(String.IsNullOrEmpty(ErrMsg), ResultMessage, ErrMsg))

                        UtilApp.WriteTxtFile("guardando bitacora:")
                        balBitacoraInterfaseVNERP.Save(objBitacoraInterfaseVNERP)
                        UtilApp.WriteTxtFile("bitacora registrada:")
                    Catch ex As RfcAbapException
                        UtilApp.WriteTxtFile("ex.AbapMessageNumber: " & ex.AbapMessageNumber)
                        UtilApp.WriteTxtFile("ex.AbapMessageParameters:")
                        For Each abapMessageParameter In ex.AbapMessageParameters
                            UtilApp.WriteTxtFile(abapMessageParameter)
                        Next
                        UtilApp.WriteTxtFile("ex.AbapT100Message: " & ex.AbapT100Message)
                        UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
                        If ex.InnerException IsNot Nothing Then
                            UtilApp.WriteTxtFile("ex.InnerException.Message: " & ex.InnerException.Message)
                        End If
                        UtilApp.WriteTxtFile("ex.StackTrace: " & ex.StackTrace)
                        UtilApp.WriteTxtFile("ex.Data:")
                        ' Each entry of ex.Data is read as a DictionaryEntry through the
                        ' dictionary enumerator.
                        Dim enumeratorT = ex.Data.GetEnumerator()
                        While enumeratorT.MoveNext
                            Dim digValuePair As DictionaryEntry = enumeratorT.Entry
                            UtilApp.WriteTxtFile("Key: " & digValuePair.Key.ToString & " Value: " & digValuePair.Value.ToString)
                        End While
                    Catch ex As Exception
                        ResultMessage = ex.Message
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("ResultMessage") = ResultMessage
                        UtilApp.WriteTxtFile("errmsg: " & ex.Message)
                    End Try
                    UtilApp.WriteTxtFile("REsult Msg: " & ResultMessage)
                    ' An empty ResultMessage means no step reported an error, and the row is
                    ' marked "Enviado Ok".
                    If String.IsNullOrEmpty(ResultMessage) Then
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("ResultMessage") = "Enviado Ok"
                    Else
                        TryCast(TempGridCheckMarksSelection.GetSelectedRow(idx), DataRowView).Item("ResultMessage") = ResultMessage
                    End If
                Next
                ' Shown once after every checked row has been tried, whatever each row's result
                ' was.
                MessageBox.Show("Se finalizo el proceso en envío a interfase.")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                UtilApp.WriteTxtFile("msg2: " & ex.Message)
                objBitacoraInterfaseVNERP = LoadBitacoraInterfase("Intento de envio a interrfase", TryCast(TempGridCheckMarksSelection.GetSelectedRow(SelectedRowIdx), DataRowView).Item("Referencia").ToString, TryCast(TempGridCheckMarksSelection.GetSelectedRow(SelectedRowIdx), DataRowView).Item("UUID").ToString, MesAnio, "", Nothing, ex.Message)
                balBitacoraInterfaseVNERP.Save(objBitacoraInterfaseVNERP)
            Finally
                ' Runs on every path after the Try begins, so the configuration is not left
                ' registered after this click ends.
                RfcDestinationManager.UnregisterDestinationConfiguration(SapDestination)
                UtilApp.WriteTxtFile($"Se quitó el destino: {rfcDestinationName}")
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

End Class
