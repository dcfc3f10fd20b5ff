''' <summary>
''' The SAP connection settings form (SAPCONFIG, ribbon "A.Interface VN-ERP"), shown as the program
''' shows it, its dialogs answered by the Driver.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SapConfigTests

#Region "Helpers"
    ''' <summary>
    ''' Returns the ten boxes in the same order Fill writes them, so the two arrays compare
    ''' directly.
    ''' </summary>
    Private Shared Function Boxes(ByVal Form As Forms.xFSAPConfig) As String()
        With Form
            Return { .TextEditUserName.Text, .TextEditPassword.Text, .TextEditClient.Text, .TextEditSystemId.Text, .TextEditAppServerHost.Text,
                     .TextEditSystemNum.Text, .TextEditLanguage.Text, .TextEditPoolSize.Text, .ServerSAPTextEdit.Text, .MethodSAPTextEdit.Text}
        End With
    End Function

    Private Shared Sub Fill(ByVal Form As Forms.xFSAPConfig, ByVal Values As String())
        With Form
            .TextEditUserName.Text = Values(0) : .TextEditPassword.Text = Values(1) : .TextEditClient.Text = Values(2)
            .TextEditSystemId.Text = Values(3) : .TextEditAppServerHost.Text = Values(4) : .TextEditSystemNum.Text = Values(5)
            .TextEditLanguage.Text = Values(6) : .TextEditPoolSize.Text = Values(7) : .ServerSAPTextEdit.Text = Values(8) : .MethodSAPTextEdit.Text = Values(9)
        End With
    End Sub
#End Region

    <Test>
    Public Sub GuardarSavesTheTenValuesAndCancelSavesNothing()
        ' Ten values, indexed in the order Fill uses. Index 2 is the client and index 9 the
        ' method.
        Dim Values = {"RFCUSER", "secreto", "300", "PRD", "sap.local", "00", "ES", "5", "SAPPRD", "ZVN_RECIBE"}
        StringAssert.Contains("Configuración se guardo satisfactoriamente.", Driver.WithForm(New Forms.xFSAPConfig, "OK|OK", Sub(f)
                                                                                                                                   Fill(f, Values)
                                                                                                                                   f.BarButtonItemGuardar.PerformClick()
                                                                                                                               End Sub))

        Dim Reopened As String() = Nothing
        ' The reopened form shows the saved values. "Cancel" then declines saving the client
        ' changed to 999.
        Driver.WithForm(New Forms.xFSAPConfig, "Cancel", Sub(f)
                               Reopened = Boxes(f)
                               f.TextEditClient.Text = "999"
                               f.BarButtonItemGuardar.PerformClick()
                           End Sub)
        Assert.That(Reopened, [Is].EqualTo(Values))
        Dim Third As New Forms.xFSAPConfig
        Driver.WithForm(Third, "", Sub(f) Assert.That(f.FormNameBarStaticItem.Caption, [Is].EqualTo(f.Name)))
        ' Read after WithForm closed the form: the third form still loaded client "300", so the
        ' 999 was not saved.
        Assert.That(Boxes(Third)(2), [Is].EqualTo("300"))
        ' Read back through the business layer, which confirms the method was stored and not only
        ' shown.
        Assert.That(New BusinessLayer.CLS_SAPConfiguration_BAL().GetEntityObject(1).SAP_METHOD, [Is].EqualTo("ZVN_RECIBE"))

        ' An empty required box is reported and nothing is saved.
        StringAssert.Contains("No se encuentra el valor de campo UsarName", Driver.WithForm(New Forms.xFSAPConfig, "OK|OK", Sub(f)
                                                                                                                          f.TextEditUserName.Text = ""
                                                                                                                          f.BarButtonItemGuardar.PerformClick()
                                                                                                                      End Sub))
        ' The username is unchanged after the empty box was refused.
        Assert.That(New BusinessLayer.CLS_SAPConfiguration_BAL().GetEntityObject(1).SAP_USERNAME, [Is].EqualTo("RFCUSER"))
    End Sub

    <Test>
    Public Sub TestConnectionPingsTheDestinationBuiltFromTheBoxes()
        Dim Output = Driver.WithForm(New Forms.xFSAPConfig, "OK|OK", Sub(f)
                              Fill(f, {"RFCUSER", "secreto", "300", "PRD", "sap.local", "00", "ES", "5", "SAPPRD", "ZVN_RECIBE"})
                              ' The first ping uses the boxes as filled and reaches SAPPRD.
                              f.SimpleButton1.PerformClick()
                              ' An empty application-server host with a new server name fails the
                              ' second ping, on the missing ASHOST parameter.
                              f.TextEditAppServerHost.Text = ""
                              f.ServerSAPTextEdit.Text = "SAPQAS"
                              f.SimpleButton1.PerformClick()
                          End Sub)

        StringAssert.Contains("Conexión exitosa a : SAPPRD", Output)
        StringAssert.Contains("Destination SAPQAS: parameter ASHOST is missing", Output)
        ' The log records the destination's registration even though the ping to it failed.
        StringAssert.Contains("Se registró el destino: SAPQAS", IO.File.ReadAllText(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "TestConnectionSAP.log")))
    End Sub

End Class
