' Builds a client for a remote messaging service from a stored connection configuration, then uses
' it to send one serialized message to a single recipient as Base64 text. SetServerURL must run
' first: it fills the configuration, and GetRemoteServer throws if it is missing. SendMessage
' calls GetRemoteServer on every send, so each send gets a new server object built from the
' current settings. The nested SykmeldingHandler types wrap a stream that has already been built
' and expose it through a small message interface with a fixed type and version.
Namespace OPUS.Helfo.GalbemexHelper
''' <summary>
''' Egentlig skal disse klassene ligge i galbemex.link.client.dll, men selve galbemex.link.client.dll'en bør ikke tas inn i våre prosjekt
''' jeg har plukket ut de minimal nødvendige klassene som er nødvendige for å utvikle Helfo modulen/funksjonen mot Galbemex senderservice.
''' </summary>
Public Class GalbemexHelper
    ''' <summary>
    ''' Stays Nothing until SetServerURL runs; GetRemoteServer checks it on each call.
    ''' </summary>
    Private _config As Galbemex.Samhandling.KomClient.ClientCore.ClientConfiguration

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds a new server object on every call, so configuration changes only affect servers
    ''' created afterwards.
    ''' </summary>
    Public Function GetRemoteServer() As Galbemex.Samhandling.KomClient.ClientCore.IRemoteServer
        If _config Is Nothing Then
            Throw New Exception("Unable to call service. Please specify the location of the messaging service by calling the SetServer URL() method.")
        End If
        Dim timeout As Integer = 10000

        If _config.Timeout IsNot Nothing Then
            ' Integer.Parse throws on non-numeric text; a value stored by SetServerURL is an
            ' integer's text, e.g. 30000 becomes "30000" and parses back to 30000.
            timeout = Integer.Parse(_config.Timeout)
        End If

        Dim url = "http://" & _config.Host.ToString() & ":" & _config.Port.ToString() & "/"

        Dim server As Galbemex.Samhandling.KomClient.ClientCore.IRemoteServer = New Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.RemoteServer()
        server.Url = url
        server.Timeout = timeout

        ' Credentials are attached only when both values are non-empty; if either is empty, none
        ' are set.
        If Not String.IsNullOrEmpty(_config.Username) AndAlso Not String.IsNullOrEmpty(_config.Password) Then
            server.Credentials = New System.Net.NetworkCredential(_config.Username, _config.Password)
        End If

        If _config.UseProxy Then
            Dim proxy = New System.Net.WebProxy()
            proxy.Address = New Uri(String.Format("http://{0}:{1}/", _config.ProxyHost, _config.ProxyPort))
            proxy.BypassProxyOnLocal = False
            If Not String.IsNullOrEmpty(_config.ProxyUsername) AndAlso Not String.IsNullOrEmpty(_config.ProxyPassword) Then
                proxy.Credentials = New System.Net.NetworkCredential(_config.ProxyUsername, _config.ProxyPassword)
            End If
            server.Proxy = proxy
        End If

        Return server
    End Function
    ''' <summary>
    ''' SendMessage, is a function that will send the message via GalbemexLink.Client.
    ''' </summary>
    Public Sub SendMessage(recipientId As String, recipientIdType As String, recipientName As String, conversationId As String, message As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces.IMessage)
        ' Called before the Try, so a missing configuration fails before the null check on the
        ' message.
        Dim server = Me.GetRemoteServer()
        Try
            If message Is Nothing Then
                Throw New NullReferenceException("IMessage message was NULL")
            End If

            ' Defaults to the enum's text; complete messages replace it with their
            ' ExternalMessageTypeId.
            Dim messagetype As String = message.MessageType.ToString()
            If TypeOf (message) Is Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces.ICompleteMessage Then
                messagetype = (TryCast(message, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces.ICompleteMessage)).ExternalMessageTypeId
            End If

            Dim ms As System.IO.MemoryStream = message.SerializeMessage()
            ' Rewinds so the copy starts at the first byte whatever position the stream was left
            ' at; for a 10-byte stream, New Byte(9) gives exactly 10 elements.
            ms.Seek(0, System.IO.SeekOrigin.Begin)
            Dim buffer As Byte() = New Byte(ms.[Length] - 1) {}
            ms.Read(buffer, 0, CInt(ms.[Length]))
            ' Upper bound 0 means exactly one recipient per send.
            Dim recipients As Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent() = New Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent(0) {}
            Dim recipientIdent = New Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientIdent()
            recipientIdent.Ident = recipientId
            recipientIdent.TypeId = recipientIdType
            recipients(0) = recipientIdent
            Dim exMessage = New Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink.ExternalClientMessage()

            exMessage.ReceiverName = recipientName
            exMessage.ConversationId = conversationId
            exMessage.MessageType = messagetype
            exMessage.MessageBase64 = Convert.ToBase64String(buffer)

            server.SendMessage(recipients, exMessage)
        Catch ex As Exception
            Dim err As System.Exception = ex
            ' A bare Throw rethrows the same exception and keeps its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole configuration on each call; the timeout is stored as text and parsed
    ''' again in GetRemoteServer, and the proxy values are kept even when useProxy is False but are
    ''' used only when it is True.
    ''' </summary>
    Public Sub SetServerURL(host As String, port As Integer, username As String, password As String, timeoutMilliseconds As Integer, useProxy As Boolean, proxyHost As String, proxyPort As Integer, proxyUsername As String, proxyPassword As String)
        _config = New Galbemex.Samhandling.KomClient.ClientCore.ClientConfiguration()
        _config.Host = host
        _config.Port = port
        _config.Username = username
        _config.Password = password
        _config.Timeout = timeoutMilliseconds.ToString

        'Proxy
        _config.UseProxy = useProxy
        _config.ProxyHost = proxyHost
        _config.ProxyPort = proxyPort
        _config.ProxyUsername = proxyUsername
        _config.ProxyPassword = proxyPassword
    End Sub
End Class

Public Class SykmeldingHandler
    Public Interface IMessage
        Function SerializeMessage() As System.IO.MemoryStream
        ReadOnly Property MessageType() As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType
        ReadOnly Property MessageVersion() As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageVersion
    End Interface
    ''' <summary>
    ''' Returns the constant Proprietary type and TwoPointOne version for every instance, whatever
    ''' the stream holds.
    ''' </summary>
    Public Class SykemeldingHandler
        Implements IMessage

        Private _messageStream As System.IO.MemoryStream
        Private _messageType As Int32 = 38

        Public Sub New(messageStream As System.IO.MemoryStream)
            _messageStream = messageStream
        End Sub

        Public ReadOnly Property MessageType() As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType Implements IMessage.MessageType
            Get
                Return Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.Proprietary
            End Get
        End Property

        Public ReadOnly Property MessageVersion() As Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageVersion Implements IMessage.MessageVersion
            Get

                Return Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageVersion.TwoPointOne
            End Get
        End Property

        ''' <summary>
        ''' Hands back the same stream given to the constructor, with its position unchanged.
        ''' </summary>
        Public Function SerializeMessage() As System.IO.MemoryStream Implements IMessage.SerializeMessage
            Return _messageStream
        End Function

    End Class
End Class
End Namespace
