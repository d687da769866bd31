/*
 * Holds one message passed between participants: its receiver, its sender, its type and subtype,
 * its text and an actor ID. Each value sits in a private field behind a plain get/set property
 * with no checks, so callers can change any part after construction. Two constructors fill either
 * the whole message or only the sender and message type, and everything else keeps its default.
 */
using System;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Lets serializers that honour SerializableAttribute persist every private field, including
    /// ones a constructor left at its default.
    /// </summary>
    [Serializable]
    public class OpusMessengerObject
    {
        private int _receiverID;

        private ParticipantType _receiverType;

        private string _receiverDisplayedName;

        private int _senderID;

        private ParticipantType _senderType;

        private string _senderDisplayedName;

        private MessageType _messageType;

        private MessageSubType _messageSubType;
                                             
        private string _message;

        private int _messageActorID;

        /// <summary>
        /// Fills every field except the message actor ID, which stays 0 until MessageActorID is
        /// set; strings are stored as given, null included.
        /// </summary>
        public OpusMessengerObject(int receiverID, ParticipantType receiverType, string receiverDisplayedName, int senderID, ParticipantType senderType, string senderDisplayedName, MessageType messageType, MessageSubType messageSubType,string message)
        {
            _receiverID = receiverID;

            _receiverType = receiverType;

            _receiverDisplayedName = receiverDisplayedName;

            _senderID = senderID;

            _senderType = senderType;

            _senderDisplayedName = senderDisplayedName;

            _messageType = messageType;

            _messageSubType = messageSubType;

            _message = message;
        }
        /// <summary>
        /// Fills only the sender and message type. The receiver ID becomes 0, the receiver type and
        /// message subtype keep their type's default value, and the receiver name and message text
        /// stay null until set through the properties.
        /// </summary>
        public OpusMessengerObject(int senderID, ParticipantType senderType,string senderDisplayedName,MessageType messageType)
        {
            _senderID = senderID;

            _senderType = senderType;

            _senderDisplayedName = senderDisplayedName;

            _messageType = messageType;
        }

        public int ReceiverID
        {
            get { return _receiverID; }
            set { _receiverID = value; }
        }

        public ParticipantType ReceiverType
        {
            get { return _receiverType; }
            set { _receiverType = value; }
        }

        public string ReceiverDisplayedName
        {
            get { return _receiverDisplayedName; }
            set { _receiverDisplayedName = value; }
        }

        public int SenderID
        {
            get { return _senderID; }
            set { _senderID = value; }
        }

        public ParticipantType SenderType
        {
            get { return _senderType; }
            set { _senderType = value; }
        }

        public string SenderDisplayedName
        {
            get { return _senderDisplayedName; }
            set { _senderDisplayedName = value; }
        }

        public MessageType MessageType
        {
            get { return _messageType; }
            set { _messageType = value; }
        }

        public MessageSubType MessageSubType
        {
            get { return _messageSubType; }
            set { _messageSubType = value; }
        }

        public string Message
        {
            get { return _message; }
            set { _message = value; }
        }

        public int MessageActorID
        {
            get { return _messageActorID; }
            set { _messageActorID = value; }
        }


    }
}
