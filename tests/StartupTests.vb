Imports System.IO.Pipes
Imports LORVAVEX.PROCNASA.[GLOBAL]
Imports LORVAVEX.PROCNASA.DataAccess

''' <summary>
''' The program's start, sign-in and table check, run from its start as "ValidaNET [arguments]" in
''' a child process (the program ends itself with End), its dialogs answered by the Driver.
''' </summary>
<TestFixture>
Public Class StartupTests

#Region "Helpers"
    ''' <summary>
    ''' Runs the program with the arguments, answering its dialogs in turn; returns what the Driver
    ''' wrote. The folder holds the program and its settings file (by default the tests' own); Input
    ''' is written to its standard input.
    ''' </summary>
    Friend Shared Function RunProgram(ByVal Answers As String, ByVal Args As String, Optional ByVal Folder As String = Nothing, Optional ByVal Input As String = "") As String
        ' The program runs under mono as tests.exe with the given arguments. Output and input are
        ' redirected so the Driver's writes can be captured and Input fed in. When Folder is
        ' Nothing the working directory is the test directory, where the tests' own settings file
        ' lies.
        Dim Info As New ProcessStartInfo("mono", "tests.exe " & Args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True,
            .WorkingDirectory = If(Folder, TestContext.CurrentContext.TestDirectory)}
        ' The answers reach the program through the environment. As these tests write them, the
        ' entries are separated by "|" and are used one per dialog, in order.
        Info.EnvironmentVariables("VALIDANET_ANSWERS") = Answers
        ' This Mono setting lets file lookups ignore case and accept backslashes in paths.
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using Child = Process.Start(Info)
            ' Standard input is written and closed before any reading. A program that reads a
            ' password from it gets one line and then end of stream instead of waiting.
            Child.StandardInput.WriteLine(Input)
            Child.StandardInput.Close()
            ' Output is read asynchronously before the wait, so a child that fills the output pipe
            ' cannot block WaitForExit.
            Dim Output = Child.StandardOutput.ReadToEndAsync()
            ' After two minutes the child is killed, and whatever it wrote until then is returned.
            If Not Child.WaitForExit(120000) Then Child.Kill()
            Return Output.Result
        End Using
    End Function

    Private Shared Function ReadPipe(ByVal Args As String, Optional ByVal Folder As String = Nothing) As String
        ' The pipe server exists before the program starts, so the child can connect to
        ' "ConnectionServer". The server accepts one connection.
        Using Server As New NamedPipeServerStream("ConnectionServer", PipeDirection.InOut)
            Dim Program = Task.Run(Function() RunProgram("", Args, Folder))
            Server.WaitForConnection()
            Dim Received As New IO.MemoryStream
            ' CopyTo returns once the child closes its end. The process is then awaited, and the
            ' bytes are decoded as ASCII.
            Server.CopyTo(Received)
            Program.Wait()
            Return Text.Encoding.ASCII.GetString(Received.ToArray)
        End Using
    End Function

    Private Shared Function BookCount() As Integer
        Return CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM eBOOK_Maestra WHERE AssemblyName = 'ValidaNET'", CONFIG.SystemConnectionString))
    End Function
#End Region

    <Test>
    Public Sub StartWithoutArgumentsSignsInThenTheLicenceIsRefused()
        ' The answers go to a wrong sign-in, then OK on its error, then the right sign-in, then OK
        ' on the licence message.
        Dim Output = RunProgram("login:admin:wrong|OK|login:admin:admin123|OK", "")

        StringAssert.Contains("[FORM] xVAM100010 Welnenor | A.Configuracion B.Facturacion C. Procesos", Output)
        StringAssert.Contains("Usuario o contraseña incorrectos.", Output)
        StringAssert.Contains("La licencia de Facturak expiró", Output)
        StringAssert.Contains("xVAM100010;ValidaNET.v1.0.0.0;Administrador;ValidaNET pruebas", Output)
        StringAssert.DoesNotContain("[END]", Output)
    End Sub

    <Test>
    Public Sub CommandLineSignInRefusesAWrongPassword()
        ' With a wrong password the program stops at "No existe el usuario" and never asks the CHK
        ' question. A user name alone fails the same way.
        Dim Output = RunProgram("OK", "admin wrong CHK")

        StringAssert.Contains("No existe el usuario", Output)
        StringAssert.DoesNotContain("Pregunta |", Output)
        StringAssert.Contains("No existe el usuario", RunProgram("OK", "admin"))
    End Sub

    <Test>
    Public Sub ChkAsksThenChecksTheBooksWithProgress()
        ' "Yes" accepts the question and "OK" dismisses the final message. Answering "No" instead
        ' must show no progress.
        Dim Output = RunProgram("Yes|OK", "admin admin123 CHK")

        StringAssert.Contains("Pregunta | Con este proceso verificará", Output)
        StringAssert.Contains(" Progreso | ", Output)
        StringAssert.Contains("Proceso de verificación terminado correctamente.", Output)
        Assert.That(BookCount(), [Is].EqualTo(11))
        StringAssert.DoesNotContain(" Progreso | ", RunProgram("No", "admin admin123 CHK"))
    End Sub

    <Test>
    Public Sub CommandLineActionsOpenTheirForms()
        ' SAPCONFIG opens xFSAPConfig. With the extra "FACT-C1,C2;" argument a second close answer
        ' is supplied.
        StringAssert.Contains("[FORM] xFSAPConfig ", RunProgram("close", "admin admin123 SAPCONFIG"))
        StringAssert.Contains("[FORM] xFSAPConfig ", RunProgram("close|close", "admin admin123 SAPCONFIG FACT-C1,C2;"))
        ' The password "-" is read from standard input, as "Cancelaciones pendientes" passes it.
        StringAssert.Contains("[FORM] xFSAPConfig ", RunProgram("close", "admin - SAPCONFIG", Input:="admin123"))
        ' After PYOA's form is closed, a sign-in and the licence message follow, answered by the
        ' remaining entries.
        Dim Output = RunProgram("close|login:admin:admin123|OK", "admin admin123 PYOA")
        StringAssert.Contains("[FORM] XVAC100010 ", Output)
        StringAssert.Contains("La licencia de Facturak expiró", Output)
    End Sub

    <Test>
    Public Sub ChkAutoReportsEachStepOverThePipe()
        Dim Received = ReadPipe("admin admin123 CHKAUTO")

        ' CHKAUTO asks nothing and reports through the pipe. Exactly 11 [PROGRESS] marks are
        ' expected, the last being 100, with no [ERROR].
        Assert.That(Text.RegularExpressions.Regex.Matches(Received, "\[PROGRESS\]\d+").Count, [Is].EqualTo(11), Received)
        StringAssert.EndsWith("[PROGRESS]100", Received)
        StringAssert.DoesNotContain("[ERROR]", Received)
    End Sub

    <Test>
    Public Sub ChkAutoReportsAnErrorWhenTheDatabaseFails()
        ' The test directory is copied to a temporary folder so that only the copy of the settings
        ' file is changed. Overwriting lets the test run again over an earlier copy.
        Dim Folder = IO.Path.Combine(IO.Path.GetTempPath(), "validanet-chkauto")
        IO.Directory.CreateDirectory(Folder)
        For Each File In IO.Directory.GetFiles(TestContext.CurrentContext.TestDirectory)
            IO.File.Copy(File, IO.Path.Combine(Folder, IO.Path.GetFileName(File)), True)
        Next
        Dim Settings = IO.Path.Combine(Folder, "Lorvavex.ini")
        ' Prefixing the SystemDatabase value makes the program's database work fail. The first
        ' thing written to the pipe must then be "[ERROR]:".
        IO.File.WriteAllText(Settings, IO.File.ReadAllText(Settings).Replace("SystemDatabase=", "SystemDatabase=missing_"))

        StringAssert.StartsWith("[ERROR]:", ReadPipe("admin admin123 CHKAUTO", Folder))
    End Sub

End Class
