Imports System.ServiceModel
Imports System.Reflection
Imports System.ServiceModel.Description

''' <summary>
''' Reads a version from the app settings and, only when that is empty, builds a WCF channel to ask
''' the service. LatestDll then compares the result with the version of the calling assembly.
''' </summary>
Friend Class NorvotecServer

#Region "Fields"

    Private ReadOnly ServiceAddress As String = "http://updates.vendor.example//VersionService.svc"
    ''' <summary>
    ''' Holds the configured version or the cached server reply. Once it is non-empty,
    ''' GetNorvotecDllVersion stops contacting the service.
    ''' </summary>
    Dim CurrentNorvotecVersion = String.Empty
    Dim _client As INorvotecService

#End Region

#Region "Constructors"

    Friend Sub New()

        CurrentNorvotecVersion = Global.System.Configuration.ConfigurationManager.AppSettings("NorvotecDllVersion")

        If CurrentNorvotecVersion = String.Empty Then

            If _client Is Nothing Then
                Dim EndPoint As EndpointAddress = New EndpointAddress(ServiceAddress)
                'und get a binding
                Dim localBinding As BasicHttpBinding = New BasicHttpBinding()
                ' Short timeouts make an unreachable server fail within one or two seconds.
                localBinding.ReceiveTimeout = New TimeSpan(0, 0, 2)
                localBinding.OpenTimeout = New TimeSpan(0, 0, 1)
                localBinding.SendTimeout = New TimeSpan(0, 0, 2)
                localBinding.MessageEncoding = WSMessageEncoding.Text
                localBinding.TextEncoding = System.Text.Encoding.UTF8

                'zuerst eine Instanz der ChannelFactory erzeugen
                Dim Factory As New ChannelFactory(Of INorvotecService)(localBinding, EndPoint)

                'und dann die Serviceinstanz "besorgen"
                _client = Nothing

                ' If channel creation fails, _client stays Nothing. The later service call then
                ' throws and is mapped to "3".
                Try
                    _client = Factory.CreateChannel()
                Catch ex As Exception
                    _client = Nothing
                End Try
            End If
        End If
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Failures return "1", "2" or "3" without caching, so the next call tries the service again.
    ''' </summary>
    Private Function GetNorvotecDllVersion() As String
        If CurrentNorvotecVersion = String.Empty Then
            Try
                CurrentNorvotecVersion = _client.GetNorvotecDllVersion()
            Catch epex As EndpointNotFoundException
                Return "1"
            Catch toex As TimeoutException
                Return "2"
            Catch ex As Exception
                Return "3"
            End Try
        End If

        Return CurrentNorvotecVersion
    End Function

#End Region

#Region "Internal Methods"

    Public Function LatestDll() As String
        If ServiceAddress = String.Empty Then Return String.Empty

        Dim serverDllVersion = GetNorvotecDllVersion()
        If NorvotecDllVersion = serverDllVersion Then Return String.Empty

        Return serverDllVersion

    End Function

#End Region

#Region "Public Properties"

    Private ReadOnly Property NorvotecDllVersion() As String
        Get
            ' GetCallingAssembly returns the assembly of the method that invoked this getter.
            Dim currentAssembly = Assembly.GetCallingAssembly
            Dim currentName = currentAssembly.GetName
            Return currentName.Version.ToString
        End Get
    End Property

#End Region


End Class

''' <summary>
''' Contract with a single operation, used through the ChannelFactory proxy.
''' </summary>
<System.ServiceModel.ServiceContract()>
Friend Interface INorvotecService
    <System.ServiceModel.OperationContract()>
    Function GetNorvotecDllVersion() As String
End Interface
