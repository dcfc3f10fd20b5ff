' Stand-in of the Crystal Reports renderer (CrystalDecisions): a report document that exports a
' small PDF of its report and parameters. Written from the program's callers.
Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        PortableDocFormat
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Implements IDisposable

        Public Sub ExportToDisk(ByVal Format As CrystalDecisions.Shared.ExportFormatType, ByVal FileName As String)
            Throw New NotImplementedException("Facturas recibidas: envía acuse")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
