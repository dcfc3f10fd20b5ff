''' <summary>
''' The main window's ribbon buttons, as the program joins them (the window is not shown: its
''' sign-in ends in the licence check), their dialogs answered by the Driver.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class RibbonTests

    ''' <summary>
    ''' The main form is created but never shown. The Using block disposes the Driver before the
    ''' form, and Lines holds only the forms the click opened.
    ''' </summary>
    Private Shared Function ClickRibbon(ByVal Item As Func(Of Forms.MainRibbonForm, DevExpress.XtraBars.BarItem), ByVal Answers As String) As String
        Dim Lines As New List(Of String)
        Using Main As New Forms.MainRibbonForm, Answerer As New Driver(Answers.Split("|"c), AddressOf Lines.Add)
            Item(Main).PerformClick()
        End Using
        Return String.Join(vbLf, Lines)
    End Function

    <Test>
    Public Sub RibbonButtonsOpenTheirForms()
        ' "close" closes the form that the click opened, so PerformClick returns.
        StringAssert.Contains("[FORM] xFSAPConfig ", ClickRibbon(Function(m) m.BarButtonItem9, "close"))
        StringAssert.Contains("[FORM] XVAC100010 ", ClickRibbon(Function(m) m.BarButtonItemUsuarioControl, "close"))
        ' Saved for user 1 before the click that opens the received invoices form.
        Call New BusinessLayer.CLS_AccessControl_BAL().Save(New EntityObjects.CLS_AccessControl_Info With {.IdUser = 1, .NameUser = "Administrador"})
        StringAssert.Contains("[FORM] ReceivedInvoicesForm ", ClickRibbon(Function(m) m.BarButtonItemFacturasRecib, "close"))
    End Sub

    <Test>
    Public Sub VerificationButtonRunsTheTableCheck()
        Dim Output = ClickRibbon(Function(m) m.ChkVerificationBarButtonItem, "Yes|OK")

        StringAssert.Contains("verificación de tablas", Output)
        StringAssert.Contains("Proceso de verificación terminado correctamente.", Output)
        ' Answering "No" declines the check, so no completion message appears.
        StringAssert.DoesNotContain("terminado", ClickRibbon(Function(m) m.ChkVerificationBarButtonItem, "No"))
    End Sub

End Class
