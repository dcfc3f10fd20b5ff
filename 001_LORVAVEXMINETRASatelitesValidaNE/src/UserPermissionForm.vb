' Edits or displays one user's access-control record: a user name, an unassigned-mail flag, and
' two sets of assignments, to other users and to supplier e-mail addresses. Load fills two grids,
' users with an added boss-name column and clients, then reads the saved record. In edit mode it
' checks the matching rows; in view mode, when UserView is True, it rebinds each grid to only the
' assigned rows. SetControls runs last and switches selection, the save button and captions by
' UserView. Save writes the record and replaces all assignments from the current grid selections
' inside one transaction.
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.Common
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.PROCNASA.DataAccess
Public Class UserPermissionForm

    ''' <summary>
    ''' Full user table as loaded, including the added jefe column; view mode filters this table,
    ''' not whatever the grid is currently bound to.
    ''' </summary>
    Private DtUserMinetra As DataTable
    ''' <summary>
    ''' Full client table; view mode matches its Email column against saved assignments and uses
    ''' Clone for an empty table with the same columns.
    ''' </summary>
    Private DtClientMinetra As DataTable
    ''' <summary>
    ''' These BAL instances are replaced with new ones at Load, so each load of the form works with
    ''' fresh objects.
    ''' </summary>
    Private AccessControlBAL As New CLS_AccessControl_BAL
    Private AsignarUsuarioBAL As New CLS_AsignarUsuario_BAL
    Private AsignarClienteBAL As New CLS_AsignarCliente_BAL
    ''' <summary>
    ''' Recreated at the start of every Save before its fields are set, so no values carry over from
    ''' an earlier save.
    ''' </summary>
    Private AccessControlInfo As New EntityObjects.CLS_AccessControl_Info
    ''' <summary>
    ''' A single flag covers both grids because the search button always shows or hides both find
    ''' panels together.
    ''' </summary>
    Private ShowFind As Boolean

#Region "Properties"

    ''' <summary>
    ''' UserId and UserNombre key both the user lookup and the access-control lookup during Load,
    ''' and UserId is stored as IdUser on Save, so the caller must set them before the form loads.
    ''' </summary>
    Private M_UserId As Integer
    Public Property UserId() As Integer
        Get
            Return M_UserId
        End Get
        Set(ByVal Value As Integer)
            M_UserId = Value
        End Set
    End Property

    Private M_UserNombre As String
    Public Property UserNombre() As String
        Get
            Return M_UserNombre
        End Get
        Set(ByVal Value As String)
            M_UserNombre = Value
        End Set
    End Property

    ''' <summary>
    ''' Only displayed in the e-mail box; Save never writes it.
    ''' </summary>
    Private M_UserEmail As String
    Public Property UserEmail() As String
        Get
            Return M_UserEmail
        End Get
        Set(ByVal Value As String)
            M_UserEmail = Value
        End Set
    End Property

    ''' <summary>
    ''' True selects read-only view mode: grids show only assigned rows, multi-select is off and
    ''' saving is disabled. A user with no saved record is told so and the form closes.
    ''' </summary>
    Private M_UserView As Boolean
    Public Property UserView() As Boolean
        Get
            Return M_UserView
        End Get
        Set(ByVal Value As Boolean)
            M_UserView = Value
        End Set
    End Property

#End Region

#Region "Events"

    Private Sub UserPermissionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The load body runs only while bEnableEvents is True; the flag is cleared for the
        ' duration and restored in Finally even when a step fails.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Me.FormNameBarStaticItem.Caption = Me.Name
                AccessControlBAL = New BusinessLayer.CLS_AccessControl_BAL
                AsignarUsuarioBAL = New BusinessLayer.CLS_AsignarUsuario_BAL
                AsignarClienteBAL = New BusinessLayer.CLS_AsignarCliente_BAL
                ' Both grids must be bound before GetDataAccessUser runs. That method filters
                ' DtUserMinetra and DtClientMinetra and locates rows in the bound grids.
                GetUserMinetra()
                GetClients()
                GetDataAccessUser()
                SetControls()
            Catch ex As Exception
                ' Inner methods prefix their own names, so a failure reads like Load:GetClients:
                ' followed by the original message.
                MessageBox.Show(String.Format("Load:{0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If

    End Sub

    Private Sub BarButtonItemGuardar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemGuardar.ItemClick
        Try
            ' Save returns the access-control id; only a positive id counts as success and closes
            ' the form, otherwise the form stays open with no message.
            If Save() > 0 Then
                MessageBox.Show("La información se guardó correctamente", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub BarButtonItemSearch_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItemSearch.ItemClick
        Try
            ' Each click flips the find panels of both grids between shown and hidden.
            If Not ShowFind Then
                GridViewProveedor.ShowFindPanel()
                GridViewAsignarCorreo.ShowFindPanel()
                ShowFind = True
            Else
                GridViewProveedor.HideFindPanel()
                GridViewAsignarCorreo.HideFindPanel()
                ShowFind = False
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("Buscar: {0}", ex.Message))
        End Try
    End Sub
#End Region

#Region "Methods"

    Private Sub GetUserMinetra()
        Try
            Dim UserMinetraBAL As BusinessLayer.CLS_User_Minetra_BAL
            ' This is the only BAL here given an explicit connection string.
            UserMinetraBAL = New BusinessLayer.CLS_User_Minetra_BAL With {.ConnectionString = [GLOBAL].CONFIG.CONN_STRING_PASS}
            DtUserMinetra = UserMinetraBAL.GetSimpleHelpTable(UserId, UserNombre)
            ' When no rows come back, the grid keeps its previous source and no jefe column is
            ' added.
            If DtUserMinetra IsNot Nothing AndAlso
                    DtUserMinetra.Rows.Count > 0 Then
                DtUserMinetra = GetBossName(DtUserMinetra)
                GridControlAsignarCorreo.DataSource = DtUserMinetra
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("GetUserMinetra: {0}", ex.Message))
        Finally
            ' Runs even on failure: auto width is switched off and columns are sized to their
            ' content, so wide tables scroll horizontally.
            GridViewAsignarCorreo.OptionsView.ColumnAutoWidth = False
            GridViewAsignarCorreo.BestFitColumns()
        End Try
    End Sub

    Private Sub GetClients()
        Try
            Dim ClientBAL As New BusinessLayer.CLS_Client_BAL
            ' Bound with no Nothing or empty check, unlike the user table.
            DtClientMinetra = ClientBAL.GetAllClient()
            GridControlProveedor.DataSource = DtClientMinetra
        Catch ex As Exception
            Throw New Exception(String.Format("GetClients: {0}", ex.Message))
        Finally
            GridViewProveedor.OptionsView.ColumnAutoWidth = False
            GridViewProveedor.BestFitColumns()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a jefe column and fills it row by row from idjefe: a positive id whose user is found
    ''' gives that user's Name, anything else gives Admin. For example, idjefe 0 gives Admin, and
    ''' idjefe 42 with a found user gives that user's name. The table is changed in place and
    ''' returned.
    ''' </summary>
    Private Function GetBossName(dt As DataTable) As DataTable
        Dim bl As New CoreFoundation.ABCP.BusinessLayer.CLS_User
        Dim dcjefe As New DataColumn("jefe")
        dt.Columns.Add(dcjefe)
        For Each dr As DataRow In dt.Rows
            Dim idjefe As Integer = CInt(dr("idjefe"))
            If idjefe > 0 Then
                Dim UserInfo As CoreFoundation.ABCP.EntityObjects.CLS_UserInfo
                UserInfo = bl.GetEntityObject(idjefe)
                If UserInfo IsNot Nothing Then
                    dr("jefe") = UserInfo.Name
                Else
                    dr("jefe") = "Admin"
                End If
            Else
                dr("jefe") = "Admin"
            End If
        Next
        Return dt
    End Function

    Private Function Save() As Integer
        Try
            ' A new connection and transaction tracker is set on SqlHelper before any write; the
            ' commit and rollback calls below act on this tracker.
            SqlHelper.CHKConnections = New Clases.CLS_CHKConnections()
            SqlHelper.CHKConnections.StartConnectionsAndTransactions()
            AccessControlInfo = New EntityObjects.CLS_AccessControl_Info
            AccessControlInfo.IdUser = UserId
            AccessControlInfo.NameUser = TextEditUser.Text
            ' A Nothing EditValue converts to False, so an untouched box saves as unchecked.
            AccessControlInfo.UnasSignedMail = CBool(CheckEditUnasSignedMail.EditValue)

            Dim idAccessControl As Integer
            ' The returned id links the child rows; existing user and supplier assignments for it
            ' are deleted first, so the saved set matches the current selection exactly.
            idAccessControl = AccessControlBAL.Save(AccessControlInfo)
            AsignarUsuarioBAL.Delete(idAccessControl)
            AsignarClienteBAL.Delete(idAccessControl)

            If idAccessControl > 0 Then
                ' GetSelectedRows gives the handles of checked rows, and each is mapped back to
                ' its DataRow to read id, NOMBREPW and EMAIL. With nothing checked the loop runs
                ' zero times, leaving no user assignments after the delete.
                Dim AsignarUsuarios() As Integer = GridViewAsignarCorreo.GetSelectedRows
                For index = 0 To AsignarUsuarios.Length - 1
                    Dim rowHandle As Integer = AsignarUsuarios(index)
                    Dim AsignarUsuarioInfo As New EntityObjects.CLS_AsignarUsuario_Info
                    AsignarUsuarioInfo.IdUsuario = CInt(GridViewAsignarCorreo.GetDataRow(rowHandle)("id"))
                    AsignarUsuarioInfo.Nombre = CStr(GridViewAsignarCorreo.GetDataRow(rowHandle)("NOMBREPW"))
                    AsignarUsuarioInfo.Email = CStr(GridViewAsignarCorreo.GetDataRow(rowHandle)("EMAIL"))
                    AsignarUsuarioInfo.IdAccessControl = idAccessControl
                    AsignarUsuarioBAL.Save(AsignarUsuarioInfo)
                Next

                Dim AsignarCliente() As Integer = GridViewProveedor.GetSelectedRows
                For index = 0 To AsignarCliente.Length - 1
                    Dim rowHandle As Integer = AsignarCliente(index)
                    Dim AsignarClienteInfo As New EntityObjects.CLS_AsignarCliente_Info
                    ' Supplier assignments store the supplier's id, read back by the invoices' access
                    ' control, and its e-mail. Loading them back locates the first grid row with that address.
                    AsignarClienteInfo.IdCliente = CInt(GridViewProveedor.GetDataRow(rowHandle)("IdCliente"))
                    AsignarClienteInfo.Email = CStr(GridViewProveedor.GetDataRow(rowHandle)("Email"))
                    AsignarClienteInfo.IdAccessControl = idAccessControl
                    AsignarClienteBAL.Save(AsignarClienteInfo)
                Next

                ' The commit happens only inside this branch; without an id the deletes are rolled back.
                SqlHelper.CHKConnections.CloseWithCommit()
            Else
                SqlHelper.CHKConnections.CloseWithRollBack()
            End If
            ' Returning the id lets the caller treat zero or less as not saved.
            Return idAccessControl

        Catch ex As Exception
            ' Any exception rolls back the whole transaction, the deletes included, and is
            ' rethrown with a Save: prefix.
            If SqlHelper.CHKConnections IsNot Nothing Then
                SqlHelper.CHKConnections.CloseWithRollBack()
            End If
            Throw New Exception(String.Format("Save:{0}", ex.Message))
        End Try
    End Function

    Private Function GetDataAccessUser()
        Try
            ' A record counts as existing only when it is found and has a positive IdUser.
            Dim info As EntityObjects.CLS_AccessControl_Info = AccessControlBAL.GetEntityObject(UserId, UserNombre)
            If info IsNot Nothing AndAlso
               info.IdUser > 0 Then
                TextEditUser.Text = info.NameUser
                CheckEditUnasSignedMail.EditValue = info.UnasSignedMail
                TextEditEmail.Text = UserEmail
                ' Both assignment tables are fetched by the record's own Id, not by the user id.
                Dim AsignarUsuario As DataTable = AsignarUsuarioBAL.GetEntityObjectByIdControl(info.Id)
                Dim AsignarCliente As DataTable = AsignarClienteBAL.GetEntityObjectByIdControl(info.Id)

                If UserView Then
                    Dim rFilterUser As New List(Of DataRow)
                    Dim rFilterClient As New List(Of DataRow)
                    If AsignarUsuario IsNot Nothing Then
                        ' IdUsuario is read as Double and converted with CInt before comparing
                        ' with the Integer id column, so 7.0 matches id 7.
                        rFilterUser = (From ra In DtUserMinetra Where AsignarUsuario.AsEnumerable().Any(Function(rb) Not String.IsNullOrWhiteSpace(rb.Field(Of Double)("IdUsuario").ToString()) AndAlso Not String.IsNullOrWhiteSpace(ra.Field(Of Integer)("id").ToString()) AndAlso CInt(rb.Field(Of Double)("IdUsuario")) = ra.Field(Of Integer)("id"))).ToList
                    End If
                    If AsignarCliente IsNot Nothing Then
                        ' Clients are matched by Email rather than id: a blank address on either
                        ' side never matches, and one saved address keeps every client row that
                        ' shares it.
                        rFilterClient = (From ra In DtClientMinetra Where AsignarCliente.AsEnumerable().Any(Function(rb) Not String.IsNullOrWhiteSpace(rb.Field(Of String)("Email")) AndAlso Not String.IsNullOrWhiteSpace(ra.Field(Of String)("Email")) AndAlso rb.Field(Of String)("Email") = ra.Field(Of String)("Email"))).ToList
                    End If
                    If AsignarCliente IsNot Nothing Then
                        ' View mode rebinds each grid to a new table holding only the assigned
                        ' rows (empty when none is loaded). This replaces the full tables bound
                        ' during Load.
                        GridControlProveedor.DataSource = If(rFilterClient.Count > 0, rFilterClient.CopyToDataTable(), DtClientMinetra.Clone())
                    Else
                        ' With no assignment table at all, the grid shows nothing instead of an
                        ' empty table.
                        GridControlProveedor.DataSource = Nothing
                    End If
                    If AsignarUsuario IsNot Nothing Then
                        GridControlAsignarCorreo.DataSource = If(rFilterUser.Count > 0, rFilterUser.CopyToDataTable(), DtUserMinetra.Clone())
                    Else
                        GridControlAsignarCorreo.DataSource = Nothing
                    End If
                Else
                    ' Edit mode keeps the full tables bound during Load and checks the saved rows
                    ' instead of filtering.
                    Dim SelectorUser As New GridCheckBoxRowSelector(GridViewAsignarCorreo)
                    If AsignarUsuario IsNot Nothing AndAlso
                            AsignarUsuario.Rows.Count > 0 Then
                        For Each row As DataRow In AsignarUsuario.Rows

                            ' LocateByValue returns the handle of the first row whose id equals
                            ' the saved IdUsuario, and that handle is passed to SelectRow.
                            Dim resultFindUser As Integer = GridViewAsignarCorreo.LocateByValue("id", CInt(row("IdUsuario")))
                            SelectorUser.SelectRow(resultFindUser, True)
                        Next
                    End If

                    Dim SelectorClient As New GridCheckBoxRowSelector(GridViewProveedor)
                    If AsignarCliente IsNot Nothing AndAlso
                        AsignarCliente.Rows.Count > 0 Then
                        For Each row As DataRow In AsignarCliente.Rows

                            ' Suppliers are found by Email, so when several clients share an
                            ' address only the first is checked, and a later Save stores that
                            ' client's IdCliente.
                            Dim resultFindClient As Integer = GridViewProveedor.LocateByValue("Email", row("Email").ToString())
                            SelectorClient.SelectRow(resultFindClient, True)

                        Next
                    End If
                End If
            Else
                ' In view mode, a user without a saved record gets an explanatory message and the
                ' form closes.
                If UserView Then
                    MessageBox.Show(String.Format("El usuario : {0}.No cuenta con permiso,Favor Ponerse en contacto con el administrador.", UserNombre), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
                ' Resets to the form's own user name and e-mail with the flag off and no
                ' selections, so editing starts from empty assignments.
                ClearControl()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("GetDataAccessUser:{0}", ex.Message))
        End Try
    End Function

    Private Sub ClearControl()
        Try
            TextEditUser.Text = UserNombre
            TextEditEmail.Text = UserEmail
            CheckEditUnasSignedMail.Checked = False
            GridViewAsignarCorreo.ClearSelection()
            GridViewProveedor.ClearSelection()
        Catch ex As Exception
            Throw New Exception(String.Format("GetDataAccessUser:{0}", ex.Message))
        End Try
    End Sub

    Private Sub SetControls()
        Try
            ' View mode turns off multi-select and disables saving and the flag; edit mode turns
            ' on checkbox row selection, which Save reads through GetSelectedRows.
            If UserView Then

                GridViewProveedor.OptionsSelection.MultiSelect = False
                GridViewAsignarCorreo.OptionsSelection.MultiSelect = False
                BarButtonItemGuardar.Enabled = False
                CheckEditUnasSignedMail.Enabled = False
                ' Captions switch between relation wording for viewing and assign wording for
                ' editing.
                LayoutControlGroup2.Text = "Relación usuario"
                LayoutControlGroup3.Text = "Relación correo electrónico proveedor"
            Else
                GridViewAsignarCorreo.OptionsSelection.MultiSelect = True
                GridViewAsignarCorreo.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
                GridViewProveedor.OptionsSelection.MultiSelect = True
                GridViewProveedor.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
                CheckEditUnasSignedMail.Enabled = True
                BarButtonItemGuardar.Enabled = True
                LayoutControlGroup2.Text = "Asignar usuario"
                LayoutControlGroup3.Text = "Asignar correo electrónico proveedor"
            End If


        Catch ex As Exception
            Throw New Exception(String.Format("SetControls:{0}", ex.Message))
        End Try
    End Sub

#End Region


End Class
