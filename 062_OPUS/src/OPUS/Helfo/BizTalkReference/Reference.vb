' Defines two serializable message contracts and a service client that sends one message and reads
' back the outcome. AttachedFile carries a file's bytes, description and name, and MessageResponse
' carries an acceptance flag, an error text and a new message id. A caller builds the client with
' one of its constructors, then calls TransferMessage. That call wraps the message in a request
' object, sends it through the client's channel and unwraps the reply's MessageResponse. Both
' contracts keep unmapped incoming members in ExtensionData so that a round trip keeps them, and
' both raise PropertyChanged only when a setter stores a different value.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace OPUS.Helfo.BizTalkReference
    
    ''' <summary>
    ''' Data contract for an attached file, whose Bytes, Description and Filename members the data
    ''' contract serializer reads and writes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AttachedFile", [Namespace]:="http://Opus.MessageModel"),  _
     System.SerializableAttribute()>  _
    Public Class AttachedFile
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds members the data contract serializer received but could not map. NonSerialized
        ''' leaves it out of binary serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization succeed when an older payload lacks this
        ''' field, which is then left as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BytesField() As Byte
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FilenameField As String
        
        ''' <summary>
        ''' Browsable(false) hides this from property grids. Setting it raises no PropertyChanged,
        ''' unlike the data members.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Bytes() As Byte()
            Get
                Return Me.BytesField
            End Get
            Set
                ' Compares references, not contents: assigning a different array holding the same
                ' bytes still raises the event, while assigning the same array instance again
                ' raises nothing.
                If (Object.ReferenceEquals(Me.BytesField, value) <> true) Then
                    Me.BytesField = value
                    Me.RaisePropertyChanged("Bytes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                ' For strings this is also a reference test, so an equal string built separately,
                ' such as one read from a new reply, counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged("Description")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Filename() As String
            Get
                Return Me.FilenameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FilenameField, value) <> true) Then
                    Me.FilenameField = value
                    Me.RaisePropertyChanged("Filename")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by every setter, which passes the property name exactly as listeners will see it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden delegate field behind the event. Copying it to a
            ' local first means a handler removed after the null check cannot leave a null
            ' delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract for the service's answer to one transferred message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MessageResponse", [Namespace]:="http://Opus.MessageModel"),  _
     System.SerializableAttribute()>  _
    Public Class MessageResponse
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ErrorMessageField As String
        
        ''' <summary>
        ''' When the member is absent on deserialization this stays False, so a missing flag reads
        ''' as not accepted.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsMessageAcceptedField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NewMessageIdField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ErrorMessage() As String
            Get
                Return Me.ErrorMessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ErrorMessageField, value) <> true) Then
                    Me.ErrorMessageField = value
                    Me.RaisePropertyChanged("ErrorMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsMessageAccepted() As Boolean
            Get
                Return Me.IsMessageAcceptedField
            End Get
            Set
                ' Boolean is compared by value: setting True when the field already holds True
                ' raises no event.
                If (Me.IsMessageAcceptedField.Equals(value) <> true) Then
                    Me.IsMessageAcceptedField = value
                    Me.RaisePropertyChanged("IsMessageAccepted")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NewMessageId() As String
            Get
                Return Me.NewMessageIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NewMessageIdField, value) <> true) Then
                    Me.NewMessageIdField = value
                    Me.RaisePropertyChanged("NewMessageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Service client whose ClientBase parent creates and owns the communication channel, so each
    ''' instance holds that channel until it is closed or aborted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_PortClient
        Inherits System.ServiceModel.ClientBase(Of OPUS.Helfo.BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port)
        Implements OPUS.Helfo.BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port
        
        ''' <summary>
        ''' Uses the endpoint for this contract from the application configuration. ClientBase
        ''' throws if the configuration does not settle on one endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration entry but sends to the given address
        ''' instead of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry at all, since both the binding and the address are given in
        ''' code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Explicit implementation of the contract operation, hidden from IntelliSense. It passes
        ''' the request object unchanged to the channel, which does the actual send and receive.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BizTalkReference_ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port_TransferMessage(ByVal request As OPUS.Helfo.BizTalkReference.TransferMessageRequest) As OPUS.Helfo.BizTalkReference.TransferMessageResponse Implements OPUS.Helfo.BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port.TransferMessage
            Return MyBase.Channel.TransferMessage(request)
        End Function
        
        ''' <summary>
        ''' Wrapper that lets a caller pass the bare message and get back the bare response without
        ''' handling the request and response wrapper types.
        ''' </summary>
        Public Function TransferMessage(ByVal Message As Message) As OPUS.Helfo.BizTalkReference.MessageResponse
            Dim inValue As OPUS.Helfo.BizTalkReference.TransferMessageRequest = New OPUS.Helfo.BizTalkReference.TransferMessageRequest()
            inValue.Message = Message
            ' The cast is needed because the class method implementing the contract's
            ' TransferMessage has a different name. Calling through the interface runs that method
            ' and so reaches the channel.
            Dim retVal As OPUS.Helfo.BizTalkReference.TransferMessageResponse = CType(Me,OPUS.Helfo.BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port).TransferMessage(inValue)
            ' Only the wrapped MessageResponse is returned, and any other content of the reply
            ' object is discarded.
            Return retVal.MessageResponse
        End Function
    End Class
End Namespace
