' Shows a user list to administrators and lets them open a permission dialog for one chosen user.
' On load, the business layer checks that the current user is an admin; if so, a checkbox row
' selector is attached to the grid and the user table is loaded. Before binding, a "jefe" column
' is added that holds each row's boss name. The assign button needs exactly one checked row and
' passes that row's id, name and email to UserPermissionForm. The shared bEnableEvents flag blocks
' re-entry while a handler is working.
Imports LORVAVEX.PROCNASA.GLOBAL
Imports LORVAVEX.PROCNASA
Imports LORVAVEX.MINETRA.CoreFoundation
Public Class XVAC100010

    ''' <summary>
    ''' Created in Load only for admins, and the assign handler depends on it.
    ''' </summary>
    Private TempGridCheckMarksSelection As LORVAVEX.MINETRA.WinForms.Common.GridCheckBoxRowSelector
    Private DtUserMinetra As DataTable
    Private UserMinetra As BusinessLayer.CLS_User_Minetra_BAL
    ''' <summary>
    ''' Tracks whether the grid's find panel is shown; only the search button toggles it.
    ''' </summary>
    Private ShowFind As Boolean

    Private Sub XVAC100010_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clears the shared flag during the work so events raised meanwhile are skipped, and
        ' Finally restores it even on error.
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                FormNameBarStaticItem.Caption = Me.Name
                UserMinetra = New BusinessLayer.CLS_User_Minetra_BAL With {.ConnectionString = CONFIG.CONN_STRING_PASS}
                ' For non-admins a message is shown and the form closes, and Finally still resets
                ' the cursor and flag.
                If UserMinetra.VerifyIsAdmin(gUsuario.ID) Then
                    TempGridCheckMarksSelection = New LORVAVEX.MINETRA.WinForms.Common.GridCheckBoxRowSelector(GridViewGeneral)
                    GridViewGeneral.OptionsSelection.MultiSelect = True
                    GetUserMinetra()
                Else
                    MessageBox.Show(String.Format("El usuario: {0} no es un administrador.", gUsuario.Nombre), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Load:{0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub BarButtonItemAsignarPermiso_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemAsignarPermiso.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' Exactly one checked row is allowed; with two or more, all checks are cleared so
                ' the user must choose again.
                If TempGridCheckMarksSelection.SelectedCount = 0 Then
                    MessageBox.Show("No se ha seleccionado ninguna registro.", "Aviso")
                ElseIf TempGridCheckMarksSelection.SelectedCount > 1 Then
                    MessageBox.Show(String.Format("Se ha seleccionado más de una registro ,solo se permite uno por uno.", vbNewLine), "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    TempGridCheckMarksSelection.ClearSelection()
                Else
                    ' Each value is read from the checked row's DataRowView, and CInt or CStr
                    ' throws on DBNull, which ends in the handler's message box.
                    Dim UserId = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("id")
                    Dim UserNombre = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("NOMBREPW")
                    Dim UserEmail = TryCast(TempGridCheckMarksSelection.GetSelectedRow(0), DataRowView)("EMAIL")

                    ' Using disposes the modal dialog once ShowDialog returns.
                    Using f As New UserPermissionForm
                        f.UserId = CInt(UserId)
                        f.UserNombre = CStr(UserNombre)
                        f.UserEmail = CStr(UserEmail)
                        f.ShowDialog()
                    End Using

                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("AsignarPermiso: {0}", ex.Message))
            Finally
                SetProgramMessage("")
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub BarButtonItemSearch_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItemSearch.ItemClick
        Try
            If Not ShowFind Then
                GridViewGeneral.ShowFindPanel()
                ShowFind = True
            Else
                GridViewGeneral.HideFindPanel()
                ShowFind = False
            End If
        Catch ex As Exception
            ' Rethrows with a prefix, since this handler has no message box of its own.
            Throw New Exception(String.Format("Buscar: {0}", ex.Message))
        End Try
    End Sub

    Private Sub GetUserMinetra()
        Try
            DtUserMinetra = UserMinetra.GetSimpleHelpTable(0, "")
            ' GetBossName changes the table in place and returns that same table.
            DtUserMinetra = GetBossName(DtUserMinetra)
            GridControlGeneral.DataSource = DtUserMinetra

        Catch ex As Exception
            Throw New Exception(String.Format("GetUserMinetra: {0}", ex.Message))
        Finally
            ' Runs even if loading failed, so the columns are always best-fitted.
            GridViewGeneral.OptionsView.ColumnAutoWidth = False
            GridViewGeneral.BestFitColumns()
        End Try
    End Sub

    Private Function GetBossName(ByVal dt As DataTable) As DataTable
        Dim uLogic As New ABCP.BusinessLayer.CLS_User
        ' Adding "jefe" a second time to the same table would throw on the duplicate column name.
        Dim colJefe As New DataColumn("jefe")
        dt.Columns.Add(colJefe)
        For Each row As DataRow In dt.Rows
            Dim idBoss As Integer = CInt(row("idjefe"))
            ' If idjefe is 0 or less, or the lookup finds no user, the row gets "Admin"; for
            ' example, idjefe 7 resolving to a user gives that user's Name.
            If idBoss > 0 Then
                ' This makes one lookup per row.
                Dim uInfo = uLogic.GetEntityObject(idBoss)
                If Not IsNothing(uInfo) Then
                    row("jefe") = uInfo.Name
                Else
                    row("jefe") = "Admin"
                End If
            Else
                row("jefe") = "Admin"
            End If
        Next
        Return dt

    End Function


End Class
