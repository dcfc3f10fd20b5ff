' Holds an input directory and a file extension setting. FieldNames maps them to columns, with the
' directory stored under the shortened name DirectorioEntra.
Namespace EntityObjects
Public Class CLS_DigitalConfigInfo

    Property Id As Integer
    Property DirectorioEntrada As String
    Property FileExtension As String

    Public Class FieldNames
        Public Const Id As String = "num_doc"
        Public Const DirectorioEntrada As String = "DirectorioEntra"
        Public Const FileExtension As String = "FileExtension"
    End Class

End Class
End Namespace
