using System;
using System.Collections.Generic;
using System.Linq;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.ApplicationAdapter.ApplicationAdapterSDK_v1
{
    /// <summary>
    /// The application adapter provides several methods for handling distribution of messages from and to other systems. A simple created application
    /// should only use a couple of these methods, but more advanced applications could want to use all methods.
    /// </summary>
    public interface IApplicationAdapter
    {
        /// <summary>
        /// Saves an incmming message from the government though xml from incommingFilestorage module, into the UNIQUE DMS system.
        /// This method will detect calls to the same message for the current customer number and skip saving duplicate messages.
        /// The corresponding AppRec will be created and returned as an AppRecHandler.
        /// </summary>
        /// <param name="conversationId">The conversation id of the message to retrieve</param>
        /// <param name="iMessage">The message class of the message to save</param>
        /// <param name="originalMessageStream">The message as stream of xml data</param>
        /// <param name="log">Logger</param>
        /// <exception cref="Exception">If different AppRec's was to be received</exception>
        /// <exception cref="WrongAppRecException">If an AppRec message is attempted because it should always be autohandled</exception>
        /// <exception cref="InvalidApplicationException">If the application id is wrong</exception>
        /// <exception cref="NoteAlreadyExistException">If a conversation id already exists in UniqueDms</exception>
        /// <exception cref="NonMatchingRecipientIdException">If the receipientId is wrongly sent</exception>
        AppRecHandler SaveMessage(string conversationId, IMessage iMessage, System.IO.Stream originalMessageStream, ILog log);

        /// <summary>
        /// Returns the ids of queued outgoing messages; each id is what GetOutgoingMessage,
        /// AcceptOutgoingMessage and RejectOutgoingMessage take as messageId.
        /// </summary>
        List<string> ListOutgoingMessages(ILog log);

        /// <summary>
        /// Gets the next outgoing message the addapter.
        /// </summary>
        /// <returns>The first message in the queue of outgoing messages. If this method is called again without an accept or reject,
        /// the same message will be returned again.</returns>
        /// <exception cref="NoMoreMessagesException">Is thrown if the method is called while there are no more messages in the outgoing queue</exception>
        void GetOutgoingMessage(string messageId, out System.IO.MemoryStream xmlMessage, out MessageType messageType, out string conversationId, out string recipientId, out string recipientIdType, out string recipientName, ILog log);

        /// <summary>
        /// Accepts the outgoing message and removes it from the queue. After a call to this method the 'next' message will be returned
        /// when GetOutgoingMessage is called.
        /// </summary>
        /// <exception cref="NoMoreMessagesException ">If this method is called without there being a message to accept</exception>
        void AcceptOutgoingMessage(string messageId, ILog log);

        /// <summary>
        /// Rejects the outgoing message and removes it from the queue, together with writing a warning to the note log.
        /// After a call to this method the 'next' message will be returned when GetOutgoingMessage is called.
        /// </summary>
        /// <param name="reason">The reason why the message is retracted, will be written into the note log.</param>
        /// <exception cref="NoMoreMessagesException ">If this method is called without there being a message to reject</exception>
        void RejectOutgoingMessage(string messageId, string reason, ILog log);

        /// <summary>
        /// Sets the variables used when contacting the NetInfo webservice.
        /// You can either call this method or set the values in the configuration file. The values that are not null will be used.
        /// </summary>
        void SetLinkWebserviceInfo(string host, int port, string username, string password);
    }

    /// <summary>
    /// Logger passed into every adapter call, so the adapter writes to whatever log the host
    /// supplies instead of owning one.
    /// </summary>
    public interface ILog
    {
        void Info(string message);
        void Error(string message);
        /// <summary>
        /// Overload that carries the caught exception with the message, so the stack trace is kept
        /// alongside the error text.
        /// </summary>
        void Error(string message, Exception e);
        void Warn(string message);
        void Debug(string message);
    }
}
