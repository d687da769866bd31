// Interface of the MsgHead envelope handler.
using System;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Interfaces
{
    /// <summary>
    /// Declares what a MsgHead envelope handler offers beyond ICommonHandler and IMessage:
    /// parameterless Target methods (two of them returning bool), readers and adders for the
    /// message info, documents and referenced documents, and payload streams read one at a time or
    /// by index; IComMethodParent lets Sender and Receiver expose a communication method.
    /// </summary>
    public interface IMsgHeadHandler : ICommonHandler, IMessage
    {
        void TargetMsgHead();
        void TargetMsgInfo();
        void TargetSender();
        void TargetReceiver();
        bool TargetNextOtherReceiver();
        bool TargetNextDocument();
        void TargetRefDoc();
        /// <summary>
        /// Returns the MsgInfo values through out parameters; genDate is a plain DateTime, so it
        /// always carries a value.
        /// </summary>
        void GetMsgInfo(out string type, out string MIGversion, out DateTime genDate, out string msgId,
                        out string processingStatus, out string reqPriority, out string ack,
                        out string refToParent, out string refToConversation);
        void AddMsgInfoTarget(string type, string processingStatus, string reqPriority,
                              string ack, string refToParent, string refToConversation);
        /// <summary>
        /// Takes the same values as AddMsgInfoTarget, plus a message id and generation date that
        /// the caller gives.
        /// </summary>
        void AddMsgInfoWithMsgIdTarget(string msgId, DateTime genDate, string type,
                                       string processingStatus, string reqPriority,
                                       string ack, string refToParent, string refToConversation);
        /// <summary>
        /// fromDate and toDate are nullable, so a document can be added without either date.
        /// </summary>
        void AddDocumentTarget(string contentType, string contentDescription,
                               string contentCategory, string consent, string annotation,
                               DateTime? fromDate, DateTime? toDate, string oidRef, string enquiryRefId);
        void AddRefDocTarget(DateTime? issueDate, string msgType, string documentId,
                             string mimeType, string description, string compression, string fileReference);
        void AddPayload(MemoryStream xmlPayloadStream);
        void GetPayload(out MemoryStream xmlPayloadStream);
        int PayloadCount { get; }
        /// <summary>
        /// Pairs with PayloadCount for reading payloads by position instead of through GetPayload.
        /// </summary>
        void GetPayloadAtIndex(int index, out MemoryStream payload);
    }

    /// <summary>A message part that may carry a communication method (Sender, Receiver).</summary>
    public interface IComMethodParent
    {
        /// <summary>
        /// Typed with the Kith CS class; OrganisationHolder in the MsgHead classes implements it
        /// over its ComMethod field.
        /// </summary>
        Kith.XmlClasses.CS ComMethod { get; set; }
    }
}
