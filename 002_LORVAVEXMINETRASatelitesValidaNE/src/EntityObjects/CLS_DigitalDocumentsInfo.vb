' Plain data holder for one digital document record: owner, control, order and remission keys,
' parent and document keys, file path and remarks.
Namespace EntityObjects
Public Class CLS_DigitalDocumentsInfo

    Property Id As Integer
    Property ClavePropietario As String = ""
    Property NoControl As String = ""
    Property NoOrden As String = ""
    Property NoRemision As String = ""
    Property ClavePadre As String = ""
    Property ClaveDocto As String = ""
    Property FileFullName As String = ""
    Property Observaciones As String = ""

End Class
End Namespace
