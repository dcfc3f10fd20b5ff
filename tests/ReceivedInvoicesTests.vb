Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Received invoices (FACTRECPYOSA, ribbon "Facturas recibidas"): open, import, search and close,
''' on CFDI files written by the tests, the form shown as the program shows it.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class ReceivedInvoicesTests

#Region "Helpers"
    ''' <summary>
    ''' Read once, when the type is initialised. Every date written and compared in these tests
    ''' therefore comes from the same day.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today
    ''' <summary>
    ''' Shared, so that a later call to ImportInvoices from another fixture finds PpdUUID set and
    ''' skips the import.
    ''' </summary>
    Friend Shared PpdUUID, PueUUID, PagoUUID, OtherMonthUUID, OtherUserUUID As String

    ''' <summary>
    ''' Signs in with the program's culture, gives the users an access-control record, and imports
    ''' the month's invoices once.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub ImportInvoices()
        ' MonthName follows this culture, so its Spanish month names match what the form's month
        ' box holds.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-MX")
        ' Access-control records are saved on every call, even when the import below is skipped.
        For Each User In {"admin", "maria", "ADMINSIS"}
            Dim Info = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_(User)
            Call New BusinessLayer.CLS_AccessControl_BAL().Save(New CLS_AccessControl_Info With {.IdUser = Info.ID, .NameUser = Info.Nombre})
        Next
        If PpdUUID IsNot Nothing Then Return
        PpdUUID = Cfdi.NewUUID : PueUUID = Cfdi.NewUUID : PagoUUID = Cfdi.NewUUID : OtherMonthUUID = Cfdi.NewUUID : OtherUserUUID = Cfdi.NewUUID
        ' Four CFDI files and one file that is not a CFDI. Pago pays 580 of Ppd's 1160, and
        ' OtherMonth is dated a month back so that a search of this month leaves it out.
        Dim Files = {Cfdi.Write(PpdUUID, "4.0", "AAA010101AAA", "A", "101", Today.AddHours(9), 1160D, "PPD"),
                     Cfdi.Write(PueUUID, "3.3", "BBB020202BBB", "B", "202", Today.AddHours(10), 580D, "PUE"),
                     Cfdi.Write(PagoUUID, "4.0", "AAA010101AAA", "", "9", Today.AddHours(11), 0D, "", New Dictionary(Of String, Decimal) From {{PpdUUID, 580D}}),
                     Cfdi.Write(OtherMonthUUID, "4.0", "AAA010101AAA", "A", "99", Today.AddMonths(-1), 232D, "PUE"),
                     Cfdi.Save("nota.xml", "<nota>no es un CFDI</nota>")}
        ' The answers type the ";"-joined paths into FilesTextBox and press "Importar". "OK" then
        ' dismisses the result, and "close" closes the next modal dialog.
        Dim Output = Driver.WithForm(New Forms.ReceivedInvoicesForm, "fill:FilesTextBox=" & String.Join(";", Files) & ":Importar|OK|close", Sub(f) f.ImportCFDBarButtonItem.PerformClick())
        ' Only the four CFDI files count. The note file gets a line of its own.
        StringAssert.Contains("Se importaron 4 comprobantes.", Output)
        StringAssert.Contains("nota.xml: El archivo no es un CFDI.", Output)
        ' Imported while another user is signed in, so that the access-control test can look for
        ' it by user. The next line signs admin back in.
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("juan")
        Call New LORVAVEX.MINETRA.Satelites.Facturak.BusinessLayer.Interfaces.CLS_ImportCFDBAL().ImportFile(Cfdi.Write(OtherUserUUID, "4.0", "CCC030303CCC", "C", "7", Today.AddHours(12), 116D, "PUE"))
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("admin")
    End Sub

    ''' <summary>
    ''' Several tests switch the signed-in user. This restores admin after each test so the next one
    ''' starts the same way.
    ''' </summary>
    <TearDown>
    Public Sub SignInAdmin()
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("admin")
    End Sub

    ''' <summary>
    ''' Opens the form, searches the month (the form's own "Buscar") and runs the action.
    ''' </summary>
    Friend Shared Function Search(ByVal Answers As String, ByVal Action As Action(Of Forms.ReceivedInvoicesForm)) As String
        ' The form's year and month are not changed, so the search covers the month the form opens
        ' on.
        Return Driver.WithForm(New Forms.ReceivedInvoicesForm, Answers, Sub(f)
                                                                            f.SearchBarButtonItem.PerformClick()
                                                                            Action(f)
                                                                        End Sub)
    End Function

    Friend Shared Function Rows(ByVal Form As Forms.ReceivedInvoicesForm) As DataRow()
        ' Before any search the grid has no data source, and an empty array is returned instead.
        Return If(Form.GridControl1.DataSource Is Nothing, {}, CType(Form.GridControl1.DataSource, DataTable).Rows.Cast(Of DataRow).ToArray)
    End Function

    Friend Shared Function Row(ByVal Form As Forms.ReceivedInvoicesForm, ByVal UUID As String) As DataRow
        ' Single throws when the UUID is missing or appears twice, which fails the test.
        Return Rows(Form).Single(Function(r) r("UUID").ToString = UUID)
    End Function
#End Region

    <Test>
    Public Sub OpenSetsTheMonthPermissionsStatusMenuAndLayout()
        Driver.WithForm(New Forms.ReceivedInvoicesForm, "", Sub(f)
                                                                Assert.That(f.YearBarEditItem.EditValue, [Is].EqualTo(Today.Year))
                                                                Assert.That(f.MonthBarEditItem.EditValue.ToString.ToLower, [Is].EqualTo(MonthName(Today.Month)))
                                                                Assert.That(f.sbiPagado.LinksPersistInfo.Select(Function(l) l.Item.Caption), [Is].EqualTo({"Estatus Programado", "Estatus Pagado", "Remover Estatus", "Pago Parcial"}))
                                                                Assert.That(f.CancelBarButtonItem.Enabled, [Is].True)
                                                                ' Hiding a column here is checked on the next form
                                                                ' opened. The third form shows it again, so later
                                                                ' tests see the column.
                                                                f.GridView1.Columns("EmisorName").Visible = False
                                                            End Sub)
        Driver.WithForm(New Forms.ReceivedInvoicesForm, "", Sub(f) Assert.That(f.GridView1.Columns("EmisorName").Visible, [Is].False))
        Driver.WithForm(New Forms.ReceivedInvoicesForm, "", Sub(f) f.GridView1.Columns("EmisorName").Visible = True)

        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("maria")
        ' OrElse gives False only when both items are disabled for this user.
        Driver.WithForm(New Forms.ReceivedInvoicesForm, "", Sub(f) Assert.That(f.CancelBarButtonItem.Enabled OrElse f.btnValidarContraSAT.Enabled, [Is].False))
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("juan")
        ' For this user the form reports missing permission and is no longer visible. "OK"
        ' dismisses the message.
        StringAssert.Contains("No cuenta con permiso", Driver.WithForm(New Forms.ReceivedInvoicesForm, "OK", Sub(f) Assert.That(f.Visible, [Is].False)))
    End Sub

    <Test>
    Public Sub SearchShowsTheMonthsInvoicesWithTheirPayments()
        ' Set directly in the database, so the grid's Image column shows True for this row and
        ' DBNull for the row left untouched.
        SqlHelper.ExecuteNonQuery("UPDATE eFact_ReceivedCFD SET IsProgramado = 1 WHERE UUID = @UUID", CONFIG.SystemConnectionString, {"@UUID"}, {PueUUID})
        Search("", Sub(f)
                       Assert.That(f.GridView1.GetRowCellValue(f.GridView1.LocateByValue("UUID", PueUUID), "Image"), [Is].EqualTo(True))
                       Assert.That(f.GridView1.GetRowCellValue(f.GridView1.LocateByValue("UUID", PpdUUID), "Image"), [Is].EqualTo(DBNull.Value))
                       Dim UUIDs = Rows(f).Select(Function(r) r("UUID").ToString).ToList
                       Assert.That(UUIDs, [Is].SupersetOf({PpdUUID, PueUUID}))
                       ' The payment is dated this month, yet it is not a grid row: it shows only
                       ' as a child row under "Pagos". OtherMonth is outside the searched month.
                       Assert.That(UUIDs, [Has].None.EqualTo(PagoUUID).And.None.EqualTo(OtherMonthUUID))
                       Assert.That(Row(f, PpdUUID).GetChildRows("Pagos").Select(Function(p) p("PUUID").ToString), [Is].EqualTo({PagoUUID}))
                       Assert.That(Row(f, PueUUID).GetChildRows("Pagos").Select(Function(p) CDec(p("PImporte"))), [Is].EqualTo({580D}))
                       f.SearchBarButtonItem1.PerformClick()
                       ' SearchBarButtonItem1 opens the grid's find panel.
                       Assert.That(f.GridView1.IsFindPanelVisible, [Is].True)
                   End Sub)
        ' A view restricted to a series: the grid shows only that series.
        Driver.WithForm(New Forms.ReceivedInvoicesForm With {.ViewSeries = "'B'"}, "", Sub(f)
                                                                                          f.SearchBarButtonItem.PerformClick()
                                                                                          ' Counts only the rows the view shows, through the
                                                                                          ' row handles 0 to RowCount−1.
                                                                                          Dim Shown = Enumerable.Range(0, f.GridView1.RowCount).Select(Function(h) f.GridView1.GetDataRow(h)("FolioSeries").ToString)
                                                                                          ' Not.Empty needs at least one series "B" row, such
                                                                                          ' as PueUUID, so an empty grid cannot pass.
                                                                                          Assert.That(Shown, [Is].Not.Empty.And.All.EqualTo("B"))
                                                                                      End Sub)
    End Sub

    <Test>
    Public Sub SearchRefusesAYearUpTo2008OrNoMonth()
        ' Each refused search shows one message, so two "OK"s answer both.
        Dim Output = Driver.WithForm(New Forms.ReceivedInvoicesForm, "OK|OK", Sub(f)
                                                                                 f.YearBarEditItem.EditValue = 2008
                                                                                 f.SearchBarButtonItem.PerformClick()
                                                                                 f.YearBarEditItem.EditValue = Today.Year
                                                                                 f.MonthBarEditItem.EditValue = ""
                                                                                 f.SearchBarButtonItem.PerformClick()
                                                                             End Sub)
        StringAssert.Contains("Especifique un año valido dentro del rango [2009-2050]", Output)
        StringAssert.Contains("Especifique un mes dentro del rango [enero-diciembre]", Output)
    End Sub

    <Test>
    Public Sub AccessControlFiltersTheInvoicesButNotForAdminsis()
        ' admin does not see the invoice imported under the other user.
        Search("", Sub(f) Assert.That(Rows(f).Any(Function(r) r("UUID").ToString = OtherUserUUID), [Is].False))
        ' A month without Maria's invoices: an empty grid, and no window but the form itself.
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("maria")
        ' WithForm joins its lines with vbLf. No vbLf means a single line, the form's own "[FORM]"
        ' line, so no dialog showed.
        Assert.That(Driver.WithForm(New Forms.ReceivedInvoicesForm, "", Sub(f)
                                                                            f.YearBarEditItem.EditValue = Today.AddMonths(-3).Year
                                                                            f.MonthBarEditItem.EditValue = MonthName(Today.AddMonths(-3).Month)
                                                                            f.SearchBarButtonItem.PerformClick()
                                                                            Assert.That(Rows(f), [Is].Empty)
                                                                        End Sub), [Does].Not.Contain(vbLf))
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("ADMINSIS")
        ' The same search as ADMINSIS shows that invoice.
        Search("", Sub(f) Assert.That(Rows(f).Any(Function(r) r("UUID").ToString = OtherUserUUID), [Is].True))
    End Sub

End Class
