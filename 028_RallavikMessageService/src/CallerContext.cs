/*
 * Carries information about a call: a recipient ID and a connection string. The recipient ID
 * defaults to fixed placeholder text when none is given. ToString returns the recipient ID, or
 * "CallerContext" if it was set to null.
 */
using OPUS.BusinessLogic.Attributes;
using Rallavik.BusinessLogic.Helpers;
using System.Security.Principal;

namespace Rallavik.MessageService {
    [InformationHolder]
    public class CallerContext {
        public CallerContext() {
            this.RecipientID = "RecipientID not set";
        }

        public CallerContext(string recipientID) {
            this.RecipientID = recipientID;
        }

        public string RecipientID { get; set; }
        public override string ToString() {
            return this.RecipientID ?? "CallerContext";
        }

        public string Connection { get; set; }
    }
}
