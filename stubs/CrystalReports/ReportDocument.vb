' Stand-in of the Crystal Reports renderer (CrystalDecisions): a report document that exports a
' small PDF listing its report and its parameters' values. Written from the program's callers.
Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        PortableDocFormat
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Implements IDisposable

        Private m_FileName As String
        Private ReadOnly m_Parameters As New List(Of String)

        ''' <summary>
        ''' Only stores the path, unlike Crystal Reports, which loads the report and throws on an
        ''' unreadable file.
        ''' </summary>
        Public Sub Load(ByVal FileName As String)
            m_FileName = FileName
        End Sub

        Public Sub SetParameterValue(ByVal Name As String, ByVal Value As Object)
            m_Parameters.Add(String.Format("{0} = {1}", Name, Value))
        End Sub

        ''' <summary>
        ''' Writes a one-page PDF with the report's name and parameters.
        ''' </summary>
        Public Sub ExportToDisk(ByVal Format As CrystalDecisions.Shared.ExportFormatType, ByVal FileName As String)
            ' Format is ignored. Unlike Crystal Reports, no layout is rendered: the output holds
            ' only the report name and each "name = value" pair.
            Dim Lines = {"Reporte " & IO.Path.GetFileNameWithoutExtension(m_FileName)}.Concat(m_Parameters)
            Dim Content = "BT /F1 11 Tf 50 780 Td 14 TL " & String.Join(" ", Lines.Select(Function(l) "(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")) & " ET"
            Dim Objects = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                           "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
                           String.Format("<< /Length {0} >>{1}stream{1}{2}{1}endstream", Content.Length, vbLf, Content), "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
            Dim Pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
            Dim Offsets As New List(Of Integer)
            For i = 0 To Objects.Length - 1
                Offsets.Add(Pdf.Length)
                Pdf.AppendFormat("{0} 0 obj{1}{2}{1}endobj{1}", i + 1, vbLf, Objects(i))
            Next
            Dim Xref = Pdf.Length
            Pdf.AppendFormat("xref{0}0 {1}{0}0000000000 65535 f {0}", vbLf, Objects.Length + 1)
            For Each Offset In Offsets
                Pdf.AppendFormat("{0:0000000000} 00000 n {1}", Offset, vbLf)
            Next
            Pdf.AppendFormat("trailer{0}<< /Size {1} /Root 1 0 R >>{0}startxref{0}{2}{0}%%EOF{0}", vbLf, Objects.Length + 1, Xref)
            IO.File.WriteAllText(FileName, Pdf.ToString, Text.Encoding.GetEncoding("ISO-8859-1"))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
