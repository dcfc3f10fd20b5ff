Namespace TestConnectionSAP.Utils
  ''' <summary>
  ''' Text log of the SAP connection steps, "TestConnectionSAP.log" beside the executable.
  ''' </summary>
  Public Class UtilApp
    Public Shared Sub WriteTxtFile(ByVal text As String)
      IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TestConnectionSAP.log"),
                            String.Format("{0:yyyy-MM-dd HH:mm:ss} {1}{2}", Now, text, Environment.NewLine))
    End Sub
  End Class
End Namespace
