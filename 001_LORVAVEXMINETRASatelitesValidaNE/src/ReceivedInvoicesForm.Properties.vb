Partial Public Class ReceivedInvoicesForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Private WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager

    ''' <summary>
    ''' Goes unchanged into the grid filter "FolioSeries in (...)", so it needs quoted series such
    ''' as 'A','B'; an empty value shows every series.
    ''' </summary>
    Public Property ViewSeries As String
End Class
