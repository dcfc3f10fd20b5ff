Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' The VN-ERP interface: the received invoices' three send buttons and SENDPAG2VNERP, through the
''' SAP stand-in, with the SAP record of record 1.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class VnErpTests

#Region "Helpers"
    ''' <summary>
    ''' These are the UUIDs of the six documents imported once in ImportInvoices, and both tests
    ''' read them.
    ''' </summary>
    Private Shared Normal, Caja, Viajes, Rejected, Invoice, Payment As String

    <OneTimeSetUp>
    Public Sub ImportInvoices()
        ' The received-invoices import runs first. Then SAP record 1 is filled and saved, so every
        ' send reads a complete configuration.
        Call New ReceivedInvoicesTests().ImportInvoices()
        Dim SAP As New BusinessLayer.CLS_SAPConfiguration_BAL
        Dim Record = SAP.GetEntityObject(1)
        With Record
            .SAP_USERNAME = "RFCUSER" : .SAP_PASSWORD = "secreto" : .SAP_CLIENT = "300" : .SAP_SYSTEMID = "PRD" : .SAP_APPSERVERHOST = "sap.local"
            .SAP_SYSTEMNUM = "00" : .SAP_LANGUAGE = "ES" : .SAP_POOLSIZE = "5" : .SAP_SERVERNAME = "SAPPRD" : .SAP_METHOD = "ZVN_RECIBE"
        End With
        SAP.Save(Record)
        ' New UUIDs on each run keep these documents apart from rows that earlier runs left in the
        ' database.
        Normal = Cfdi.NewUUID : Caja = Cfdi.NewUUID : Viajes = Cfdi.NewUUID : Rejected = Cfdi.NewUUID : Invoice = Cfdi.NewUUID : Payment = Cfdi.NewUUID
        Dim Import As New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL
        For Each UUID In {Normal, Caja, Viajes, Rejected, Invoice}
            ' Five documents are imported, and only Invoice uses PPD. That makes Invoice the one
            ' that Payment pays.
            Import.ImportFile(Cfdi.Write(UUID, "4.0", "AAA010101AAA", "E", "1", Date.Today, 232D, If(UUID = Invoice, "PPD", "PUE")))
        Next
        ' Payment has a zero total and relates 232 to Invoice. Its "11" reappears later as PAG11
        ' in the already-sent warning.
        Import.ImportFile(Cfdi.Write(Payment, "4.0", "AAA010101AAA", "", "11", Date.Today, 0D, "", New Dictionary(Of String, Decimal) From {{Invoice, 232D}}))
        ' After the import, Rejected's issuer RFC no longer matches its XML. Sending it must
        ' therefore end in "ER" with the RFC message.
        SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET EmisorRFC = 'ZZZ090909ZZZ' WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {Rejected})
    End Sub

    Private Shared Function Column(ByVal UUID As String, ByVal Field As String) As String
        ' Field is formatted into the SQL text while the UUID is passed as a parameter. The scalar
        ' result is returned as a string.
        Return SqlHelper.ExecuteScalar(String.Format("SELECT {0} FROM eFact_ReceivedCFD WHERE UUID = @UUID", Field), CONFIG.SystemConnectionString, {"@UUID"}, {UUID}).ToString
    End Function

    Private Shared Function Logged(ByVal UUID As String) As Integer
        ' Only log rows with a positive NUM_DOC are counted, so each sent document should add
        ' exactly one.
        Return CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM bk_bitacorainterfasevnerp WHERE NUM_DOC > 0 AND UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {UUID}))
    End Function

    ''' <summary>
    ''' Send opens the received-invoices search, answering "OK". It checks the row of each UUID
    ''' given, clicks the chosen button and returns the Driver's output.
    ''' </summary>
    Private Shared Function Send(ByVal Button As Func(Of Forms.ReceivedInvoicesForm, DevExpress.XtraBars.BarItem), ParamArray UUIDs As String()) As String
        Return ReceivedInvoicesTests.Search("OK", Sub(f)
                                                      For Each UUID In UUIDs
                                                          f.GridView1.SelectRow(f.GridView1.LocateByValue("UUID", UUID))
                                                      Next
                                                      Button(f).PerformClick()
                                                  End Sub)
    End Function
#End Region

    <Test>
    Public Sub TheThreeSendButtonsSendEachCheckedInvoice()
        ' With no row checked, the click still ends with the finish message.
        StringAssert.Contains("Se finalizo el proceso en envío a interfase.", Send(Function(f) f.BarButtonItemInterfaseVNERP))
        StringAssert.Contains("Se finalizo el proceso en envío a interfase.", Send(Function(f) f.BarButtonItemInterfaseVNERP, Normal, Rejected))
        StringAssert.Contains("Se finalizo el proceso en envío a interfase.", Send(Function(f) f.BarButtonItemVNERPREPO, Caja))
        StringAssert.Contains("Se finalizo el proceso en envío a interfase.", Send(Function(f) f.BarButtonItemVNERPREPOV, Viajes))

        Assert.That({Column(Normal, "Mensaje"), Column(Caja, "Mensaje"), Column(Viajes, "Mensaje"), Column(Rejected, "Mensaje")}, [Is].EqualTo({"OK", "OK", "OK", "ER"}))
        ' Each button sets its own reference prefix: FV, CJ or VJ, followed by the first 8
        ' characters of the UUID. For example, a UUID starting "1a2b3c4d" sent by the first button
        ' gets "FV1a2b3c4d".
        Assert.That(Column(Normal, "Referencia"), [Is].EqualTo("FV" & Normal.Substring(0, 8)))
        Assert.That(Column(Caja, "Referencia"), [Is].EqualTo("CJ" & Caja.Substring(0, 8)))
        Assert.That(Column(Viajes, "Referencia"), [Is].EqualTo("VJ" & Viajes.Substring(0, 8)))
        Assert.That(Column(Rejected, "Respuesta"), [Is].EqualTo("El XML no corresponde al RFC ZZZ090909ZZZ"))
        ' Rejected is logged too, so four sends give four rows.
        Assert.That(Logged(Normal) + Logged(Caja) + Logged(Viajes) + Logged(Rejected), [Is].EqualTo(4))
        ' The SAP call log in the test directory must record the Viajes UUID.
        StringAssert.Contains("uuid:" & Viajes, IO.File.ReadAllText(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "TestConnectionSAP.log")))
    End Sub

    <Test>
    Public Sub SendPag2VnErpSendsThePaymentsAndWarnsOfThoseSent()
        ' The payment's NUM_DOC is the id passed to SENDPAG2VNERP.
        Dim Id = Column(Payment, "NUM_DOC")
        StringAssert.Contains("Se finalizo el proceso en envío a interfase.", StartupTests.RunProgram("Yes|OK", "admin admin123 SENDPAG2VNERP " & Id))
        Assert.That(Column(Payment, "Mensaje"), [Is].EqualTo("OK"))
        Assert.That(Column(Payment, "Referencia"), [Is].EqualTo("FV" & Payment.Substring(0, 8)))
        Assert.That(Logged(Payment), [Is].EqualTo(1))

        ' The second run answers "No" to the warning about documents already sent, so the payment
        ' is not sent again.
        Dim Again = StartupTests.RunProgram("Yes|No", "admin admin123 SENDPAG2VNERP " & Id)
        StringAssert.Contains("Alguno de los comprobantes seleccionados ya fueron enviados a la interfase: PAG11 (" & Payment & ")", Again)
        StringAssert.DoesNotContain("Se finalizo", Again)
        ' Without an id, the program reports that no document was selected.
        StringAssert.Contains("No ha seleccionado ningún documento", StartupTests.RunProgram("OK", "admin admin123 SENDPAG2VNERP"))
    End Sub

End Class
