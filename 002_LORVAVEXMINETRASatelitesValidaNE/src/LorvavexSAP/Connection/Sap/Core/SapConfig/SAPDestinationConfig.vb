Imports LORVAVEX.MINETRA.Satelites.ValidaNET.EntityObjects
Imports SAP.Middleware.Connector

Namespace LorvavexSAP.Connection.Sap.Core.SapConfig
  ''' <summary>
  ''' SAP destination built from a SAP connection record, under the name it is asked for.
  ''' </summary>
  Public Class SAPDestinationConfig
    Implements IDestinationConfiguration

    ''' <summary>
    ''' Connection record whose SAP_ fields fill every destination this object is asked for.
    ''' </summary>
    Private ReadOnly configInfo As CLS_SAPConfiguration_Info

    Public Sub New(ByVal configInfo As CLS_SAPConfiguration_Info)
      Me.configInfo = configInfo
    End Sub

    ''' <summary>
    ''' SAP NCo calls this when a destination name is resolved. Whatever name is asked for, it
    ''' returns the same user, client, system and host from configInfo; only Name comes from the
    ''' argument. A new RfcConfigParameters is built on each call.
    ''' </summary>
    Public Function GetParameters(ByVal destinationName As String) As RfcConfigParameters Implements IDestinationConfiguration.GetParameters
      Dim parameters As New RfcConfigParameters()
      parameters.Add(RfcConfigParameters.Name, destinationName)
      parameters.Add(RfcConfigParameters.User, configInfo.SAP_USERNAME)
      parameters.Add(RfcConfigParameters.Password, configInfo.SAP_PASSWORD)
      parameters.Add(RfcConfigParameters.Client, configInfo.SAP_CLIENT)
      parameters.Add(RfcConfigParameters.SystemID, configInfo.SAP_SYSTEMID)
      parameters.Add(RfcConfigParameters.AppServerHost, configInfo.SAP_APPSERVERHOST)
      parameters.Add(RfcConfigParameters.SystemNumber, configInfo.SAP_SYSTEMNUM)
      parameters.Add(RfcConfigParameters.Language, configInfo.SAP_LANGUAGE)
      ' Upper bound on the pooled connections NCo keeps for this destination.
      parameters.Add(RfcConfigParameters.PoolSize, configInfo.SAP_POOLSIZE)
      Return parameters
    End Function
  End Class
End Namespace
