Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' Access control (PYOA, ribbon "B.Control Acceso"; PYOB): the users list and the permissions form,
''' shown as the program shows them, their dialogs answered by the Driver.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class AccessControlTests

#Region "Helpers"
    ''' <summary>
    ''' Sets the global current user straight from the users table, skipping the sign-in dialog, so
    ''' a form created after this call runs with that user's rights.
    ''' </summary>
    Private Shared Sub SignInAs(ByVal Login As String)
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_(Login)
    End Sub

    ''' <summary>
    ''' Runs after every test, so a test that signed in as a non-administrator does not leave the
    ''' next test without administrator rights.
    ''' </summary>
    <TearDown>
    Public Sub SignInAdmin()
        SignInAs("admin")
    End Sub

    ''' <summary>
    ''' Builds the permissions form for the user found by login; with View True the tests expect the
    ''' read-only mode, with saving disabled.
    ''' </summary>
    Private Shared Function Permissions(ByVal UserLogin As String, ByVal View As Boolean) As Forms.UserPermissionForm
        Dim User = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_(UserLogin)
        Return New Forms.UserPermissionForm With {.UserId = User.ID, .UserNombre = User.Nombre, .UserEmail = User.Correo, .UserView = View}
    End Function

    ''' <summary>
    ''' Gives a field's trimmed values, either for every row (handles 0 to RowCount - 1) or only for
    ''' the selected handles, sorted so that grid order does not matter. For example, selected
    ''' handles {2, 0} with values "b" and "a" give {"a", "b"}.
    ''' </summary>
    Private Shared Function Column(ByVal View As DevExpress.XtraGrid.Views.Grid.GridView, ByVal Field As String, Optional ByVal OnlySelected As Boolean = False) As String()
        Dim Handles_ = If(OnlySelected, View.GetSelectedRows(), Enumerable.Range(0, View.RowCount).ToArray)
        Return Handles_.Select(Function(h) View.GetDataRow(h)(Field).ToString.Trim).OrderBy(Function(v) v).ToArray
    End Function
#End Region

    <Test>
    Public Sub UserListShowsTheUsersWithTheirBossForAnAdministratorOnly()
        Dim List As New Forms.XVAC100010
        ' The empty answers string means no dialog is expected. The boss column is sorted on its
        ' own, so its expected values are not aligned with the names.
        Driver.WithForm(List, "", Sub(f)
                                      Assert.That(Column(f.GridViewGeneral, "NOMBREPW"), [Is].EqualTo({"Administrador", "Juan Perez", "Maria Lopez", "Sistemas"}))
                                      Assert.That(Column(f.GridViewGeneral, "jefe"), [Is].EqualTo({"Admin", "Administrador", "Administrador", "Maria Lopez"}))
                                      ' The search button toggles the find panel: the first click
                                      ' shows it and the second hides it.
                                      f.BarButtonItemSearch.PerformClick()
                                      Assert.That(f.GridViewGeneral.IsFindPanelVisible, [Is].True)
                                      f.BarButtonItemSearch.PerformClick()
                                      Assert.That(f.GridViewGeneral.IsFindPanelVisible, [Is].False)
                                  End Sub)
        SignInAs("maria")
        ' As a non-administrator the list warns and stays hidden; "OK" answers that warning, and
        ' the returned output carries its text.
        StringAssert.Contains("El usuario: Maria Lopez no es un administrador.", Driver.WithForm(New Forms.XVAC100010, "OK", Sub(f) Assert.That(f.Visible, [Is].False)))
    End Sub

    <Test>
    Public Sub AsignarPermisoNeedsExactlyOneUser()
        ' The answers cover, in order, the warning for no row, the warning for two rows and the
        ' permissions form opened by the third click.
        Dim Output = Driver.WithForm(New Forms.XVAC100010, "OK|OK|close", Sub(f)
                                                                             f.BarButtonItemAsignarPermiso.PerformClick()
                                                                             f.GridViewGeneral.SelectRow(0)
                                                                             f.GridViewGeneral.SelectRow(1)
                                                                             f.BarButtonItemAsignarPermiso.PerformClick()
                                                                             f.GridViewGeneral.SelectRow(2)
                                                                             ' The output must show the opened permissions form,
                                                                             ' so by this click only one row counts as selected.
                                                                             f.BarButtonItemAsignarPermiso.PerformClick()
                                                                         End Sub)

        StringAssert.Contains("No se ha seleccionado ninguna registro.", Output)
        StringAssert.Contains("Se ha seleccionado más de una registro", Output)
        StringAssert.Contains("[FORM] xVAC110010 ", Output)
    End Sub

    <Test>
    Public Sub PermissionsAreSavedInOneTransactionAndComeBackTicked()
        Dim Saved = Driver.WithForm(Permissions("maria", False), "OK", Sub(f)
                                                                          ' The signed-in user's own name, Maria Lopez, is
                                                                          ' absent from the list of users that can be
                                                                          ' assigned.
                                                                          Assert.That(Column(f.GridViewAsignarCorreo, "NOMBREPW"), [Is].EqualTo({"Administrador", "Juan Perez", "Sistemas"}))
                                                                          Assert.That(f.GridViewProveedor.RowCount, [Is].EqualTo(3))
                                                                          ' Clears any ticks from the form's start so that the
                                                                          ' save holds exactly one user and one supplier.
                                                                          f.GridViewAsignarCorreo.ClearSelection()
                                                                          f.GridViewProveedor.ClearSelection()
                                                                          f.GridViewAsignarCorreo.SelectRow(f.GridViewAsignarCorreo.LocateByValue("id", 3))
                                                                          f.GridViewProveedor.SelectRow(f.GridViewProveedor.LocateByValue("IdCliente", 1))
                                                                          f.BarButtonItemGuardar.PerformClick()
                                                                          Assert.That(f.Visible, [Is].False)
                                                                      End Sub)
        StringAssert.Contains("La información se guardó correctamente", Saved)

        ' A new form for the same user must come back with only the saved user and supplier
        ' ticked.
        Driver.WithForm(Permissions("maria", False), "", Sub(f)
                                                             Assert.That(Column(f.GridViewAsignarCorreo, "id", True), [Is].EqualTo({"3"}))
                                                             Assert.That(Column(f.GridViewProveedor, "Email", True), [Is].EqualTo({"ventas@papelera.example"}))
                                                             f.BarButtonItemSearch.PerformClick()
                                                             ' In this form the search button shows the find
                                                             ' panel of both grids at once.
                                                             Assert.That(f.GridViewProveedor.IsFindPanelVisible AndAlso f.GridViewAsignarCorreo.IsFindPanelVisible, [Is].True)
                                                         End Sub)
    End Sub

    <Test>
    Public Sub AFailingSaveRollsEverythingBack()
        ' Adds a supplier with no email, so that saving an assignment to it fails. INSERT IGNORE
        ' lets the test run again if the row is already there.
        SqlHelper.ExecuteNonQuery("INSERT IGNORE INTO Proveedores (IdCliente, RFC, RazonSocial) VALUES (9, 'ZZZ090909ZZZ', 'Sin correo')", CONFIG.SystemConnectionString)
        Driver.WithForm(Permissions("juan", False), "", Sub(f)
                                                            f.GridViewAsignarCorreo.SelectRow(0)
                                                            f.GridViewProveedor.SelectRow(f.GridViewProveedor.LocateByValue("IdCliente", 9))
                                                            ' The save must throw for the supplier without
                                                            ' email; the row is then deleted so other tests do
                                                            ' not see it.
                                                            Assert.Throws(Of Exception)(Sub() f.BarButtonItemGuardar.PerformClick())
                                                        End Sub)
        SqlHelper.ExecuteNonQuery("DELETE FROM Proveedores WHERE IdCliente = 9", CONFIG.SystemConnectionString)

        ' After the failed save no access-control record exists for Juan Perez, so the master row
        ' was rolled back too.
        Assert.That(New BusinessLayer.CLS_AccessControl_BAL().GetEntityObject(3, "Juan Perez"), [Is].Null)
        ' Counts assignment rows for Administrador whose IdAccessControl matches no master
        ' NUM_DOC; zero means the failure left no orphan rows behind.
        Assert.That(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM bk_asignarusuario WHERE NUM_DOC > 0 AND Nombre = 'Administrador' AND IdAccessControl NOT IN (SELECT NUM_DOC FROM bk_masteraccesscontrol)", CONFIG.SystemConnectionString), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub PyobShowsOnlyTheUsersOwnAssignmentsReadOnly()
        ' The administrator first saves Maria's assignments, the Administrador user and supplier
        ' 2, which the view-only mode must then show.
        Driver.WithForm(Permissions("maria", False), "OK", Sub(f)
                                                              f.GridViewAsignarCorreo.ClearSelection()
                                                              f.GridViewProveedor.ClearSelection()
                                                              f.GridViewAsignarCorreo.SelectRow(f.GridViewAsignarCorreo.LocateByValue("id", 1))
                                                              f.GridViewProveedor.SelectRow(f.GridViewProveedor.LocateByValue("IdCliente", 2))
                                                              f.BarButtonItemGuardar.PerformClick()
                                                          End Sub)
        SignInAs("maria")
        Driver.WithForm(Permissions("maria", True), "", Sub(f)
                                                            Assert.That(Column(f.GridViewAsignarCorreo, "NOMBREPW"), [Is].EqualTo({"Administrador"}))
                                                            Assert.That(Column(f.GridViewProveedor, "Email"), [Is].EqualTo({"cobranza@transbajio.example"}))
                                                            ' In view-only mode the grids hold only the user's
                                                            ' own assignments and saving is disabled.
                                                            Assert.That(f.BarButtonItemGuardar.Enabled, [Is].False)
                                                        End Sub)
        ' Maria may not view another user's assignments: the form warns with "No cuenta con
        ' permiso" and stays hidden.
        StringAssert.Contains("No cuenta con permiso", Driver.WithForm(Permissions("juan", True), "OK", Sub(f) Assert.That(f.Visible, [Is].False)))

        ' Assignments that match no supplier any more show as empty grids.
        Dim Sistemas = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("ADMINSIS")
        ' Save returns the new master record's id, which links the assignment below through
        ' IdAccessControl.
        Dim Id = New BusinessLayer.CLS_AccessControl_BAL().Save(New EntityObjects.CLS_AccessControl_Info With {.IdUser = Sistemas.ID, .NameUser = Sistemas.Nombre})
        ' This email matches no supplier, so the supplier grid must come up empty.
        Call New BusinessLayer.CLS_AsignarCliente_BAL().Save(New EntityObjects.CLS_AsignarCliente_Info With {.Email = "antes@proveedor.example", .IdAccessControl = Id})
        SignInAs("ADMINSIS")
        ' The form must open with an empty supplier grid and write no "Load:" message to the
        ' output.
        StringAssert.DoesNotContain("Load:", Driver.WithForm(Permissions("ADMINSIS", True), "", Sub(f)
                                                                                                   Assert.That(f.GridViewProveedor.RowCount, [Is].EqualTo(0))
                                                                                                   Assert.That(f.BarButtonItemGuardar.Enabled, [Is].False)
                                                                                               End Sub))
    End Sub

End Class
