/*
 * Views an external message as a receipt whose Base64 UTF-8 XML payload gives, in the responseto
 * attribute of its first bookingmessage element, the GUID of the conversation it answers.
 */
using System;
using System.Text;
using System.Xml;

namespace OPUS.BusinessLogic.Entities
{
    public class TimeSlotExportReceipt : ExternalMessage
    {
        public TimeSlotExportReceipt(ExternalMessage message)
            : base(message)
        { }

        public string Message64AsString
        {
            get { return Encoding.UTF8.GetString(Convert.FromBase64String(MessageBase64)); }
        }


        /// <summary>
        /// Parses the payload anew on each call; any decoding, parsing or missing-attribute error
        /// reaches the caller.
        /// </summary>
        internal Guid GetRefToConversationGUID()
        {
            try
            {
                var doc = new XmlDocument();
                doc.LoadXml(Message64AsString);

                return Guid.Parse(doc.GetElementsByTagName("bookingmessage")[0].Attributes["responseto"].InnerText);
            }
            catch (System.Exception e)
            {
                throw e;
            }
        }
    }
}
