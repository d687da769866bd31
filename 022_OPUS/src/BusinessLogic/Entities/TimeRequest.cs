/*
 * Wraps an external message as a time request. It exposes the Base64 payload as decoded text or
 * bytes, the message date as short date and time strings, and a read status. The copying
 * constructor takes the header fields of any ExternalMessage and marks the request unread.
 * GetFreeText parses the decoded payload with MedaxessHandler and builds a plain-text summary from
 * it.
 */
using OPUS.BusinessLogic.Entities;
using System;
using System.Data;
using System.Linq;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using System.IO;

namespace OPUS.BusinessLogic.Entities
{
    public class TimeRequest : ExternalMessage
    {
        public string Message64AsString
        {
            get
            {
                // ASCIIEncoding.UTF8 is the inherited Encoding.UTF8, so the bytes are decoded as
                // UTF-8, not ASCII. Invalid Base64 throws FormatException.
                return ASCIIEncoding.UTF8.GetString(Convert.FromBase64String(MessageBase64));
            }
        }

        /// <summary>
        /// For å lage medarbeiderportalen sin ExternalMessage visning
        /// </summary>
        public byte[] Message64ToXmlAsBytes
        {
            get
            {
                // Decodes anew on each read, so every access returns a fresh array.
                return Convert.FromBase64String(MessageBase64);
            }
        }

        public string Date
        {
            get
            {
                // Date and Time both follow the current culture's short formats.
                return MessageDate.ToShortDateString();
            }
        }

        public string Time
        {
            get
            {
                return MessageDate.ToShortTimeString();
            }
        }

        public string Status
        {
            get
            {
                return TimeRequestStatus.ToString();
            }
        }

        public OPUS.BusinessLogic.Enums.TimeRequestStatusEnum TimeRequestStatus { get; set; }

        public TimeRequest()
        {
        }

        public TimeRequest(ExternalMessage message)
        {
            ErrorMessage = message.ErrorMessage;
            MessageBase64 = message.MessageBase64;
            MessageDate = message.MessageDate;
            MessageDirection = message.MessageDirection;
            MessageGUID = message.MessageGUID;
            MessageStatus = message.MessageStatus;
            MessageType = message.MessageType;
            ReceiverName = message.ReceiverName;
            ReceiverTopOrganization = message.ReceiverTopOrganization;
            RefToConversationGUID = message.RefToConversationGUID;
            RefToParentGUID = message.RefToParentGUID;
            SenderName = message.SenderName;
            SenderTopOrganization = message.SenderTopOrganization;
            XmlMessage = message.XmlMessage;
            Record_ID = message.Record_ID;

            // Every copied message starts as Unread, regardless of the source message's state.
            TimeRequestStatus = Enums.TimeRequestStatusEnum.Unread;
        }

        /// <summary>
        /// Brukes for å vise 64 encodet melding som ren tekst
        /// </summary>
        /// <returns></returns>
        public string GetFreeText()
        {
            var sb = new StringBuilder();
            try
            {
                DateTime? sent = null;
                var sender = string.Empty;
                var senderTopOrg = string.Empty;
                string body = string.Empty, subject = string.Empty, date2 = string.Empty, start = string.Empty, end = string.Empty;
                bool errors;
                var handler = MedaxessHandler.Create(new MemoryStream(Message64ToXmlAsBytes), false, out errors);
                handler.GetAppointmentRequestBody(out subject, out date2, out start, out end, out body);
                handler.GetHeader(out sender, out senderTopOrg);
                handler.GetHeader(out sent);

                // AppendLine writes the label and a line break, then Append puts the value on the
                // next line. So each field shows as "Date: " on one line with its value below it.
                sb.AppendLine("Date: ").Append(date2);
                sb.AppendLine("");

                sb.AppendLine("Subject: ").Append(subject);
                sb.AppendLine("");
                // The end value is written on its own, without a label.
                sb.AppendLine(end);

                // The Sent block is written only when the header yields a sent time.
                if (sent != null)
                {
                    sb.AppendLine("Sent: ").AppendFormat("{0} {1}", sent.Value.ToShortDateString(), sent.Value.ToShortTimeString());
                }

                sb.AppendLine("");
                sb.AppendLine("Status: ").Append(TimeRequestStatus.ToString());
            }
            catch (Exception)
            {
                // Text appended before the failure stays in the output, so a partial summary can
                // come before this line.
                sb.AppendLine("Error while parsing.");
            }

            return sb.ToString();
        }
    }
}
