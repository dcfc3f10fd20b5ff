' Runs remote function calls through the SAP .NET Connector and gives back their results as a
' DataSet and a dictionary. The connection settings come from the record the business layer
' returns for 1. An IDestinationConfiguration is built from that record and registered only when
' no destination of that name is known yet. The destination is then pinged, the configured
' function is invoked, and the configuration is unregistered in a Finally block. ConnectionSAP
' throws on failure, ConnectionWelnenor wraps it and reports errors under an ERROR key, and
' Connection runs its own copy of the same flow. The sapDestination field is filled once per
' instance, so each of these methods works on a fresh instance.
Imports System.Data
Imports System.Runtime.InteropServices
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports LORVAVEX.MINETRA.Satelites.ValidaNET.TestConnectionSAP.Utils
Imports SAP.Middleware.Connector

Namespace LorvavexSAP.Connection.Sap.Core.SapConfig
  Public Class SAPConnectorInterface
    ''' <summary>
    ''' Set by CreateRemoteDestination and reused by ExecuteFunction, so one instance stays bound to
    ''' the first destination it resolved.
    ''' </summary>
    Private sapDestination As RfcDestination

    ''' <summary>
    ''' Builds a log entity from the arguments and writes each value to the text log first.
    ''' DateTime.MinValue means no payment date was given, and FechaPago is then left at the
    ''' entity's default.
    ''' </summary>
    Public Function LoadBitacoraInterfase(ByVal Accion As String,
                                          ByVal Documento As String,
                                          ByVal UUID As String,
                                          ByVal MesAnio As String,
                                          ByVal Estatus As String,
                                          ByVal FechaPago As Date,
                                          ByVal Mensaje As String) As CLS_BitacoraInterfaseVNERP_Info
      Dim bitacoraInfo = New CLS_BitacoraInterfaseVNERP_Info()
      UtilApp.WriteTxtFile("load:")
      UtilApp.WriteTxtFile("accion:" & Accion)
      UtilApp.WriteTxtFile("documento:" & Documento)
      UtilApp.WriteTxtFile("uuid:" & UUID)
      UtilApp.WriteTxtFile("mesanio:" & MesAnio)
      UtilApp.WriteTxtFile("estatus:" & Estatus)
      UtilApp.WriteTxtFile("fechapago:" & FechaPago.ToString())
      UtilApp.WriteTxtFile("mensaje:" & Mensaje)
      With bitacoraInfo
        .Accion = Accion
        .Documento = Documento
        .UUID = UUID
        .MesAnio = MesAnio
        .Estatus = Estatus
        If FechaPago <> DateTime.MinValue Then
          .FechaPago = FechaPago
        End If
        .Mensaje = Mensaje
      End With
      UtilApp.WriteTxtFile("fin load:")
      Return bitacoraInfo
    End Function

    ''' <summary>
    ''' Throws on connection or generic call failures. On an ABAP exception it only logs, and it may
    ''' return a dictionary without DATASET or return Nothing.
    ''' </summary>
    Public Function ConnectionSAP(ByVal Parameters As IDictionary(Of String, Object), ByVal ParamResponseSap As IList(Of String)) As IDictionary(Of String, Object)
      Try
        Dim configBal As New CLS_SAPConfiguration_BAL()
        Dim configInfo As CLS_SAPConfiguration_Info = configBal.GetEntityObject(1)
        Dim DestinationName As String = configInfo.SAP_SERVERNAME
        Dim FunctionName As String = configInfo.SAP_METHOD
        Dim destinationConfig As IDestinationConfiguration = New SAPDestinationConfig(configInfo)
        destinationConfig.GetParameters(DestinationName)
        UtilApp.WriteTxtFile("Se obtuvieron los parámetros")

        Dim LogSAP As DataSet = Nothing
        Dim ReturnValue As IDictionary(Of String, Object) = Nothing
        Try
          ' TryGetDestination gives Nothing for an unknown name, so an existing destination of
          ' that name is reused without registering again.
          If RfcDestinationManager.TryGetDestination(DestinationName) Is Nothing Then
            RfcDestinationManager.RegisterDestinationConfiguration(destinationConfig)
            UtilApp.WriteTxtFile("Se registró el destino: " & DestinationName)
          End If


          ' A new instance starts with an empty sapDestination. TestConnection fills it, and
          ' ExecRemoteFunction then reuses it.
          Dim sapConnection = New SAPConnectorInterface()
          Try
            sapConnection.TestConnection(DestinationName)
            UtilApp.WriteTxtFile("Conexión exitosa a : " & DestinationName)
          Catch ex As Exception
            ' TestConnection has already wrapped the error, so the message reads "Error al
            ' intentar establecer la conexión :Connection failure error: <cause>".
            Throw New Exception("Error al intentar establecer la conexión :" & ex.Message)
          End Try

          Try
            sapConnection.ExecRemoteFunction(DestinationName, FunctionName, Parameters, "LOG", ParamResponseSap, LogSAP, ReturnValue)
            UtilApp.WriteTxtFile("Petición exitosa al método: " & FunctionName)
            ' ConnectionWelnenor reads the log back under this key and skips it when copying the
            ' export values.
            ReturnValue.Add("DATASET", LogSAP)
          Catch ex As RfcAbapException
            ' ExecRemoteFunction rethrows ABAP exceptions unchanged. Here they are only logged,
            ' and execution falls through to Return with the empty dictionary that
            ' ExecRemoteFunction created before the call failed, so there is no DATASET key.
            UtilApp.WriteTxtFile("ex.AbapMessageNumber: " & ex.AbapMessageNumber)
            UtilApp.WriteTxtFile("ex.AbapMessageParameters:")
            For Each Parameter In ex.AbapMessageParameters
              UtilApp.WriteTxtFile(Parameter)
            Next
            UtilApp.WriteTxtFile("ex.AbapT100Message: " & ex.AbapT100Message)
            UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
            If ex.InnerException IsNot Nothing Then
              UtilApp.WriteTxtFile("ex.InnerException.Message: " & ex.InnerException.Message)
            End If
            UtilApp.WriteTxtFile("ex.StackTrace: " & ex.StackTrace)
            UtilApp.WriteTxtFile("ex.Data:")
            For Each kv As DictionaryEntry In ex.Data
              UtilApp.WriteTxtFile("Key: " & kv.Key.ToString() & " Value: " & kv.Value.ToString())
            Next
          Catch ex As Exception
            ' The result is, for example, "Error en Metodo F :Remote function error: <cause>". The
            ' outer handlers pass that message on again.
            Throw New Exception($"Error en Metodo {FunctionName} :" & ex.Message)
          End Try
          Return ReturnValue
        Catch ex As RfcAbapException
          ' Only ABAP exceptions raised outside the inner Try blocks reach this handler. After it
          ' logs, the function ends without a Return and so gives back Nothing.
          UtilApp.WriteTxtFile("ex.AbapMessageNumber: " & ex.AbapMessageNumber)
          UtilApp.WriteTxtFile("ex.AbapMessageParameters:")
          For Each Parameter In ex.AbapMessageParameters
            UtilApp.WriteTxtFile(Parameter)
          Next
          UtilApp.WriteTxtFile("ex.AbapT100Message: " & ex.AbapT100Message)
          UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
          If ex.InnerException IsNot Nothing Then
            UtilApp.WriteTxtFile("ex.InnerException.Message: " & ex.InnerException.Message)
          End If
          UtilApp.WriteTxtFile("ex.StackTrace: " & ex.StackTrace)
          UtilApp.WriteTxtFile("ex.Data:")
          For Each kv As DictionaryEntry In ex.Data
            UtilApp.WriteTxtFile("Key: " & kv.Key.ToString & " Value: " & kv.Value.ToString)
          Next
        Catch ex As Exception
          UtilApp.WriteTxtFile(String.Format("Msg1: {0}", ex.Message))
          Throw New Exception(ex.Message)
        Finally
          ' Runs on every exit, including the Return above. The configuration is unregistered
          ' whether or not this call registered it.
          RfcDestinationManager.UnregisterDestinationConfiguration(destinationConfig)
          UtilApp.WriteTxtFile("Se quitó el destino: " & DestinationName)
        End Try
      Catch ex As Exception
        Throw New Exception(ex.Message)
      End Try
    End Function

    ''' <summary>
    ''' Turns ConnectionSAP's result into one flat dictionary. It holds MENSAJE from the log, the
    ''' requested export values, and ERROR if anything threw.
    ''' </summary>
    Public Function ConnectionWelnenor(ByVal parameters As IDictionary(Of String, Object), ByVal ParamResponseSap As IList(Of String)) As IDictionary(Of String, Object)
      Dim res = New Dictionary(Of String, Object)
      Try
        Dim SapResult = ConnectionSAP(parameters, ParamResponseSap)
        If SapResult IsNot Nothing Then
          If SapResult.ContainsKey("DATASET") Then
            ' DirectCast needs the stored value to be a DataSet. ConnectionSAP stores the LOG
            ' DataSet under this key.
            Dim LogSet = DirectCast(SapResult("DATASET"), DataSet)
            If LogSet IsNot Nothing Then
              UtilApp.WriteTxtFile("Se obtuvo el LOG:")
              For Each LogTable As DataTable In LogSet.Tables
                UtilApp.WriteTxtFile("Tabla:" & LogTable.TableName)
                ' An empty LOG table gives no MENSAJE; the export values still come back.
                If LogTable.Rows.Count = 0 Then Continue For
                For i As Integer = 0 To LogTable.Columns.Count - 1
                  ' Only the first column of the first row of each table is read, and the Exit For
                  ' stops after that one column.
                  res.Add("MENSAJE", LogTable.Rows(0)(LogTable.Columns(i)).ToString())
                  UtilApp.WriteTxtFile(String.Format("Column: {0}, Value:{1}", LogTable.Columns(i).ToString(), LogTable.Rows(0)(LogTable.Columns(i)).ToString()))
                  Exit For
                Next
              Next
            End If
          End If
          If res IsNot Nothing Then
            UtilApp.WriteTxtFile("Se obtuvieron los parámetros:")
            For Each pair As KeyValuePair(Of String, Object) In SapResult
              If pair.Key <> "DATASET" Then
                ' If the requested export names include MENSAJE and a log row was read, this Add
                ' meets a duplicate key. It throws, and the catch below records the message under
                ' ERROR.
                res.Add(pair.Key, pair.Value)
                UtilApp.WriteTxtFile(String.Format("Key: {0}, Value:{1}", pair.Key, If(pair.Value Is Nothing, "", pair.Value.ToString())))
              End If
            Next

            ' The test uses the copy in res, which holds the same value as SapResult. An ER
            ' status is only logged and does not become an ERROR entry.
            If SapResult.ContainsKey("ESTATUS") AndAlso res("ESTATUS").Trim = "ER" Then
              UtilApp.WriteTxtFile(String.Format("Error ERP: {0}", res("MENSAJE")))
            End If
          End If
        End If
      Catch ex As Exception
        ' ConnectionWelnenor never throws. Callers must check for the ERROR key.
        res.Add("ERROR", ex.Message)
      End Try
      Return res
    End Function

    ''' <summary>
    ''' Runs the same steps as ConnectionSAP, but folds call failures into the returned dictionary.
    ''' It adds the first log value under MENSAJE, and adds ERROR when ExecRemoteFunction fails.
    ''' </summary>
    Public Function Connection(ByVal parameters As IDictionary(Of String, Object), ByVal ParamResponseSap As IList(Of String)) As IDictionary(Of String, Object)
      Dim Msg As String = String.Empty
      Dim LogMessage As String
      Try
        Dim configBal As New CLS_SAPConfiguration_BAL()
        Dim configInfo As CLS_SAPConfiguration_Info = configBal.GetEntityObject(1)
        Dim DestinationName As String = configInfo.SAP_SERVERNAME
        Dim FunctionName As String = configInfo.SAP_METHOD
        Dim destinationConfig As IDestinationConfiguration = New SAPDestinationConfig(configInfo)
        destinationConfig.GetParameters(DestinationName)
        UtilApp.WriteTxtFile("Se obtuvieron los parámetros")

        Dim LogSAP As DataSet = Nothing
        Dim ReturnValue As IDictionary(Of String, Object) = Nothing
        Try
          If RfcDestinationManager.TryGetDestination(DestinationName) Is Nothing Then
            RfcDestinationManager.RegisterDestinationConfiguration(destinationConfig)
            UtilApp.WriteTxtFile("Se registró el destino: " & DestinationName)
          End If

          Dim sapConnection = New SAPConnectorInterface()

          Try
            sapConnection.TestConnection(DestinationName)
          Catch ex As Exception
            ' Unlike ConnectionSAP, this drops the cause. Only the fixed text reaches the caller.
            Throw New Exception("Error al intentar establecer la conexión.")
          End Try
          UtilApp.WriteTxtFile("Conexión exitosa a : " & DestinationName)

          UtilApp.WriteTxtFile("Se inicia la petición al método: " & FunctionName)
          Try
            ' This Try has no ABAP-specific handler, so ABAP exceptions from the call are caught
            ' by the general handler below and end up under ERROR.
            sapConnection.ExecRemoteFunction(DestinationName, FunctionName, parameters, "LOG", ParamResponseSap, LogSAP, ReturnValue)
            UtilApp.WriteTxtFile("Petición exitosa al método: " & FunctionName)
            If LogSAP IsNot Nothing Then
              UtilApp.WriteTxtFile("Se obtuvo el LOG:")
              For Each LogTable As DataTable In LogSAP.Tables
                UtilApp.WriteTxtFile("Tabla:" & LogTable.TableName)
                If LogTable.Rows.Count = 0 Then Continue For
                For i As Integer = 0 To LogTable.Columns.Count - 1
                  ' As in ConnectionWelnenor, the Exit For keeps only the first column of the
                  ' first row. A later table with rows would overwrite it.
                  LogMessage = LogTable.Rows(0)(LogTable.Columns(i)).ToString
                  UtilApp.WriteTxtFile(String.Format("Column: {0}, Value:{1}", LogTable.Columns(i).ToString(), LogTable.Rows(0)(LogTable.Columns(i)).ToString()))
                  Exit For
                Next
              Next

            End If
            Try
              If ReturnValue IsNot Nothing Then
                UtilApp.WriteTxtFile("Se obtuvieron los parámetros:")
                For Each pair As KeyValuePair(Of String, Object) In ReturnValue
                  UtilApp.WriteTxtFile(String.Format("Key: {0}, Value:{1}", pair.Key, If(pair.Value Is Nothing, "", pair.Value.ToString())))
                Next

                ' An ER status throws, but the handler just below catches it. It is only logged
                ' and kept in Msg, and ERROR is not added. If ESTATUS was not among the requested
                ' names, the lookup throws and is handled the same way.
                If ReturnValue("ESTATUS").Trim = "ER" Then
                  UtilApp.WriteTxtFile(String.Format("Error ERP: {0}", LogMessage))
                  Throw New Exception(LogMessage)
                End If
              End If
            Catch ex As Exception
              UtilApp.WriteTxtFile(String.Format("Msg1: {0}", ex.Message))
              Msg = ex.Message
            End Try
          Catch ex As Exception
            Msg = ex.Message
            UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
            ' ReturnValue is non-null here because ExecRemoteFunction replaces it with a new
            ' dictionary before invoking.
            ReturnValue.Add("ERROR", Msg)
          End Try
          ' LogMessage stays Nothing when no LOG table has rows, so MENSAJE can hold Nothing.
          ReturnValue.Add("MENSAJE", LogMessage)
          Return ReturnValue
        Catch ex As RfcAbapException
          ' As in ConnectionSAP, this path logs and then returns Nothing.
          UtilApp.WriteTxtFile("ex.AbapMessageNumber: " & ex.AbapMessageNumber)
          UtilApp.WriteTxtFile("ex.AbapMessageParameters:")
          For Each Parameter In ex.AbapMessageParameters
            UtilApp.WriteTxtFile(Parameter)
          Next
          UtilApp.WriteTxtFile("ex.AbapT100Message: " & ex.AbapT100Message)
          UtilApp.WriteTxtFile("ex.Message: " & ex.Message)
          If ex.InnerException IsNot Nothing Then
            UtilApp.WriteTxtFile("ex.InnerException.Message: " & ex.InnerException.Message)
          End If
          UtilApp.WriteTxtFile("ex.StackTrace: " & ex.StackTrace)
          UtilApp.WriteTxtFile("ex.Data:")
          For Each kv As DictionaryEntry In ex.Data
            UtilApp.WriteTxtFile("Key: " & kv.Key.ToString() & " Value: " & kv.Value.ToString())
          Next
        Catch ex As Exception
          Throw New Exception(If(ex.Message, ""))
        Finally
          ' Runs on every exit, including the Return above. Unlike ConnectionSAP, the removal is
          ' not logged.
          RfcDestinationManager.UnregisterDestinationConfiguration(destinationConfig)
        End Try
      Catch ex As Exception
        Throw New Exception(ex.Message)
      End Try
    End Function

    ''' <summary>
    ''' Resolves the destination through the shared cache and pings it. False comes back only if no
    ''' destination was resolved, and every failure is rethrown with a "Connection failure error: "
    ''' prefix.
    ''' </summary>
    Public Function TestConnection(ByVal destinationName As String) As Boolean
      Try
        CreateRemoteDestination(destinationName)
        If sapDestination IsNot Nothing Then
          sapDestination.Ping()
          Return True
        End If
      Catch ex As Exception
        Throw New Exception("Connection failure error: " & ex.Message)
      End Try
      Return False
    End Function

    ''' <summary>
    ''' Invokes the function and then reads back the named table and the named parameters.
    ''' </summary>
    Public Sub ExecRemoteFunction(ByVal destinationName As String, ByVal functionName As String,
                                     ByVal parameters As IDictionary(Of String, Object),
                                     ByVal tableResultName As String, ByVal parametersResult As IList(Of String),
                                     <Out> ByRef ds As DataSet,
                                     <Out> ByRef result As IDictionary(Of String, Object))
      ' Both outputs are replaced before anything can fail, so callers always get non-null objects
      ' even when this method throws.
      ds = New DataSet()
      result = New Dictionary(Of String, Object)

      Try
        Dim rfcFunction As IRfcFunction = ExecuteFunction(destinationName, functionName, parameters)
        ' An empty table name leaves ds with no tables. Otherwise the table must exist on the
        ' function, or the error is wrapped below.
        If Not String.IsNullOrEmpty(tableResultName) Then
          ds.Tables.Add(ConvertToDataTable(rfcFunction.GetTable(tableResultName)))
        End If

        If parametersResult IsNot Nothing AndAlso parametersResult.Count > 0 Then
          For Each parameter In parametersResult
            ' Each name must be a parameter of the function. A repeated name makes Add throw, and
            ' that error is wrapped as a remote function error.
            result.Add(parameter, rfcFunction.GetObject(parameter))
          Next
        End If
      Catch ex As RfcAbapException
        ' Kept as it is, so the callers' ABAP handlers log its details.
        Throw
      Catch ex As Exception
        Throw New Exception("Remote function error: " & ex.Message)
      End Try
    End Sub

    ''' <summary>
    ''' The name is used only when nothing is cached. A later call with a different name keeps using
    ''' the first destination.
    ''' </summary>
    Private Sub CreateRemoteDestination(ByVal name As String)
      If sapDestination Is Nothing Then
        sapDestination = RfcDestinationManager.GetDestination(name)
      End If
    End Sub

    ''' <summary>
    ''' Builds the function from the destination's repository metadata and sets each input by its
    ''' parameter name before invoking.
    ''' </summary>
    Private Function ExecuteFunction(ByVal destinationName As String, ByVal functionName As String, ByVal parameters As IDictionary(Of String, Object)) As IRfcFunction
      CreateRemoteDestination(destinationName)
      Dim rfcFunction As IRfcFunction = sapDestination.Repository.CreateFunction(functionName)

      If parameters IsNot Nothing AndAlso parameters.Count > 0 Then
        For Each kv In parameters
          rfcFunction.SetValue(kv.Key, kv.Value)
        Next
      End If

      ' Invoke runs on the same cached destination whose repository created the function.
      rfcFunction.Invoke(Me.sapDestination)

      Return rfcFunction
    End Function

    ''' <summary>
    ''' Copies an RFC table into a DataTable whose column names are the field names. Columns added
    ''' by name alone are String columns.
    ''' </summary>
    Public Function ConvertToDataTable(ByVal table As IRfcTable) As DataTable
      Dim resultDT = New DataTable()

      'descubriendo las columnas 
      For index As Integer = 0 To table.ElementCount - 1
        Dim metadata = table.GetElementMetadata(index)
        resultDT.Columns.Add(metadata.Name)
      Next

      'poblando los data rows 
      For Each tableRow As IRfcStructure In table
        Dim row As DataRow = resultDT.NewRow()
        For index As Integer = 0 To table.ElementCount - 1
          Dim metadata = table.GetElementMetadata(index)
          ' GetString turns every field, numeric or date included, into text. An RFC table with no
          ' rows still yields all the columns.
          row(index) = tableRow.GetString(metadata.Name)
        Next
        resultDT.Rows.Add(row)
      Next

      Return resultDT
    End Function
  End Class
End Namespace
