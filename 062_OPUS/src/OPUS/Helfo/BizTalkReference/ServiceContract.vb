' The WCF service contract and message contracts of the BizTalk claim endpoint (BehandlerkravWS) that the generated
' client in Reference.vb implements and calls.
Option Strict Off
Option Explicit On

Namespace OPUS.Helfo.BizTalkReference

    ''' <summary>
    ''' ConfigurationName is the contract name a client endpoint in configuration must give;
    ''' Namespace sets the XML namespace of the operation's messages.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute([Namespace]:="http://Opus.MessageModel", ConfigurationName:="BizTalkReference.ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port")>
    Public Interface ebXML_Behandlerkrav_Behandlerkrav_mottak_Req_Resp_BehandlerkravWS_Port

        ''' <summary>
        ''' Requests carry the SOAP action "TransferMessage", and ReplyAction "*" accepts a reply
        ''' with any action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="TransferMessage", ReplyAction:="*")>
        Function TransferMessage(ByVal request As TransferMessageRequest) As TransferMessageResponse
    End Interface

    ''' <summary>
    ''' IsWrapped puts the body members inside one TransferMessage element in the contract's
    ''' namespace.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="TransferMessage", WrapperNamespace:="http://Opus.MessageModel", IsWrapped:=True)>
    Public Class TransferMessageRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://Opus.MessageModel", Order:=0)>
        Public Message As Message

        Public Sub New()
        End Sub

        Public Sub New(ByVal Message As Message)
            Me.Message = Message
        End Sub
    End Class

    ''' <summary>
    ''' The reply body is expected inside a TransferMessageResponse wrapper element in the same
    ''' namespace.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="TransferMessageResponse", WrapperNamespace:="http://Opus.MessageModel", IsWrapped:=True)>
    Public Class TransferMessageResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://Opus.MessageModel", Order:=0)>
        Public MessageResponse As MessageResponse

        Public Sub New()
        End Sub

        Public Sub New(ByVal MessageResponse As MessageResponse)
            Me.MessageResponse = MessageResponse
        End Sub
    End Class
End Namespace
