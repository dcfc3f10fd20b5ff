Imports LORVAVEX.PROCNASA.[GLOBAL]

''' <summary>
''' Signs in the administrator on the tests' database and runs the table check once, as the
''' program does before any job.
''' </summary>
<SetUpFixture>
Public Class Setup
    <OneTimeSetUp>
    Public Sub SignIn()
        CONFIG = New LORVAVEX.PROCNASA.BusinessLayer.CLS_Config99("Lorvavex")
        CONFIG.Read()
        CONFIG.CONN_STRING_SIST = CONFIG.EstuderConnectionString
        CONFIG.CONN_STRING_PASS = CONFIG.PassConnectionString
        CONFIG.CONN_STRING_BOOK = CONFIG.SystemConnectionString
        gUsuario = LORVAVEX.PROCNASA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("admin")
        Call New BusinessLayer.CHK_ValidaNET_BAL().ExecuteAssemblyBookStructure()
    End Sub
End Class
