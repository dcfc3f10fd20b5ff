''' <summary>
''' CFDI files written for the tests: invoices (3.3 or 4.0), a payment complement, a file that is not a CFDI.
''' </summary>
Public Class Cfdi
    ''' <summary>
    ''' Every file that Write or Save produces goes into this one folder under the system temp path.
    ''' Save creates the folder when needed, and a repeated file name overwrites the earlier file.
    ''' </summary>
    Public Shared ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "validanet-cfdi")

    ''' <summary>
    ''' Upper-case GUID text gives each invoice a distinct UUID. Callers pass it both as the
    ''' timbre's UUID and, through Write, as the file name.
    ''' </summary>
    Public Shared Function NewUUID() As String
        Return Guid.NewGuid.ToString.ToUpper
    End Function

    ''' <summary>
    ''' Writes an invoice; returns its file. Pagos (payment complement, TipoDeComprobante P) lists
    ''' the paid invoices' UUIDs and amounts.
    ''' </summary>
    Public Shared Function Write(ByVal UUID As String, ByVal Version As String, ByVal EmisorRFC As String, ByVal Serie As String, ByVal Folio As String, ByVal Fecha As Date,
                                 ByVal Total As Decimal, ByVal MetodoPago As String, Optional ByVal Pagos As Dictionary(Of String, Decimal) = Nothing) As String
        ' Only the exact text "3.3" selects the version 3 namespace. Any other Version, "4.0"
        ' included, gets the version 4 namespace, while the Version attribute keeps the text as
        ' given.
        Dim Ns = If(Version = "3.3", "http://www.sat.gob.mx/cfd/3", "http://www.sat.gob.mx/cfd/4")
        ' Amounts are written with two decimals and a dot whatever the current culture, so 348
        ' becomes "348.00".
        Dim Amount = Function(v As Decimal) v.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        ' When Pagos is given, a payment element is embedded with one related-document entry per
        ' key and a Monto equal to the sum of the values. For example, {A: 100, B: 50.5} gives
        ' Monto "150.50" and two entries. Without Pagos the complement holds only the timbre.
        Dim Pago = If(Pagos Is Nothing, "", String.Format("<pago20:Pagos xmlns:pago20=""http://www.sat.gob.mx/Pagos20""><pago20:Pago FechaPago=""{0:yyyy-MM-ddTHH:mm:ss}"" Monto=""{1}"">{2}</pago20:Pago></pago20:Pagos>",
            Fecha, Amount(Pagos.Values.Sum), String.Join("", Pagos.Select(Function(p) String.Format("<pago20:DoctoRelacionado IdDocumento=""{0}"" ImpPagado=""{1}""/>", p.Key, Amount(p.Value))))))
        ' SubTotal is Total / 1.16 and the tax is the rest, both rounded only when formatted:
        ' Total 348 gives SubTotal "300.00" and tax "48.00". TipoDeComprobante is "P" exactly when
        ' Pagos is passed, otherwise "I". The issuer's name is built from its RFC.
        Dim Xml = String.Format("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
            "<cfdi:Comprobante xmlns:cfdi=""{0}"" xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" Version=""{1}"" Serie=""{2}"" Folio=""{3}"" Fecha=""{4:yyyy-MM-ddTHH:mm:ss}"" " &
            "SubTotal=""{5}"" Total=""{6}"" Moneda=""MXN"" MetodoPago=""{7}"" TipoDeComprobante=""{8}"">" &
            "<cfdi:Emisor Rfc=""{9}"" Nombre=""Proveedor {9}""/><cfdi:Receptor Rfc=""VNE010101XY1"" Nombre=""Empresa Receptora""/>" &
            "<cfdi:Impuestos TotalImpuestosTrasladados=""{10}""/><cfdi:Complemento>{11}<tfd:TimbreFiscalDigital UUID=""{12}""/></cfdi:Complemento></cfdi:Comprobante>",
            Ns, Version, Serie, Folio, Fecha, Amount(Total / 1.16D), Amount(Total), MetodoPago, If(Pagos Is Nothing, "I", "P"), EmisorRFC, Amount(Total - Total / 1.16D), Pago, UUID)
        ' The file is named after the UUID, so writing the same UUID twice replaces the earlier
        ' file.
        Return Save(UUID & ".xml", Xml)
    End Function

    ''' <summary>
    ''' Returns the full path, so callers can hand it straight to an importer or read its bytes back
    ''' for comparison.
    ''' </summary>
    Public Shared Function Save(ByVal Name As String, ByVal Text As String) As String
        IO.Directory.CreateDirectory(Folder)
        Dim File = IO.Path.Combine(Folder, Name)
        IO.File.WriteAllText(File, Text)
        Return File
    End Function
End Class
