Imports System.Runtime.Serialization
Imports System.ComponentModel
Namespace OPUS.Helfo.BizTalkReference
    
    ''' <summary>
    ''' The contract Name and Namespace are what the peer matches on the wire. Renaming the class or
    ''' its properties is harmless only while these attribute values and the member names stay the
    ''' same.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Message", [Namespace]:="http://Opus.MessageModel"),  _
     System.SerializableAttribute()>  _
    Public Class Message
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the unknown-member store out of Serializable-style formatting. It is
        ''' filled and read only through ExtensionData by the data contract serializer.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept payloads that lack this field,
        ''' leaving it Nothing. Every backing field below carries the same attribute.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AttachedFilesField() As AttachedFile
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageBase64Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageTypeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReceiverNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReceiverTopOrganizationField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RefToConversationIdField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RefToParentIdField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderTopOrganizationField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private XmlMessageField As String
        
        ''' <summary>
        ''' Raises no PropertyChanged. The serializer sets this on read and emits its contents again
        ''' on write.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember has no Name or Order here, so the wire name is the property name. The data
        ''' contract serializer then writes members in alphabetical order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AttachedFiles() As AttachedFile()
            Get
                Return Me.AttachedFilesField
            End Get
            Set
                ' ReferenceEquals tests identity, not contents. Assigning a new array with the
                ' same elements still raises the event, while assigning Nothing over Nothing does
                ' not.
                If (Object.ReferenceEquals(Me.AttachedFilesField, value) <> true) Then
                    Me.AttachedFilesField = value
                    Me.RaisePropertyChanged("AttachedFiles")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MessageBase64() As String
            Get
                Return Me.MessageBase64Field
            End Get
            Set
                ' For strings, an equal text held in a different instance also counts as a change
                ' and raises the event. Nothing in this class keeps MessageBase64 and XmlMessage
                ' in step with each other.
                If (Object.ReferenceEquals(Me.MessageBase64Field, value) <> true) Then
                    Me.MessageBase64Field = value
                    Me.RaisePropertyChanged("MessageBase64")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MessageType() As String
            Get
                Return Me.MessageTypeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageTypeField, value) <> true) Then
                    Me.MessageTypeField = value
                    Me.RaisePropertyChanged("MessageType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ReceiverName() As String
            Get
                Return Me.ReceiverNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReceiverNameField, value) <> true) Then
                    Me.ReceiverNameField = value
                    Me.RaisePropertyChanged("ReceiverName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ReceiverTopOrganization() As String
            Get
                Return Me.ReceiverTopOrganizationField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReceiverTopOrganizationField, value) <> true) Then
                    Me.ReceiverTopOrganizationField = value
                    Me.RaisePropertyChanged("ReceiverTopOrganization")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RefToConversationId() As String
            Get
                Return Me.RefToConversationIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RefToConversationIdField, value) <> true) Then
                    Me.RefToConversationIdField = value
                    Me.RaisePropertyChanged("RefToConversationId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RefToParentId() As String
            Get
                Return Me.RefToParentIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RefToParentIdField, value) <> true) Then
                    Me.RefToParentIdField = value
                    Me.RaisePropertyChanged("RefToParentId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SenderName() As String
            Get
                Return Me.SenderNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SenderNameField, value) <> true) Then
                    Me.SenderNameField = value
                    Me.RaisePropertyChanged("SenderName")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SenderTopOrganization() As String
            Get
                Return Me.SenderTopOrganizationField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SenderTopOrganizationField, value) <> true) Then
                    Me.SenderTopOrganizationField = value
                    Me.RaisePropertyChanged("SenderTopOrganization")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property XmlMessage() As String
            Get
                Return Me.XmlMessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.XmlMessageField, value) <> true) Then
                    Me.XmlMessageField = value
                    Me.RaisePropertyChanged("XmlMessage")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters work without
        ''' subscribers.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so subclasses can signal changes. The event runs synchronously on the thread
        ''' that called the setter, before the setter returns.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
