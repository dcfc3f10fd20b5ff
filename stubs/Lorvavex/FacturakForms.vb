' Stand-in of the maker's Facturak / eFacturas WinForms library (CFDI import form, grid layouts,
' exports, previews), written from the program's callers, on the DevExpress stand-in.
Imports System.Xml.Linq
Imports LORVAVEX.PROCNASA.[GLOBAL]

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms
    Partial Public Class CLS_Invoices
        ''' <summary>
        ''' The layout file of a user's grid: "Layouts/&lt;login&gt;_&lt;form&gt;_&lt;grid&gt;.xml" beside the executable.
        ''' </summary>
        Private Shared Function LayoutFile(ByVal Owner As Form, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView) As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Layouts", String.Format("{0}_{1}_{2}.xml", gUsuario.Login, Owner.Name, View.Name))
        End Function

        ''' <summary>
        ''' Puts the grid's columns back as the user left them (visibility, order, width).
        ''' </summary>
        Public Sub RestoreDevexpressLayout(ByVal Owner As Form, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView)
            Dim File = LayoutFile(Owner, View)
            If Not IO.File.Exists(File) Then Return
            For Each Saved In XDocument.Load(File).Root.Elements("Column")
                Dim Column = View.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).FirstOrDefault(Function(c) c.FieldName = Saved.@FieldName)
                If Column Is Nothing Then Continue For
                Column.Visible = CBool(Saved.@Visible)
                Column.VisibleIndex = CInt(Saved.@VisibleIndex)
                Column.Width = CInt(Saved.@Width)
            Next
        End Sub

        Public Sub SaveDevexpressLayout(ByVal Owner As Form, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView)
            Dim File = LayoutFile(Owner, View)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(File))
            Call New XDocument(New XElement("Layout", View.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Select(
                Function(c) New XElement("Column", New XAttribute("FieldName", c.FieldName), New XAttribute("Visible", c.Visible),
                                         New XAttribute("VisibleIndex", c.VisibleIndex), New XAttribute("Width", c.Width))))).Save(File)
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    ''' <summary>
    ''' Import of CFDI XML files: the user picks the files ("Examinar..." or their paths in the box,
    ''' separated by ";") and "Importar" stores them; each file's result is listed and a file that is
    ''' not stored is reported.
    ''' </summary>
    Public Class ImportCfdForm
        Inherits Form

        Public Property CFDDirection As CLS_ComprobanteInfo.eCFDDirection
        Public ImportDirectionComboBoxEdit As New DevExpress.XtraEditors.ComboBoxEdit With {.Location = New Point(110, 10), .Width = 200}
        Public FilesTextBox As New TextBox With {.Name = "FilesTextBox", .Location = New Point(110, 40), .Width = 380}
        Private ReadOnly Results As New ListBox With {.Location = New Point(10, 110), .Size = New Size(580, 220)}

        Public Sub New()
            Text = "Importar CFDs"
            ClientSize = New Size(600, 340)
            StartPosition = FormStartPosition.CenterScreen
            ImportDirectionComboBoxEdit.Properties.Items.AddRange({"Recibidos", "Emitidos"})
            Dim Browse As New Button With {.Text = "Examinar...", .Location = New Point(500, 38), .Width = 90}
            Dim Import As New Button With {.Text = "Importar", .Location = New Point(410, 72), .Width = 90}
            Dim Close_ As New Button With {.Text = "Cerrar", .Location = New Point(500, 72), .Width = 90, .DialogResult = DialogResult.Cancel}
            AddHandler Browse.Click, AddressOf Browse_Click
            AddHandler Import.Click, AddressOf Import_Click
            Controls.AddRange({New Label With {.Text = "Dirección", .Location = New Point(10, 13)}, ImportDirectionComboBoxEdit,
                               New Label With {.Text = "Archivos", .Location = New Point(10, 43)}, FilesTextBox, Browse, Import, Close_, Results})
            CancelButton = Close_
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            ImportDirectionComboBoxEdit.SelectedIndex = If(CFDDirection = CLS_ComprobanteInfo.eCFDDirection.Recived OrElse CFDDirection = CLS_ComprobanteInfo.eCFDDirection.CfdRecibidos, 0, 1)
            MyBase.OnLoad(e)
        End Sub

        Private Sub Browse_Click(sender As Object, e As EventArgs)
            Using Dialog As New OpenFileDialog With {.Filter = "CFDI (*.xml)|*.xml", .Multiselect = True, .Title = "Seleccione los CFDI"}
                If Dialog.ShowDialog(Me) = DialogResult.OK Then FilesTextBox.Text = String.Join(";", Dialog.FileNames)
            End Using
        End Sub

        Private Sub Import_Click(sender As Object, e As EventArgs)
            Dim Imported = 0
            Dim Errors As New List(Of String)
            Dim BAL As New BusinessLayer.Interfaces.CLS_ImportCFDBAL
            For Each File In FilesTextBox.Text.Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(f) f.Trim)
                Try
                    Dim c = BAL.ImportFile(File)
                    Imported += 1
                    Results.Items.Add(String.Format("Importado: {0} {1} {2}{3}", c.UUID, c.EmisorRFC, c.FolioSeries, c.FolioNumber))
                Catch ex As Exception
                    Errors.Add(ex.Message)
                    Results.Items.Add("Error: " & ex.Message)
                End Try
            Next
            MessageBox.Show(Me, String.Format("Se importaron {0} comprobantes.{1}{2}", Imported, If(Errors.Count > 0, vbCrLf & "No se importaron:" & vbCrLf, ""), String.Join(vbCrLf, Errors)),
                            "Importar CFDs", MessageBoxButtons.OK, If(Errors.Count > 0, MessageBoxIcon.Warning, MessageBoxIcon.Information))
        End Sub
    End Class
End Namespace

Namespace LORVAVEX.MINETRA.Satelites.Facturak.eFacturasWinForms.Forms
    ''' <summary>
    ''' The SAT reason of a cancellation and, for reason 01, the UUID of the CFDI that replaces it.
    ''' With OnlyBySustitution only reason 01 is offered.
    ''' </summary>
    Public Class CancelReasonForm
        Inherits Form

        Public Property OnlyBySustitution As Boolean
        Public Property MotivoCancelacion As String
        Public Property UUID As String
        Private ReadOnly MotivoComboBox As New ComboBox With {.Name = "MotivoComboBox", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 10), .Width = 370}
        Private ReadOnly UUIDTextBox As New TextBox With {.Name = "UUIDTextBox", .Location = New Point(110, 40), .Width = 370}

        Public Sub New()
            Text = "Motivo de cancelación"
            ClientSize = New Size(490, 110)
            StartPosition = FormStartPosition.CenterScreen
            Dim Accept As New Button With {.Text = "Aceptar", .Location = New Point(310, 75)}
            Dim Cancel As New Button With {.Text = "Cancelar", .Location = New Point(400, 75), .DialogResult = DialogResult.Cancel}
            AddHandler Accept.Click, AddressOf Accept_Click
            Controls.AddRange({New Label With {.Text = "Motivo", .Location = New Point(10, 13)}, MotivoComboBox,
                               New Label With {.Text = "UUID sustituto", .Location = New Point(10, 43)}, UUIDTextBox, Accept, Cancel})
            CancelButton = Cancel
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MotivoComboBox.Items.Add("01 - Comprobante emitido con errores con relación")
            If Not OnlyBySustitution Then
                MotivoComboBox.Items.AddRange({"02 - Comprobante emitido con errores sin relación", "03 - No se llevó a cabo la operación", "04 - Operación nominativa relacionada en una factura global"})
            End If
            MotivoComboBox.SelectedIndex = If(OnlyBySustitution, 0, 1)
            MyBase.OnLoad(e)
        End Sub

        Private Sub Accept_Click(sender As Object, e As EventArgs)
            MotivoCancelacion = MotivoComboBox.Text.Substring(0, 2)
            UUID = UUIDTextBox.Text.Trim
            If MotivoCancelacion = "01" AndAlso UUID = "" Then
                MessageBox.Show(Me, "Capture el UUID del comprobante que sustituye al cancelado.", "Aviso")
                Return
            End If
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
