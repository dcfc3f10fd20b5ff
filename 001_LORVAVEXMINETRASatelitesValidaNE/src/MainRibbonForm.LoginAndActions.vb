Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.PROCNASA.GLOBAL

Partial Public Class MainRibbonForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private Sub xVAM100010_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Creates a fresh gUsuario on load and shows the login prompt. bEnableEvents guards against
    ''' re-entry, and Finally always leaves it True, even if it was False on entry and login was
    ''' skipped.
    ''' </summary>
    Private Sub xVAM100010_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If bEnableEvents Then
                bEnableEvents = False
                gUsuario = New PROCNASA.Classes.CLS_USUARIO
                Me.PerformLoginEvent()
            End If

        Catch ex As Exception
            MessageBox.Show("xVAM100010_Load" + ex.Message)
        Finally
            bEnableEvents = True
        End Try
    End Sub

    ''' <summary>
    ''' All three exit buttons re-run the login prompt with the existing gUsuario instead of closing
    ''' the form.
    ''' </summary>
    Private Sub rbbtnSalir_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles rbbtnSalir.ItemClick
        Me.PerformLoginEvent()
    End Sub

    Private Sub rbbtnSalir2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles rbbtnSalir2.ItemClick
        Me.PerformLoginEvent()
    End Sub

    Private Sub rbbtnSalir1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles rbbtnSalir1.ItemClick
        Me.PerformLoginEvent()
    End Sub

    ''' <summary>
    ''' Calls Login with gUsuario. A rejected login requests Application.Exit, while an accepted one
    ''' with a non-empty login name fills the status captions and checks the license. The result is
    ''' True in both of those cases and False only when an exception is caught.
    ''' </summary>
    Private Function PerformLoginEvent() As Boolean
        Try
            If (New MINETRA.WinForms.ABCP.Classes.CLS_User).Login(gUsuario, Me, False, Nothing, "") Then
                ' Login can succeed while leaving the login name empty. In that case the captions
                ' keep their old values and no license check runs.
                If Not gUsuario Is Nothing AndAlso Not gUsuario.Login Is Nothing AndAlso gUsuario.Login <> "" Then

                    blblForma.Caption = Me.Name
                    ' For example, a product name "Prod" with version "1.0" gives "Prod.v1.0".
                    blblVersion.Caption = String.Format("{0}.v{1}", SateliteProductName, SateliteProductVersion)
                    blblUsuario.Caption = gUsuario.Nombre
                    blblProyecto.Caption = CONFIG.ProjectName
                    Dim clsSatelliteBAL As New CLS_SatelliteBAL
                    Dim clseFacturacion As New AssemblyStructures.CLS_eFacturacion

                    Try
                        ' An expired license shows a message and then End terminates the process
                        ' at once. Any exception raised by the check itself is swallowed, so the
                        ' application keeps running.
                        If Not clsSatelliteBAL.VerifyProductExpiration(clseFacturacion.GetAssemblyName()) Then
                            MessageBox.Show(String.Format("La licencia de {0} expiró favor de contactar a su distribuidor de minetra.", clseFacturacion.GetAssemblyName))
                            End
                        End If
                    Catch ex As Exception

                    End Try


                End If
            Else
                ' Application.Exit only requests shutdown, so execution continues and the function
                ' still returns True.
                Application.Exit()
            End If

            PerformLoginEvent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each ribbon handler follows the same pattern: bEnableEvents ignores clicks while another
    ''' action runs, and the cursor and flag are restored in Finally.
    ''' </summary>
    Private Sub ChkVerificationBarButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles ChkVerificationBarButtonItem.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' ExecuteChk shows its own errors, so this Catch sees only exceptions that escape
                ' it.
                ExecuteChk()
            Catch ex As Exception
                MessageBox.Show(String.Format("ChkVerificationBarButtonItem_ItemClick: {0}", ex.Message))
            Finally
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the configuration dialog modally under the same guard.
    ''' </summary>
    Private Sub BarButtonItem9_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem9.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                PerfomSATConfig()
            Catch ex As Exception
                MessageBox.Show(String.Format("ChkVerificationBarButtonItem_ItemClick: {0}", ex.Message))
            Finally
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the received-invoices dialog modally.
    ''' </summary>
    Private Sub BarButtonItemFacturasRecib_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemFacturasRecib.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                PerfomFacturasRecibidas()
            Catch ex As Exception
                MessageBox.Show(String.Format("BarButtonItemFacturasRecib_ItemClick: {0}", ex.Message))
            Finally
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the XVAC100010 dialog modally.
    ''' </summary>
    Private Sub BarButtonItemUsuarioControl_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemUsuarioControl.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                PerfomUsuarioControl()
            Catch ex As Exception
                MessageBox.Show(String.Format("BarButtonItemUsuarioControl_ItemClick: {0}", ex.Message))
            Finally
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

End Class
