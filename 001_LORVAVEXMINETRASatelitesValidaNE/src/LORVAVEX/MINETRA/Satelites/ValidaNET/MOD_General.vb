Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Forms
Imports System.IO.Pipes
Imports System.Text
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer

Namespace Global.LORVAVEX.MINETRA.Satelites.ValidaNET
Module MOD_General
    Public Const SystemName As String = "eFact"
    Public Const ModuleName As String = "eFact"

    ''' <summary>
    ''' Shared by ChkAuto, ProgressPercent and SendMessage. ChkAuto assigns and connects it before
    ''' anything else is sent, and SendMessage writes to it without checking. It is disposed in
    ''' ChkAuto's Finally but never set back to Nothing.
    ''' </summary>
    Private namedPipeClientStream As NamedPipeClientStream
    ''' <summary>
    ''' Used as the pipe name. The single-argument NamedPipeClientStream constructor targets a
    ''' server on the local machine.
    ''' </summary>
    Private Const Server As String = "ConnectionServer"

    ''' <summary>
    ''' Interactive variant of the table-structure check. If the user answers No, nothing is
    ''' created. Otherwise the progress form is bound to zBAL.ProgressTable and runs for the whole
    ''' check. It is disposed in Finally whether the check succeeds or throws, and any error is
    ''' shown as "ExecuteChk: " followed by the message.
    ''' </summary>
    Public Sub ExecuteChk()
        Dim zBAL As CHK_ValidaNET_BAL = Nothing
        Dim xFrmProgress As WinForms.xFrmProgress = Nothing

        Try

            If MessageBox.Show("Con este proceso verificará la estructura de las tablas que usa ValidaNET. El proceso puede tardar un par de minutos. ¿Confirma que desea ejecutar el proceso de verificación de tablas de Facturak?", "Pregunta", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                zBAL = New CHK_ValidaNET_BAL
                xFrmProgress = New WinForms.xFrmProgress(zBAL.ProgressTable)
                xFrmProgress.Show()
                ' Runs synchronously on the calling thread, so the progress form must already be
                ' shown when this starts.
                zBAL.ExecuteAssemblyBookStructure()
                xFrmProgress.Hide()
                MessageBox.Show("Proceso de verificación terminado correctamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("ExecuteChk: {0}", ex.Message))
        Finally
            If xFrmProgress IsNot Nothing Then
                xFrmProgress.Dispose()
            End If
        End Try

    End Sub

    Public Sub PerfomSATConfig()
        ' Using disposes the form once the modal dialog closes. The next two methods follow the
        ' same pattern.
        Using zOpenForm As New Forms.xFSAPConfig()
            zOpenForm.ShowDialog()
        End Using
    End Sub
    Public Sub PerfomFacturasRecibidas()
        Using zOpenForm As New Forms.ReceivedInvoicesForm
            zOpenForm.ShowDialog()
        End Using
    End Sub

    Public Sub PerfomUsuarioControl()
        Using zOpenForm As New Forms.XVAC100010
            zOpenForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Headless variant of ExecuteChk. It runs the same check but reports progress and errors as
    ''' text messages over the pipe instead of through forms.
    ''' </summary>
    Public Sub ChkAuto()
        Try


            namedPipeClientStream = New NamedPipeClientStream(Server)
            Dim zBAL As New CHK_ValidaNET_BAL
            ' Connect without a timeout blocks until the pipe server accepts the connection. It
            ' comes before AddHandler, so progress events always find an open pipe.
            namedPipeClientStream.Connect()
            AddHandler zBAL.ProgressPercent, AddressOf ProgressPercent
            zBAL.ExecuteAssemblyBookStructure()
        Catch ex As Exception
            ' An error is sent only over a live connection. If creating or connecting the pipe was
            ' what failed, the error is dropped silently.
            If namedPipeClientStream IsNot Nothing AndAlso namedPipeClientStream.IsConnected Then SendMessage(String.Format("[ERROR]:{0}", ex.Message))
        Finally
            If namedPipeClientStream IsNot Nothing Then namedPipeClientStream.Dispose()
        End Try
    End Sub

    Private Sub ProgressPercent(porcentaje As Integer)
        ' A value of 45 is sent as "[PROGRESS]45", with no separator after the tag and no
        ' terminator between messages.
        SendMessage("[PROGRESS]" & porcentaje.ToString())
    End Sub

    Private Sub SendMessage(Message As String)
        ' ASCII encoding turns each non-ASCII character into '?', which affects accented text in
        ' exception messages.
        Dim messageBytes As Byte() = Encoding.ASCII.GetBytes(Message)
        namedPipeClientStream.Write(messageBytes, 0, messageBytes.Length)

    End Sub

End Module
End Namespace
