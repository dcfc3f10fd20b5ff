''' <summary>
''' The SAP connection settings form (SAPCONFIG, ribbon "A.Interface VN-ERP"), shown as the program
''' shows it, its dialogs answered by the Driver.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SapConfigTests

#Region "Helpers"
    Private Lines As List(Of String)

    ''' <summary>
    ''' Opens the form, lets the action run with the dialogs answered in turn, and closes it.
    ''' </summary>
    Private Function WithForm(ByVal Answers As String, ByVal Action As Action(Of Forms.xFSAPConfig)) As Forms.xFSAPConfig
        Lines = New List(Of String)
        Dim Form As New Forms.xFSAPConfig
        Using Answerer As New Driver(Answers.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries), AddressOf Lines.Add)
            Form.Show()
            Application.DoEvents()
            Action(Form)
            Form.Close()
        End Using
        Return Form
    End Function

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
        Dim Values = {"RFCUSER", "secreto", "300", "PRD", "sap.local", "00", "ES", "5", "SAPPRD", "ZVN_RECIBE"}
        WithForm("OK|OK", Sub(f)
                              Fill(f, Values)
                              f.BarButtonItemGuardar.PerformClick()
                          End Sub)
        StringAssert.Contains("Configuración se guardo satisfactoriamente.", String.Join(vbLf, Lines))

        Dim Reopened As String() = Nothing
        WithForm("Cancel", Sub(f)
                               Reopened = Boxes(f)
                               f.TextEditClient.Text = "999"
                               f.BarButtonItemGuardar.PerformClick()
                           End Sub)
        Assert.That(Reopened, [Is].EqualTo(Values))
        Assert.That(Boxes(WithForm("", Sub(f) Assert.That(f.FormNameBarStaticItem.Caption, [Is].EqualTo(f.Name))))(2), [Is].EqualTo("300"))
        Assert.That(New BusinessLayer.CLS_SAPConfiguration_BAL().GetEntityObject(1).SAP_METHOD, [Is].EqualTo("ZVN_RECIBE"))
    End Sub

    <Test>
    Public Sub TestConnectionPingsTheDestinationBuiltFromTheBoxes()
        WithForm("OK|OK", Sub(f)
                              Fill(f, {"RFCUSER", "secreto", "300", "PRD", "sap.local", "00", "ES", "5", "SAPPRD", "ZVN_RECIBE"})
                              f.SimpleButton1.PerformClick()
                              f.TextEditAppServerHost.Text = ""
                              f.ServerSAPTextEdit.Text = "SAPQAS"
                              f.SimpleButton1.PerformClick()
                          End Sub)
        Dim Output = String.Join(vbLf, Lines)

        StringAssert.Contains("Conexión exitosa a : SAPPRD", Output)
        StringAssert.Contains("Destination SAPQAS: parameter ASHOST is missing", Output)
        StringAssert.Contains("Se registró el destino: SAPQAS", IO.File.ReadAllText(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "TestConnectionSAP.log")))
    End Sub

End Class
