' Holds one access-control entry: a user id and name plus the UnasSignedMail flag. FieldNames
' gives the book column for each property, with Id stored in Num_Doc.
Namespace EntityObjects
Public Class CLS_AccessControl_Info
#Region "Propiedades"
    Property Id As Integer
    Property IdUser As Integer
    Property NameUser As String
    Property UnasSignedMail As Boolean
#End Region

    Public Class FieldNames
        Public Const Id As String = "Num_Doc"
        Public Const IdUser As String = "IdUser"
        Public Const NameUser As String = "NameUser"
        Public Const UnasSignedMail As String = "UnasSignedMail"
    End Class

End Class
End Namespace
