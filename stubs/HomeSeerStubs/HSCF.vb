' Stand-in for HSCF, HomeSeer's client/server transport, which no package registry serves. The
' client really connects: Connect reaches ip:port over TCP, and ServiceProxy is a .NET Remoting
' proxy whose calls run in the server process. HscfServer.Publish is the server's side of it.
Imports System.Net.Sockets
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp

Namespace HSCF.Communication.Scs.Communication
    Public Enum CommunicationStates
        Disconnected = 0
        Connected = 1
    End Enum
End Namespace

Namespace HSCF.Communication.Scs.Communication.EndPoints.Tcp
    Public Class ScsTcpEndPoint
        Public ReadOnly Property IpAddress As String
        Public ReadOnly Property TcpPort As Integer

        Public Sub New(ipAddress As String, tcpPort As Integer)
            Me.IpAddress = ipAddress
            Me.TcpPort = tcpPort
        End Sub
    End Class
End Namespace

Namespace HSCF.Communication.ScsServices.Client
    Public Interface IScsServiceClient(Of T)
        Inherits IDisposable
        Event Disconnected As EventHandler
        ReadOnly Property CommunicationState As Scs.Communication.CommunicationStates
        ReadOnly Property ServiceProxy As T
        Sub Connect()
        Sub Disconnect()
    End Interface

    Public NotInheritable Class ScsServiceClientBuilder
        Friend Shared ChannelRegistered As Boolean

        ''' <summary>
        ''' clientObject is ignored in this stub, so nothing on the program's side can receive calls
        ''' from the server; in HSCF, which builds on the SCS framework, it is the client-side
        ''' object that serves calls made from the server to the client.
        ''' </summary>
        Public Shared Function CreateClient(Of T)(endPoint As Scs.Communication.EndPoints.Tcp.ScsTcpEndPoint, clientObject As Object) As IScsServiceClient(Of T)
            Return New RemotingServiceClient(Of T)(endPoint)
        End Function
    End Class

    Friend Class RemotingServiceClient(Of T)
        Implements IScsServiceClient(Of T)

        Private ReadOnly EndPoint As Scs.Communication.EndPoints.Tcp.ScsTcpEndPoint
        Private State As Scs.Communication.CommunicationStates
        Private Proxy As T

        Public Event Disconnected As EventHandler Implements IScsServiceClient(Of T).Disconnected

        Friend Sub New(endPoint As Scs.Communication.EndPoints.Tcp.ScsTcpEndPoint)
            Me.EndPoint = endPoint
        End Sub

        Public ReadOnly Property CommunicationState As Scs.Communication.CommunicationStates Implements IScsServiceClient(Of T).CommunicationState
            Get
                Return State
            End Get
        End Property

        Public ReadOnly Property ServiceProxy As T Implements IScsServiceClient(Of T).ServiceProxy
            Get
                Return Proxy
            End Get
        End Property

        ''' <summary>Throws a SocketException when nothing listens at the end point.</summary>
        Public Sub Connect() Implements IScsServiceClient(Of T).Connect
            Using probe As New TcpClient()
                probe.Connect(EndPoint.IpAddress, EndPoint.TcpPort)
            End Using
            SyncLock GetType(ScsServiceClientBuilder)
                If Not ScsServiceClientBuilder.ChannelRegistered Then
                    ChannelServices.RegisterChannel(New TcpClientChannel(), False)
                    ScsServiceClientBuilder.ChannelRegistered = True
                End If
            End SyncLock
            Proxy = CType(Activator.GetObject(GetType(T), "tcp://" & EndPoint.IpAddress & ":" & EndPoint.TcpPort & "/" & GetType(T).Name), T)
            State = Scs.Communication.CommunicationStates.Connected
        End Sub

        ''' <summary>
        ''' Disconnected is raised only when Disconnect or Dispose is called here, never when the
        ''' server goes away, whereas HSCF's client also raises it when the connection drops.
        ''' </summary>
        Public Sub Disconnect() Implements IScsServiceClient(Of T).Disconnect
            If State = Scs.Communication.CommunicationStates.Disconnected Then Return
            State = Scs.Communication.CommunicationStates.Disconnected
            Proxy = Nothing
            RaiseEvent Disconnected(Me, EventArgs.Empty)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Disconnect()
        End Sub
    End Class
End Namespace

Namespace HSCF.Communication.ScsServices.Service
    ''' <summary>The server's side: publishes objects on one TCP port, each under its interface's name.</summary>
    Public NotInheritable Class HscfServer
        Public Shared Sub Publish(ipAddress As String, port As Integer, services As IDictionary(Of Type, MarshalByRefObject))
            Dim props As New Hashtable From {{"port", port}, {"bindTo", ipAddress}, {"name", "hscf"}}
            Dim formatter As New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Full}
            ChannelServices.RegisterChannel(New TcpServerChannel(props, formatter), False)
            For Each entry In services
                RemotingServices.Marshal(entry.Value, entry.Key.Name, entry.Key)
            Next
        End Sub
    End Class
End Namespace
