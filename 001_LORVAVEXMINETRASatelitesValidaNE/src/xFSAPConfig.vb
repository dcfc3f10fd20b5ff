' Edits, saves and tests the SAP connection settings kept as one stored record. On load, the form
' reads record 1 through the business-layer object and copies its fields into the text boxes.
' Saving asks for confirmation, checks that every box is filled, copies the boxes back into the
' same entity instance and passes it to Save. The test button builds a separate, temporary entity
' from the boxes, registers it with the SAP connector, runs a connection test and always
' unregisters it afterwards.
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.LorvavexSAP.Connection.Sap.Core.SapConfig
Imports SAP.Middleware.Connector

Public Class xFSAPConfig
    ''' <summary>
    ''' Entity shared by load and save: Load creates an empty instance, LoadSAPConfig may replace it
    ''' with the stored record, and SetSAPConfigProperties overwrites its fields just before Save.
    ''' </summary>
    Dim SAPConfig As CLS_SAPConfiguration_Info
    Dim SAPConfigBAL As New CLS_SAPConfiguration_BAL
    ''' <summary>
    ''' Stops at the first empty box in the order written, so the user sees only one missing field
    ''' at a time; the rethrow hands the exception to the caller, whose handler shows its message.
    ''' </summary>
    Public Sub CheckControl()
        'se ejecutan todas las validaciones posibles antes de realizar cualquier proceso de grabación
        Try
            If TextEditUserName.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo UsarName")
            End If
            If TextEditPassword.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo Password")
            End If
            If TextEditClient.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo Client")
            End If
            If TextEditSystemId.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If TextEditAppServerHost.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If TextEditSystemNum.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If TextEditLanguage.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If TextEditPoolSize.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If ServerSAPTextEdit.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If
            If MethodSAPTextEdit.Text = "" Then
                Throw New Exception("No se encuentra el valor de campo ")
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub LoadSAPConfig()
        Try
            ' Key 1 is the only record this form reads; when it returns Nothing, the blank
            ' instance from Load is kept, so a later save writes a new set of values from the
            ' boxes.
            SAPConfig = SAPConfigBAL.GetEntityObject(1)
            If SAPConfig IsNot Nothing Then
                With SAPConfig
                    TextEditUserName.Text = .SAP_USERNAME
                    TextEditPassword.Text = .SAP_PASSWORD
                    TextEditClient.Text = .SAP_CLIENT
                    TextEditSystemId.Text = .SAP_SYSTEMID
                    TextEditAppServerHost.Text = .SAP_APPSERVERHOST
                    TextEditSystemNum.Text = .SAP_SYSTEMNUM
                    TextEditLanguage.Text = .SAP_LANGUAGE
                    TextEditPoolSize.Text = .SAP_POOLSIZE

                    ServerSAPTextEdit.Text = .SAP_SERVERNAME
                    MethodSAPTextEdit.Text = .SAP_METHOD
                End With

            End If
        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the empty Catch in the Load handler only
            ' sees failures outside this method.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub SetSAPConfigProperties()
        Try
            ' Validation runs before any assignment, so an empty box leaves the entity unchanged
            ' and the exception reaches the save handler before Save is called.
            Call CheckControl()
            ' Relies on SAPConfig never being Nothing, which holds because Load assigns a new
            ' instance before LoadSAPConfig can replace it.
            With SAPConfig
                .SAP_USERNAME = TextEditUserName.Text
                .SAP_PASSWORD = TextEditPassword.Text
                .SAP_CLIENT = TextEditClient.Text
                .SAP_SYSTEMID = TextEditSystemId.Text
                .SAP_APPSERVERHOST = TextEditAppServerHost.Text
                .SAP_SYSTEMNUM = TextEditSystemNum.Text
                .SAP_LANGUAGE = TextEditLanguage.Text
                .SAP_POOLSIZE = TextEditPoolSize.Text

                .SAP_SERVERNAME = ServerSAPTextEdit.Text
                .SAP_METHOD = MethodSAPTextEdit.Text
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub xFSAPConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormNameBarStaticItem.Caption = Me.Name
        ' Created before loading, so a save still has an object to fill when no stored record
        ' exists.
        SAPConfig = New CLS_SAPConfiguration_Info
        Try
            LoadSAPConfig()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BarButtonItemGuardar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemGuardar.ItemClick
        Try
            If MessageBox.Show("¿Desea guardar la configuración actual?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                ' If validation throws, Save and the success message are skipped and the Catch
                ' shows which field is missing.
                SetSAPConfigProperties()
                SAPConfigBAL.Save(SAPConfig)
                MessageBox.Show("Configuración se guardo satisfactoriamente.")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click


        ' The box value names the destination. The test entity below copies eight login fields
        ' from the boxes but not the server name or method, and it ignores the saved entity, so
        ' unsaved edits can be tested.
        Dim destinationName As String = ServerSAPTextEdit.Text

        Dim nuevoDestino As IDestinationConfiguration = New SAPDestinationConfig(New CLS_SAPConfiguration_Info() With {
                                                                             .SAP_USERNAME = TextEditUserName.Text,
                                                                             .SAP_PASSWORD = TextEditPassword.Text,
                                                                             .SAP_CLIENT = TextEditClient.Text,
                                                                             .SAP_SYSTEMID = TextEditSystemId.Text,
                                                                             .SAP_APPSERVERHOST = TextEditAppServerHost.Text,
                                                                             .SAP_SYSTEMNUM = TextEditSystemNum.Text,
                                                                             .SAP_LANGUAGE = TextEditLanguage.Text,
                                                                             .SAP_POOLSIZE = TextEditPoolSize.Text})
        ' Runs before the Try, and its return value is not kept; only the log line follows it.
        nuevoDestino.GetParameters(destinationName)
        TestConnectionSAP.Utils.UtilApp.WriteTxtFile("Se obtuvieron los parámetros")
        Try
            ' Registro del destino si no existe
            If RfcDestinationManager.TryGetDestination(destinationName) Is Nothing Then
                RfcDestinationManager.RegisterDestinationConfiguration(nuevoDestino)
                TestConnectionSAP.Utils.UtilApp.WriteTxtFile("Se registró el destino: " & destinationName)
            End If

            Dim connectorInterface As New SAPConnectorInterface
            ' A failure raised here skips the success log and message, and the Catch shows its
            ' text.
            connectorInterface.TestConnection(destinationName)

            TestConnectionSAP.Utils.UtilApp.WriteTxtFile("Conexión exitosa a : " & destinationName)
            MessageBox.Show("Conexión exitosa a : " & destinationName)

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            ' Limpieza: desregistrar el proveedor
            Try
                ' Runs whether the test passed or failed, so the next click can register a fresh
                ' provider; its own Try shows an unregister error without hiding the earlier
                ' result.
                RfcDestinationManager.UnregisterDestinationConfiguration(nuevoDestino)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Try

    End Sub
End Class
