' Stand-in of the SAP .NET Connector (SAP.Middleware.Connector): a real registry of destination
' configurations; Ping checks the destination's own parameters and a function call records what it
' was sent and answers from it, as the receiving ERP function would. No SAP system is reached.
Namespace SAP.Middleware.Connector
    Public Class RfcConfigParameters
        Inherits Dictionary(Of String, String)
        Public Const Name As String = "NAME"
        Public Const User As String = "USER"
        Public Const Password As String = "PASSWD"
        Public Const Client As String = "CLIENT"
        Public Const SystemID As String = "SYSID"
        Public Const AppServerHost As String = "ASHOST"
        Public Const SystemNumber As String = "SYSNR"
        Public Const Language As String = "LANG"
        Public Const PoolSize As String = "POOL_SIZE"

        Public Function Value(ByVal Key As String) As String
            Dim v As String = Nothing
            Return If(TryGetValue(Key, v), v, "")
        End Function
    End Class

    Public Interface IDestinationConfiguration
        Function GetParameters(ByVal destinationName As String) As RfcConfigParameters
    End Interface

    Public Class RfcDestinationManager
        Private Shared ReadOnly Configurations As New List(Of IDestinationConfiguration)

        Public Shared Sub RegisterDestinationConfiguration(ByVal config As IDestinationConfiguration)
            ' Here only registering the same object twice is refused, and several configurations
            ' are kept and asked in turn; the real connector accepts only one registered
            ' configuration at a time.
            If Configurations.Contains(config) Then Throw New InvalidOperationException("Destination configuration already registered")
            Configurations.Add(config)
        End Sub

        Public Shared Sub UnregisterDestinationConfiguration(ByVal config As IDestinationConfiguration)
            Configurations.Remove(config)
        End Sub

        ''' <summary>
        ''' The destination that a registered configuration gives for the name, or Nothing.
        ''' </summary>
        Public Shared Function TryGetDestination(ByVal name As String) As RfcDestination
            For Each config In Configurations
                Dim Parameters = config.GetParameters(name)
                If Parameters IsNot Nothing Then Return New RfcDestination(name, Parameters)
            Next
            Return Nothing
        End Function

        Public Shared Function GetDestination(ByVal name As String) As RfcDestination
            Dim Destination = TryGetDestination(name)
            If Destination Is Nothing Then Throw New RfcCommunicationException(String.Format("Destination {0} does not exist", name))
            Return Destination
        End Function
    End Class

    Public Class RfcCommunicationException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class RfcAbapException
        Inherits Exception
        Public Property AbapMessageNumber As String
        Public Property AbapMessageParameters As String()
        Public Property AbapT100Message As String
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class RfcDestination
        Public ReadOnly Property Name As String
        Public ReadOnly Property Parameters As RfcConfigParameters
        Public ReadOnly Property Repository As RfcRepository

        Friend Sub New(ByVal name As String, ByVal parameters As RfcConfigParameters)
            Me.Name = name
            Me.Parameters = parameters
            Repository = New RfcRepository()
        End Sub

        ''' <summary>
        ''' Fails as a logon would when the host, system number or client is missing.
        ''' </summary>
        Public Sub Ping()
            For Each Key In {RfcConfigParameters.AppServerHost, RfcConfigParameters.SystemNumber, RfcConfigParameters.Client}
                If String.IsNullOrWhiteSpace(Parameters.Value(Key)) Then
                    Throw New RfcCommunicationException(String.Format("Destination {0}: parameter {1} is missing", Name, Key))
                End If
            Next
        End Sub
    End Class

    Public Class RfcRepository
        Public Function CreateFunction(ByVal name As String) As IRfcFunction
            ' Any name gives a function here without reaching a system; the real repository
            ' fetches the function's metadata from the SAP system.
            Return New RfcFunction(name)
        End Function
    End Class

    Public Interface IRfcFunction
        Sub SetValue(ByVal name As String, ByVal value As Object)
        Sub Invoke(ByVal destination As RfcDestination)
        Function GetTable(ByVal name As String) As IRfcTable
        Function GetObject(ByVal name As String) As Object
    End Interface

    Public Class RfcElementMetadata
        Public Property Name As String
    End Class

    Public Interface IRfcStructure
        Function GetString(ByVal name As String) As String
    End Interface

    Public Interface IRfcTable
        Inherits IEnumerable(Of IRfcStructure)
        ReadOnly Property ElementCount As Integer
        Function GetElementMetadata(ByVal index As Integer) As RfcElementMetadata
    End Interface

    Friend Class RfcFunction
        Implements IRfcFunction
        Private ReadOnly m_Name As String
        Private ReadOnly m_Sent As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private m_Invoked As Boolean

        Public Sub New(ByVal name As String)
            m_Name = name
        End Sub

        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IRfcFunction.SetValue
            m_Sent(name) = value
        End Sub

        Public Sub Invoke(ByVal destination As RfcDestination) Implements IRfcFunction.Invoke
            ' Invoke only checks that host, system number and client are set and sends nothing;
            ' the real call logs on and runs the function on the SAP system.
            destination.Ping()
            m_Invoked = True
        End Sub

        ''' <summary>
        ''' A value the call was sent, or the answer of the receiving ERP function, made from what it
        ''' was sent: ESTATUS "OK" when the document's XML carries the UUID and RFC sent, else "ER";
        ''' FACTURA the ERP document (DOCUMENT when sent, else one made from REPO and the UUID);
        ''' PAGO the TOTAL sent; any other value empty.
        ''' </summary>
        Public Function GetObject(ByVal name As String) As Object Implements IRfcFunction.GetObject
            CheckInvoked()
            ' An unknown name gives an empty string here, where the real connector throws for a
            ' name that is not in the function's metadata.
            If m_Sent.ContainsKey(name) Then Return m_Sent(name)
            Select Case name.ToUpper
                Case "ESTATUS" : Return If(Rejection() = "", "OK", "ER")
                Case "FACTURA" : Return If(Sent("DOCUMENT") <> "", Sent("DOCUMENT"), If(Sent("REPO") = "X", "CJ", If(Sent("REPO") = "V", "VJ", "FV")) & Sent("UUID").Replace("-", "").PadRight(8, "0"c).Substring(0, 8))
                Case "PAGO" : Return Sent("TOTAL")
                Case Else : Return ""
            End Select
        End Function

        ''' <summary>
        ''' The call's log: one row (MENSAJE) saying what was done or why the document was rejected.
        ''' </summary>
        Public Function GetTable(ByVal name As String) As IRfcTable Implements IRfcFunction.GetTable
            CheckInvoked()
            ' The table's name is ignored: every table is this one-row MENSAJE log.
            Dim Message = If(Rejection() = "", String.Format("Documento {0} registrado con la factura {1}", Sent("UUID"), GetObject("FACTURA")), Rejection())
            Return New RfcTable({"MENSAJE"}, {New String() {Message}})
        End Function

        Private Function Sent(ByVal name As String) As String
            Return If(m_Sent.ContainsKey(name), Convert.ToString(m_Sent(name), Globalization.CultureInfo.InvariantCulture), "")
        End Function

        Private Function Rejection() As String
            If Sent("UUID") = "" OrElse Sent("XML").IndexOf(Sent("UUID"), StringComparison.OrdinalIgnoreCase) < 0 Then Return String.Format("El XML no corresponde al UUID {0}", Sent("UUID"))
            If Sent("RFC") = "" OrElse Sent("XML").IndexOf(Sent("RFC"), StringComparison.OrdinalIgnoreCase) < 0 Then Return String.Format("El XML no corresponde al RFC {0}", Sent("RFC"))
            Return ""
        End Function

        Private Sub CheckInvoked()
            ' Reading values before Invoke throws here; the real function lets its values be read
            ' at any time.
            If Not m_Invoked Then Throw New InvalidOperationException(String.Format("Function {0} was not invoked", m_Name))
        End Sub
    End Class

    Friend Class RfcTable
        Implements IRfcTable
        Private ReadOnly m_Columns As String()
        Private ReadOnly m_Rows As New List(Of IRfcStructure)

        Public Sub New(ByVal columns As String(), ByVal rows As IEnumerable(Of String()))
            m_Columns = columns
            For Each r In rows
                Dim Values = r
                m_Rows.Add(New RfcStructure(Function(n) Values(Array.IndexOf(m_Columns, n))))
            Next
        End Sub

        Public ReadOnly Property ElementCount As Integer Implements IRfcTable.ElementCount
            Get
                Return m_Columns.Length
            End Get
        End Property

        Public Function GetElementMetadata(ByVal index As Integer) As RfcElementMetadata Implements IRfcTable.GetElementMetadata
            Return New RfcElementMetadata With {.Name = m_Columns(index)}
        End Function

        Public Function GetEnumerator() As IEnumerator(Of IRfcStructure) Implements IEnumerable(Of IRfcStructure).GetEnumerator
            Return m_Rows.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Rows.GetEnumerator()
        End Function
    End Class

    Friend Class RfcStructure
        Implements IRfcStructure
        Private ReadOnly m_Get As Func(Of String, String)

        Public Sub New(ByVal getter As Func(Of String, String))
            m_Get = getter
        End Sub

        Public Function GetString(ByVal name As String) As String Implements IRfcStructure.GetString
            Return m_Get(name)
        End Function
    End Class
End Namespace
