Namespace BusinessLayer
    ''' <summary>
    ''' Users of dbtabpass; the data layer holds every member.
    ''' </summary>
    Public Class CLS_User_Minetra_BAL
        Inherits DataLayer.CLS_User_Minetra_DAL
    End Class
End Namespace
