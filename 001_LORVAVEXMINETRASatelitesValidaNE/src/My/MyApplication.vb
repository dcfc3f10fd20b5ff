' Runs the application's startup. It sets the thread culture and product info, loads the shared
' configuration if it is missing, logs in a user from command-line arguments and dispatches the
' action named by argument 2. FACTRECPYOSA, SAPCONFIG, SENDPAG2VNERP and CHK end the process with
' End after their work, and CHKAUTO ends it with Environment.Exit; PYOA and PYOB return, so
' startup goes on. CHKAUTO runs the table check without a window and streams progress and errors
' as text over a named pipe. The global configuration and user objects are shared state that later
' code reads.
Imports System.IO.Pipes
Imports System.Text
Imports DevExpress.XtraBars.Docking
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer.AssemblyStructures
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.PROCNASA.Classes

Namespace My

Partial Class MyApplication

    ''' <summary>
    ''' Holds command-line argument 2, the action name; CheckAndPerformAppParams trims it and
    ''' compares it in upper case.
    ''' </summary>
    Public AppParams As String = ""
    Public ExistParam As Boolean = False

    ''' <summary>
    ''' Stays Nothing unless more than three arguments are given, so code that reads it must check
    ''' for Nothing first.
    ''' </summary>
    Public OptionParameters As Specialized.StringCollection

    ''' <summary>
    ''' Pipe name that CHKAUTO connects to as a client; a server with this name must be listening
    ''' for Connect to return.
    ''' </summary>
    Public Const Server As String = "ConnectionServer"
    ''' <summary>
    ''' Assigned only in ExecuteCHKAUTO, and SendMessage writes to it, so progress and error
    ''' messages depend on that method running first.
    ''' </summary>
    Dim ClientStream As NamedPipeClientStream

    ''' <summary>
    ''' Any exception in this handler is shown, and startup continues to the main form.
    ''' </summary>
    Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-MX")

            LORVAVEX.PROCNASA.GLOBAL.SateliteProductName = "ValidaNET"
            ' Takes the file version of the running assembly's file on disk, not its assembly
            ' version.
            LORVAVEX.PROCNASA.GLOBAL.SateliteProductVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion

            ' The configuration is built and read only when none exists or its system connection
            ' string is blank, so a configuration already set is kept.
            If LORVAVEX.PROCNASA.GLOBAL.CONFIG Is Nothing OrElse LORVAVEX.PROCNASA.GLOBAL.CONFIG.SystemConnectionString.Trim = "" Then
                LORVAVEX.PROCNASA.GLOBAL.CONFIG = New LORVAVEX.PROCNASA.BusinessLayer.CLS_Config99("Lorvavex")
                With LORVAVEX.PROCNASA.GLOBAL.CONFIG
                    .Read()
                    .CONN_STRING_SIST = .EstuderConnectionString
                    .CONN_STRING_PASS = .PassConnectionString
                    .CONN_STRING_BOOK = .SystemConnectionString
                    .CLAVE_SISTEMA = "efac"
                End With
            End If

            ' Login runs only when no user with a nonblank login is set yet, and the action in
            ' argument 2 is checked only inside this branch.
            If LORVAVEX.PROCNASA.GLOBAL.gUsuario Is Nothing OrElse LORVAVEX.PROCNASA.GLOBAL.gUsuario.Login.Trim = "" Then
                If e.CommandLine.Count > 0 Then
                    ' Argument 0 is the login and argument 1 (empty when missing) goes with it to
                    ' the existence check; "-" reads it from standard input, where "Cancelaciones
                    ' pendientes" writes it. Argument 2, if present, names the action, and
                    ' arguments 3 onward become OptionParameters.
                    Dim Password As String = If(e.CommandLine.Count > 1, e.CommandLine.Item(1), "")
                    If Password = "-" Then Password = Console.In.ReadLine()
                    ' A failed check shows a warning, and End stops the whole process before any
                    ' action runs.
                    If CLS_USUARIO.ExistUsuario_(e.CommandLine.Item(0), Password) Then
                        LORVAVEX.PROCNASA.GLOBAL.gUsuario = CLS_USUARIO.GetUsuaurioByLogin_(e.CommandLine.Item(0))
                    Else
                        MessageBox.Show("No existe el usuario", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End
                    End If
                    If e.CommandLine.Count > 2 Then
                        AppParams = e.CommandLine.Item(2)
                        If e.CommandLine.Count > 3 Then
                            OptionParameters = New Specialized.StringCollection

                            ' Each extra argument is trimmed before it is stored, so
                            ' OptionParameters(0) is argument 3.
                            For index = 3 To e.CommandLine.Count - 1
                                OptionParameters.Add(e.CommandLine.Item(index).ToString.Trim)
                            Next
                        End If
                        Me.CheckAndPerformAppParams(e)
                    End If
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("MyApplication_Startup: {0}", ex.Message))
        End Try

    End Sub

    Private Sub CheckAndPerformAppParams(e As ApplicationServices.StartupEventArgs)

        Try

            Dim todoLosProcesos As String = ""
            Dim todosLosDirectorios As String = ""

            If Not IsNothing(OptionParameters) Then
                If OptionParameters.Count > 0 Then
                    If OptionParameters(0).IndexOf("URLDOC") < 0 Then
                        If OptionParameters(0).IndexOf("-") > 0 Then
                            Dim myListaDirectorios As String() = OptionParameters(0).Split(";")
                            For Each item In myListaDirectorios
                                ' A segment without "-", such as the empty one after a trailing ";", is skipped.
                                If item.IndexOf("-") < 0 Then Continue For
                                todoLosProcesos = IIf(todoLosProcesos = "", item.Split("-")(0), todoLosProcesos & "," & item.Split("-")(0))
                                Dim myListaInfo As String() = item.Split("-")(1).Split(",")
                                For Each data As String In myListaInfo
                                    todosLosDirectorios = IIf(todosLosDirectorios = "", "'" & data & "'", todosLosDirectorios & ",'" & data & "'")
                                Next
                            Next
                        End If
                    End If
                End If
            End If

            If AppParams IsNot Nothing AndAlso AppParams.Trim <> "" Then

                ' Matching ignores case and outer spaces, so " chk " runs the CHK branch; an
                ' unknown name matches no case and startup goes on.
                Select Case (AppParams.Trim.ToUpper)
                    Case "FACTRECPYOSA"
                        Dim frm As New LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.ReceivedInvoicesForm
                        frm.ShowDialog()
                        End

                    Case "SAPCONFIG"
                        Dim frm As New LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.xFSAPConfig
                        frm.ShowDialog()
                        End

                    Case "SENDPAG2VNERP"
                        Dim idPAG As String = ""

                        ' OptionParameters is only created when at least one extra argument
                        ' exists, so here idPAG is always argument 3.
                        If OptionParameters IsNot Nothing Then
                            If OptionParameters.Count > 0 Then
                                idPAG = OptionParameters(0)
                            End If
                            Me.EnvioInterfaseVNERP_PAGO(idPAG)
                        Else
                            MsgBox("No ha seleccionado ningún documento")
                        End If
                        End
                    Case "PYOA"
                        ' PYOA and PYOB have no End, so once their dialog closes, startup goes on
                        ' to the main form.
                        Me.AccessControlUsers()
                    Case "PYOB"
                        Me.PermissionByUser()
                    Case "CHK"
                        Me.ExecuteValidaNETChk()
                        End
                    Case "CHKAUTO"
                        ExecuteCHKAUTO()
                        End
                End Select
            End If

        Catch ex As Exception
        End Try

    End Sub

    Public Sub ExecuteValidaNETChk()
        Dim frm As LORVAVEX.MINETRA.WinForms.xFrmProgress = Nothing

        Try
            If MessageBox.Show("Con este proceso verificará la estructura de las tablas que usa ValidaNET. El proceso puede tardar un par de minutos. ¿Confirma que desea ejecutar el proceso de verificación de tablas de ValidaNET?", "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim ChkBAL As New CHK_ValidaNET_BAL
                Using frmProgress As New LORVAVEX.MINETRA.WinForms.xFrmProgress(ChkBAL.ProgressTable)
                    frmProgress.ProgressBarControl1.Properties.Maximum = 11
                    frmProgress.Show()
                    ' Processes pending messages so the progress form can paint before the
                    ' blocking structure check starts.
                    My.Application.DoEvents()
                    ChkBAL.ExecuteAssemblyBookStructure()
                    frmProgress.Close()
                End Using
                MessageBox.Show("Proceso de verificación terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("ExecuteValidaNETChk: {0}", ex.Message))
        Finally
            If Not frm Is Nothing Then frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two steps: the first call returns a message about the selected receipts, and the
    ''' second call sends them. An empty idPAG does nothing after the user confirms.
    ''' </summary>
    Public Sub EnvioInterfaseVNERP_PAGO(ByVal idPAG As String)
        If MessageBox.Show("¿Desea Enviar los Complementos seleccionados?.", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim ComprobanteBAL As New Comprobante_BAL
            If Not String.IsNullOrEmpty(idPAG) Then
                Dim msg = ComprobanteBAL.EnvioInterfaseVNERP_PAGO(idPAG)
                ' The second step runs when the message is blank or the user answers anything but
                ' No. For example, a nonblank message followed by Yes sends, and the same message
                ' followed by No stops.
                If String.IsNullOrWhiteSpace(msg) OrElse MessageBox.Show($"Alguno de los comprobantes seleccionados {msg}  ¿Desea continuar?.", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                    ComprobanteBAL.EnvioInterfaseVNERP_PAGO2(idPAG)
                    MessageBox.Show("Se finalizo el proceso en envío a interfase.")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ExecuteCHKAUTO connects before it subscribes and runs the check, so every progress event can
    ''' be written to an open pipe.
    ''' </summary>
    Private Sub ExecuteCHKAUTO()
        Try
            ClientStream = New NamedPipeClientStream(Server)
            Dim ChkBAL As New CLS_ChkValidaNet
            ' Connect with no timeout waits until the pipe server accepts the connection.
            ClientStream.Connect()
            AddHandler ChkBAL.ProgressPercent, AddressOf ProgressPercent
            ChkBAL.ExecuteAssemblyBookStructure()
        Catch ex As Exception
            SendMessage($"[ERROR]:{ex.Message}")
        Finally
            ' The process exits with code 0 on success and on error alike, so the pipe messages
            ' are how a caller tells the two apart.
            Environment.Exit(0)
        End Try
    End Sub

    Private Sub ProgressPercent(percent As Short)
        ' A percent of 45 is sent as the text "[PROGRESS]45", with no separator between this
        ' message and the next.
        SendMessage("[PROGRESS]" & percent.ToString)
    End Sub

    Private Sub SendMessage(Message As String)
        ' ASCII encoding turns characters outside ASCII, such as accented letters in exception
        ' messages, into '?'.
        Dim messageBytes As Byte() = Encoding.ASCII.GetBytes(Message)
        ClientStream.Write(messageBytes, 0, messageBytes.Length)
    End Sub

    Private Sub AccessControlUsers()
        Try
            Using frm As New LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.XVAC100010
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(String.Format("AccessControlUsers:{0}", ex.Message))
        End Try
    End Sub

    Private Sub PermissionByUser()
        Try
            Using frm As New LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.UserPermissionForm
                ' The form's fields come from the global logged-in user, which startup set from
                ' the command-line login.
                frm.UserId = LORVAVEX.PROCNASA.GLOBAL.gUsuario.ID
                frm.UserNombre = LORVAVEX.PROCNASA.GLOBAL.gUsuario.Nombre
                frm.UserEmail = LORVAVEX.PROCNASA.GLOBAL.gUsuario.Correo
                frm.UserView = True
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(String.Format("PermissionByUser:{0}", ex.Message))
        End Try
    End Sub

End Class

End Namespace
