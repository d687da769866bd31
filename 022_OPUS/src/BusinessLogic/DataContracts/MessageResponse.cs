namespace OPUS.BusinessLogic.DataContracts
{
    using System.Runtime.Serialization;

    /// <summary>
    /// Response to a received message
    /// </summary>
    [DataContractAttribute(Namespace = "http://Opus.MessageModel", Name = "MessageResponse")]
    public class MessageResponse
    {
        /// <summary>
        /// Was received message accepted
        /// </summary>
        [DataMemberAttribute(Name = "IsMessageAccepted")]
        public bool IsMessageAccepted { get; set; }

        /// <summary>
        /// Error message if fail
        /// </summary>
        [DataMemberAttribute(Name = "ErrorMessage")]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Only used for OK messages (not errors). May be used for system messages from WCF server.
        /// </summary>
        [DataMemberAttribute(Name = "Info")]
        public string Info { get; set; }

        /// <summary>
        /// Newly generated Guid for the received and logged xml-file data. Only set for success responses.
        /// For dental messages (remittance and dialog), this id is the file guid to use when replying/redialoguing/remittance_kith
        /// The RefToParentId (unless null) should be added to RefToRootParentId in the database
        /// </summary>
        [DataMemberAttribute(Name = "NewMessageId")]
        public string NewMessageId { get; set; }
    }
}
