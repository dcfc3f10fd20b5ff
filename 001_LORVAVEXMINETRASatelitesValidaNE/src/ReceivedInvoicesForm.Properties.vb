Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    ''' <summary>
    ''' This field is Private, unlike the other controls, so other types in the assembly cannot
    ''' reach it.
    ''' </summary>
    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

    ''' <summary>
    ''' This auto-property is Nothing until something assigns it, so readers must handle that case.
    ''' </summary>
    Public Property ViewSeries As String
End Class
