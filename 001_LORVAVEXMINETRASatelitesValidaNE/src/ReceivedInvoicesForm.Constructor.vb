' Declares the form's per-instance state, which starts at false, zero, empty or new defaults, and
' its constructor and Dispose override. The constructor builds the designer controls, and Dispose
' frees their component container before the base form cleans up.
Imports System.ComponentModel

Imports DevExpress
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base


Imports SAPbobsCOM
Imports System.Data.SqlClient
Imports DevExpress.XtraTabbedMdi
Imports System.Text
Imports DevExpress.XtraEditors.Controls
Imports LORVAVEX.MINETRA.Core
Imports LORVAVEX.MINETRA.Core.XmlHandler
Imports LORVAVEX.MINETRA.Logic.BaseDeDatos
Imports LORVAVEX.MINETRA.Satelites.eFacturas.Logic
Imports LORVAVEX.MINETRA.Satelites.eFacturas.WinForms
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Logic
Imports eBookLogic = LORVAVEX.MINETRA.Satelites.ValidaNET.Logic

Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Private CanceladoEnGuardata As Boolean = False
    Private seActualizoEnGuardata As Boolean = False
    Private _paymentsTable As New DataTable
    Private ButtonTEMP As New DevExpress.XtraBars.BarButtonItem
    Private DataSetCounter As Integer = 0
    Private IdGuardataProject As Integer = 0
    Private IsGuardataActivate As Boolean = False

    Private ConnectionString As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is false the call comes from the finalizer, so managed components are
        ' left alone, and the Nothing check covers forms with no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
