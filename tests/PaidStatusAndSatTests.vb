Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Received invoices: paid status and its history, cancel and validate against the SAT (stand-in),
''' Guardata and the acknowledgement e-mail, on invoices of their own.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PaidStatusAndSatTests

#Region "Helpers"
    ''' <summary>
    ''' UUIDs of this fixture's own invoices, one per scenario. They are Shared, so every test reads
    ''' the values that ImportInvoices set once.
    ''' </summary>
    Private Shared Paid, Cancelable, NotCancelable, Ppd, Pago, PpdLost, PagoLost, Unreachable As String

    ''' <summary>
    ''' Runs once, before any test. It imports the eight invoices straight through the business
    ''' layer, so no dialog needs answering. It then seeds the SAT status table that cancel and
    ''' validation read.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub ImportInvoices()
        ' This runs the other fixture's setup: the es-MX culture on this thread and the
        ' access-control records. Its own invoice import is skipped when its Shared UUIDs are
        ' already set.
        Call New ReceivedInvoicesTests().ImportInvoices()
        ' Fresh UUIDs on each run keep these invoices apart from rows left in the database by
        ' earlier runs.
        Paid = Cfdi.NewUUID : Cancelable = Cfdi.NewUUID : NotCancelable = Cfdi.NewUUID : Ppd = Cfdi.NewUUID : Pago = Cfdi.NewUUID
        PpdLost = Cfdi.NewUUID : PagoLost = Cfdi.NewUUID : Unreachable = Cfdi.NewUUID
        Dim Import As New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL
        Import.ImportFile(Cfdi.Write(Paid, "4.0", "AAA010101AAA", "A", "301", Date.Today, 348D, "PUE"))
        Import.ImportFile(Cfdi.Write(Cancelable, "4.0", "BBB020202BBB", "B", "302", Date.Today, 116D, "PUE"))
        Import.ImportFile(Cfdi.Write(NotCancelable, "4.0", "BBB020202BBB", "B", "303", Date.Today, 116D, "PUE"))
        Import.ImportFile(Cfdi.Write(Ppd, "4.0", "AAA010101AAA", "A", "304", Date.Today, 2320D, "PPD"))
        ' A payment document that pays 1000 of Ppd's total of 2320. Its SAT row is seeded below,
        ' and validating Ppd marks this payment too.
        Import.ImportFile(Cfdi.Write(Pago, "4.0", "AAA010101AAA", "", "10", Date.Today, 0D, "", New Dictionary(Of String, Decimal) From {{Ppd, 1000D}}))
        Import.ImportFile(Cfdi.Write(PpdLost, "4.0", "AAA010101AAA", "A", "305", Date.Today, 116D, "PPD"))
        ' Pays PpdLost in full (116). Its NUM_DOC is negated later, in the validation test.
        Import.ImportFile(Cfdi.Write(PagoLost, "4.0", "AAA010101AAA", "", "12", Date.Today, 0D, "", New Dictionary(Of String, Decimal) From {{PpdLost, 116D}}))
        Import.ImportFile(Cfdi.Write(Unreachable, "4.0", "AAA010101AAA", "A", "306", Date.Today, 116D, "PUE"))
        ' An e-mail with no "@" makes the acknowledgement to Unreachable fail. The last test
        ' counts that failure.
        SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET Email = 'sin arroba' WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {Unreachable})
        ' Paid, PagoLost and Unreachable get no SAT row. Validating Paid therefore counts it as
        ' not found in the SAT.
        For Each Status In {Tuple.Create(Cancelable, "Vigente", "Cancelable sin aceptación"), Tuple.Create(NotCancelable, "Vigente", "No cancelable"),
                            Tuple.Create(Ppd, "Cancelado", "Cancelable sin aceptación"), Tuple.Create(Pago, "Cancelado", "Cancelable sin aceptación"),
                            Tuple.Create(PpdLost, "Cancelado", "Cancelable sin aceptación")}
            SqlHelper.ExecuteNonQuery("INSERT INTO SAT_EstatusCFDI (UUID, Estado, EsCancelable) VALUES (@UUID, @Estado, @EsCancelable)", CONFIG.SystemConnectionString,
                                      {"@UUID", "@Estado", "@EsCancelable"}, {Status.Item1, Status.Item2, Status.Item3})
        Next
    End Sub

    ''' <summary>
    ''' Reads the row fresh from the database, so it sees what the form saved. Rows(0) throws if the
    ''' UUID is absent.
    ''' </summary>
    Private Shared Function Invoice(ByVal UUID As String) As DataRow
        Return SqlHelper.ExecuteDatatable("SELECT * FROM eFact_ReceivedCFD WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {UUID}).Rows(0)
    End Function

    ''' <summary>
    ''' Keeps only rows with a positive NUM_DOC, in NUM_DOC order. That is the order in which the
    ''' statuses were set.
    ''' </summary>
    Private Shared Function History(ByVal UUID As String) As String()
        Return SqlHelper.ExecuteDatatable("SELECT Estatus FROM bk_historial_estatus_pagado WHERE NUM_DOC > 0 AND UUID = @UUID ORDER BY NUM_DOC", CONFIG.SystemConnectionString, {"@UUID"}, {UUID}).
               Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray
    End Function

    ''' <summary>
    ''' Searches, checks the invoices' rows and clicks the item, answering in turn.
    ''' </summary>
    Private Shared Function Click(ByVal Item As Func(Of Forms.ReceivedInvoicesForm, DevExpress.XtraBars.BarItem), ByVal Answers As String, ParamArray UUIDs As String()) As String
        ' Search covers the current month. All of this fixture's invoices are dated today, so they
        ' are in the grid.
        Return ReceivedInvoicesTests.Search(Answers, Sub(f)
                                                         For Each UUID In UUIDs
                                                             ' Each UUID's row handle is selected, so several
                                                             ' invoices can be acted on at once. With no UUIDs,
                                                             ' nothing is selected.
                                                             f.GridView1.SelectRow(f.GridView1.LocateByValue("UUID", UUID))
                                                         Next
                                                         ' Clicked after the selection. The Driver answers
                                                         ' the item's dialogs from Answers, in order.
                                                         Item(f).PerformClick()
                                                     End Sub)
    End Function

    Private Shared Function StatusItem(ByVal Caption As String) As Func(Of Forms.ReceivedInvoicesForm, DevExpress.XtraBars.BarItem)
        ' Finds the item in the sbiPagado submenu by its caption. First throws if no item has that
        ' caption.
        Return Function(f) f.sbiPagado.LinksPersistInfo.First(Function(l) l.Item.Caption = Caption).Item
    End Function
#End Region

    <Test>
    Public Sub StatusItemsSetThePaidStatusWithItsHistory()
        ' With no invoice selected, the item only reports it, so a single "OK" answers it.
        StringAssert.Contains("No se ha seleccionado ningun Documento para [Programar Pago].", Click(StatusItem("Estatus Programado"), "OK"))
        ' "Yes" confirms the change and "OK" dismisses the result message.
        StringAssert.Contains("Comprobantes [Programado] correctamente", Click(StatusItem("Estatus Programado"), "Yes|OK", Paid))
        ReceivedInvoicesTests.Search("", Sub(f) Assert.That(f.GridView1.GetRowCellValue(f.GridView1.LocateByValue("UUID", Paid), "Image"), [Is].EqualTo(True)))
        StringAssert.Contains("Comprobantes [Pagados] correctamente", Click(StatusItem("Estatus Pagado"), "Yes|OK", Paid))
        Assert.That(CBool(Invoice(Paid)("IsPaid")), [Is].True)
        StringAssert.Contains("Estatus [Actualizado] correctamente", Click(StatusItem("Remover Estatus"), "Yes|OK", Paid))
        StringAssert.Contains("Comprobantes [Pago Parcial] correctamente", Click(StatusItem("Pago Parcial"), "Yes|OK", Paid))

        ' After the four items, EstadoPagado is 4, from the last one (Pago Parcial). "Remover
        ' Estatus" is recorded as a step of its own; it does not erase the history.
        Assert.That(CInt(Invoice(Paid)("EstadoPagado")), [Is].EqualTo(4))
        Assert.That(History(Paid), [Is].EqualTo({"Estatus Programado", "Estatus Pagado", "Remover Estatus", "Pago Parcial"}))
    End Sub

    <Test>
    Public Sub CancelFollowsTheSatStatus()
        ' Three answers, in order: "Yes", then the dialog's "Aceptar" button, then "OK" for the
        ' result.
        Dim Output = Click(Function(f) f.CancelBarButtonItem, "Yes|Aceptar|OK", Cancelable)
        StringAssert.Contains("Comprobante Cancelado correctamente", Output)
        Assert.That(CBool(Invoice(Cancelable)("IsCancelled")), [Is].True)
        Assert.That(Invoice(Cancelable)("MotivoCancelacion"), [Is].EqualTo("02"))

        ' Answering "Cancelar" in the same dialog stops the process, and the invoice stays
        ' uncancelled.
        StringAssert.Contains("Proceso de cancelación de comprobante cancelado por el usuario", Click(Function(f) f.CancelBarButtonItem, "Yes|Cancelar|OK", NotCancelable))
        Assert.That(CBool(Invoice(NotCancelable)("IsCancelled")), [Is].False)
    End Sub

    <Test>
    Public Sub ValidateStoresTheSatStatusAlsoOfThePayments()
        ' Ppd has a "Cancelado" SAT row and Paid has none. The result is 1 cancelled and 1 not
        ' found. Pago, which pays Ppd but is not selected, is also marked cancelled.
        Dim Output = Click(Function(f) f.btnValidarContraSAT, "OK", Ppd, Paid)

        StringAssert.Contains("se encontraron: " & vbCrLf & "1 comprobantes cancelados en SAT.", Output)
        StringAssert.Contains("1 comprobantes NO encontrados en el SAT.", Output)
        Assert.That(CBool(Invoice(Ppd)("IsCancelledSAT")), [Is].True)
        Assert.That(CBool(Invoice(Pago)("IsCancelled")), [Is].True)

        ' A payment removed from the book after the search is skipped; the invoice is still checked.
        StringAssert.Contains("1 comprobantes cancelados en SAT.", ReceivedInvoicesTests.Search("OK", Sub(f)
                                                                                                    f.GridView1.SelectRow(f.GridView1.LocateByValue("UUID", PpdLost))
                                                                                                    ' NUM_DOC is negated after the grid was loaded and
                                                                                                    ' the row selected, but before the click. So the
                                                                                                    ' payment leaves the book while the form still holds
                                                                                                    ' it.
                                                                                                    SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET NUM_DOC = -NUM_DOC WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {PagoLost})
                                                                                                    f.btnValidarContraSAT.PerformClick()
                                                                                                End Sub))
        Assert.That(CBool(Invoice(PpdLost)("IsCancelledSAT")), [Is].True)
    End Sub

    <Test>
    Public Sub GuardataEndsWithTheInactiveLicenceService()
        ' The single "OK" dismisses the licence message that ends the process.
        StringAssert.Contains("El servicio de licencias no está activo.", Click(Function(f) f.Sent2GuardataBarButtonItem, "OK", Paid))
    End Sub

    <Test>
    Public Sub AcknowledgementMailReachesTheSuppliersContact()
        Dim Outbox = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Outbox")
        Dim Reports = IO.Path.Combine(Application.StartupPath, "Rpt")
        ' Emptying both folders first lets Single find exactly this run's mail, and lets the Rpt
        ' check see only what this run left.
        For Each Folder In {Outbox, Reports}
            If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        Next
        StringAssert.Contains("1 correos fueron enviados satisfactoriamente.", Click(Function(f) f.EnviaAcuseBarButtonItem, "OK", Paid))

        Dim Mail = IO.File.ReadAllText(IO.Directory.GetFiles(Outbox).Single)
        StringAssert.Contains("To: ventas@papelera.example", Mail)
        ' The subject is quoted-printable: "=20" for spaces, "=C3=B3" for the UTF-8 "ó". "A301" is
        ' the series "A" and folio "301" given to Paid.
        StringAssert.Contains("Acuse=20de=20recepci=C3=B3n=20de=20la=20factura=20A301", Mail)
        ' The attachment's name is built from the invoice's UUID.
        StringAssert.Contains("AcuseValidacion_" & Paid & ".PDF", Mail)
        Assert.That(IO.Directory.GetFiles(Reports), [Is].Empty)

        ' An address that cannot take mail is counted, and the other invoice's mail still goes.
        Dim Output = Click(Function(f) f.EnviaAcuseBarButtonItem, "OK", Unreachable, Paid)
        StringAssert.Contains("1 correos fueron enviados satisfactoriamente.", Output)
        StringAssert.Contains("1 correos no fueron enviados.", Output)
    End Sub

End Class
