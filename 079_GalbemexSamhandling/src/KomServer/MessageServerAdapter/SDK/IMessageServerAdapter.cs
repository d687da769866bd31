/*
 * Declares the message-server operations: list pending message ids, fetch one message as XML with
 * its type and conversation id, then accept or reject it by that id, plus sending messages and
 * application receipts.
 */
using System.Collections.Generic;
using System.IO;
using Galbemex.Samhandling.Link.BusinessDefines;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;

namespace Galbemex.Samhandling.KomServer.MessageServerAdapter.SDK
{
    public interface IMessageServerAdapter
    {
        string[] ListMessages();
        /// <summary>
        /// Returns its three results through out parameters instead of a return value.
        /// </summary>
        void GetMessage(string messageId, out MemoryStream xmlMessage, out MessageType messageType, out string conversationId);
        void AcceptMessage(string messageId);
        void SendMessage(List<ExternalClientIdent> recipientIdents, string recipientName, string conversationId, MessageType messageType, Stream xmlMessage);
        void SendAppRec(string inResponseToMessageId, AppRecHandler xmlMessage);
        void RejectMessage(string messageId, string reason);   
    }
}
