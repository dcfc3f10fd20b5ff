' Declares part of a DevExpress ribbon form: its component container, the ribbon pages, groups and
' buttons it handles events from, and some private state.
Imports DevExpress.XtraBars
Imports MinetraCore
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Reportes
Imports DevExpress.XtraBars.Ribbon
Imports MinetraPresentation
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.Forms.xVAM100030
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainRibbonForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles clauses on these fields receive the ribbon
    ''' items' events, such as button clicks.
    ''' </summary>
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItemFacturasRecib As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage2 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BarButtonItemUsuarioControl As DevExpress.XtraBars.BarButtonItem

#Region "Variables Privadas"
    '-- Variable que indica si se habilitan los eventos    
    Private bEnableEvents As Boolean = True
    ''' <summary>
    ''' Operation and Series start as Nothing, not empty strings, until something assigns them.
    ''' </summary>
    Private Operation As String
    Private Series As String
#End Region

End Class
