' Carries the settings for an SAP connection: credentials, client, system id, application server
' host, system number, language, pool size, server name and method, all stored as text. FieldNames
' maps each property to a column of the same name, except Id, which maps to Num_Doc.
Namespace EntityObjects
Public Class CLS_SAPConfiguration_Info
#Region "Propiedades"
    Property Id As Integer
    Property SAP_USERNAME As String
    Property SAP_PASSWORD As String
    Property SAP_CLIENT As String
    Property SAP_SYSTEMID As String
    Property SAP_APPSERVERHOST As String
    Property SAP_SYSTEMNUM As String
    Property SAP_LANGUAGE As String
    ''' <summary>
    ''' SAP_POOLSIZE and SAP_SYSTEMNUM are strings, so callers must convert them before any numeric
    ''' use.
    ''' </summary>
    Property SAP_POOLSIZE As String
    Property SAP_SERVERNAME As String
    Property SAP_METHOD As String

#End Region

    Public Class FieldNames
        Public Const Id As String = "Num_Doc"
        Public Const SAP_USERNAME As String = "SAP_USERNAME"
        Public Const SAP_PASSWORD As String = "SAP_PASSWORD"
        Public Const SAP_CLIENT As String = "SAP_CLIENT"
        Public Const SAP_SYSTEMID As String = "SAP_SYSTEMID"
        Public Const SAP_APPSERVERHOST As String = "SAP_APPSERVERHOST"
        Public Const SAP_SYSTEMNUM As String = "SAP_SYSTEMNUM"
        Public Const SAP_LANGUAGE As String = "SAP_LANGUAGE"
        Public Const SAP_POOLSIZE As String = "SAP_POOLSIZE"
        Public Const SAP_SERVERNAME As String = "SAP_SERVERNAME"
        Public Const SAP_METHOD As String = "SAP_METHOD"
    End Class

End Class
End Namespace
