' Describes a digital document type by parent key, document key, description and ERP equivalence
' key. FieldNames maps each property to its column.
Namespace EntityObjects
Public Class CLS_DigitalDoctosTiposInfo

    Property Id As Integer
    ''' <summary>
    ''' The string properties start as empty text, so a new instance holds "" rather than Nothing.
    ''' </summary>
    Property ClavePadre As String = ""
    Property ClaveDocto As String = ""
    Property Descripcion As String = ""
    Property CveEquivalencia_ERP As String = ""

    Public Class FieldNames
        Public Const Id As String = "num_doc"
        Public Const ClavePadre As String = "ClavePadre"
        Public Const ClaveDocto As String = "ClaveDocto"
        Public Const Descripcion As String = "Descripcion"
        ''' <summary>
        ''' The column name is shortened to ClaveEquivalenc.
        ''' </summary>
        Public Const CveEquivalencia_ERP As String = "ClaveEquivalenc"
    End Class

End Class
End Namespace
