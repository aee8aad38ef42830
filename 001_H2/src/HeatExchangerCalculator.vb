Imports System
Imports System.Runtime.InteropServices


<ComClass("3e1e05e8-770f-36e4-aafa-addd8d1eaf5d", "64c272f2-ecf9-3b06-91f7-f0629541f9d7", "0ebaa813-a22b-469a-8998-dec57717993d")> _
Partial Public Class HeatExchangerCalculator
    ''' <summary>
    ''' These hold the same GUIDs, in the same order, as the ComClass attribute arguments; keep the
    ''' two in step, because COM clients bind to these identities.
    ''' </summary>
    Public Const ClassId As String = "3e1e05e8-770f-36e4-aafa-addd8d1eaf5d"
    Public Const InterfaceId As String = "64c272f2-ecf9-3b06-91f7-f0629541f9d7"
    Public Const EventsId As String = "0ebaa813-a22b-469a-8998-dec57717993d"

#Region "NorvotecServer"
    ''' <summary>
    ''' One server object is created per calculator instance, when the calculator is constructed.
    ''' </summary>
    Dim _norvotecServer As New NorvotecServer
    Dim _instanceName As String
#End Region

End Class
