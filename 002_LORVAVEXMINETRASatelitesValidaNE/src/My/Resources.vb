Namespace My.Resources
    ''' <summary>
    ''' Resources of the data layer: the add-in's module name, its icon (a blank placeholder) and the
    ''' script of the function dbo.fGetNumericValueString.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property AssemblyName As String
            Get
                Return "ValidaNET"
            End Get
        End Property

        Friend ReadOnly Property validanet_02 As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property

        Friend ReadOnly Property fGetNumericValueString As String
            Get
                Using Reader As New IO.StreamReader(GetType(Resources).Assembly.GetManifestResourceStream("fGetNumericValueString.sql"))
                    Return Reader.ReadToEnd()
                End Using
            End Get
        End Property
    End Module
End Namespace
