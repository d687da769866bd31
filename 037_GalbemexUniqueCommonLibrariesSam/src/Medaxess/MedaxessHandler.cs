// The Medaxess message handler; no file gives the Medaxess message classes (its schema resource is a placeholder,
// maMessage in XmlClasses/RootElements.cs has no members). For its callers: MessageSerializer
// (MedaxessHandler.Create(stream, verifySchema, out discardMessage) for MessageType.MEDAXESS, found by the root element
// maMessage or bookingMessage), OPUS 022 (ExternalMessage: new MedaxessHandler(stream, true), GetConvenienceClass() telling
// reservation/export/receipt apart, GetBodyType giving "appointment-request"; TimeRequest: GetAppointmentRequestBody and the
// two GetHeader forms; TimeBooking). Element names are the names IMedaxessHandler and the callers give the values; the
// document is read as XML by those names, since the generated classes are absent.
using System;
using System.Globalization;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess
{
    public class MedaxessHandler : IMessage
    {
        private readonly XmlDocument _document = new XmlDocument();

        public MedaxessHandler(Stream xmlMessage, bool verifySchema)
        {
            xmlMessage.Position = 0;
            _document.Load(xmlMessage);
            xmlMessage.Position = 0;
            if (verifySchema)
            {
                Validate();
            }
        }

        /// <summary>
        /// Reads a Medaxess or booking message. discardMessage is never set: nothing in the callers tells a message to drop.
        /// </summary>
        public static MedaxessHandler Create(Stream xmlMessage, bool verifySchema, out bool discardMessage)
        {
            discardMessage = false;
            return new MedaxessHandler(xmlMessage, verifySchema);
        }

        public MessageType MessageType { get { return MessageType.MEDAXESS; } }

        public MessageVersion MessageVersion { get { return MessageVersion.v10; } }

        private XmlElement Root { get { return _document.DocumentElement; } }

        private bool IsBookingMessage { get { return string.Equals(Root.LocalName, "bookingMessage", StringComparison.OrdinalIgnoreCase); } }

        /// <summary>
        /// Checks a maMessage against the Medaxess schema; a booking message has no schema of its own.
        /// </summary>
        public void Validate()
        {
            if (IsBookingMessage)
                return;
            var schemas = new XmlSchemaSet();
            schemas.Add(Namespaces.Medaxess_v10_2004_01_01.schema);
            try
            {
                _document.Schemas = schemas;
                _document.Validate(null);
            }
            catch (XmlSchemaValidationException e)
            {
                throw new SchemaValidationFailedException(e.Message);
            }
        }

        /// <summary>
        /// The booking message as its class (reservation, schedules export or receipt), read from the message's "type";
        /// null for a maMessage or another booking type.
        /// </summary>
        public MedaxessBookingMessage GetConvenienceClass()
        {
            if (!IsBookingMessage)
                return null;
            switch (MedaxessBookingMessage.ParseType(Text(Root, "type")))
            {
                case MedaxessMessageType.BookingReservation:
                    return new MedaxessBookingReservation(_document);
                case MedaxessMessageType.BookingExport:
                    return new MedaxessBookingExport(_document);
                case MedaxessMessageType.BookingReceipt:
                    return new MedaxessBookingReceipt(_document);
                default:
                    return null;
            }
        }

        public void GetBodyType(out string typeid, out string type)
        {
            var body = Element(Root, "body");
            typeid = Text(body, "typeid");
            type = Text(body, "type");
        }

        public void GetHeader(out string senttime, out string sentdate)
        {
            var header = Element(Root, "header");
            senttime = Text(header, "senttime");
            sentdate = Text(header, "sentdate");
        }

        /// <summary>
        /// The header's date and time as one timestamp; null when they cannot be read as one.
        /// </summary>
        public void GetHeader(out DateTime? timestamp)
        {
            GetHeader(out string senttime, out string sentdate);
            timestamp = null;
            if (DateTime.TryParse((sentdate + " " + senttime).Trim(), CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime value))
                timestamp = value;
        }

        public void GetAppointmentRequestBody(out string subject, out string date, out string start, out string end, out string body)
        {
            var bodyElement = Element(Root, "body");
            subject = Text(bodyElement, "subject");
            date = Text(bodyElement, "date");
            start = Text(bodyElement, "start");
            end = Text(bodyElement, "end");
            body = Text(bodyElement, "message");
        }

        public MemoryStream SerializeMessage()
        {
            return SerializeMessage(true);
        }

        public MemoryStream SerializeMessage(bool validate)
        {
            if (validate)
                Validate();
            return MedaxessBookingMessage.Save(_document);
        }

        public string Preview()
        {
            return _document.OuterXml;
        }

        public MemoryStream PreviewStream()
        {
            return SerializeMessage(false);
        }

        // The value of an attribute or, failing that, of the first descendant element of that name; null when absent.
        internal static string Text(XmlElement parent, string name)
        {
            if (parent == null)
                return null;
            if (parent.HasAttribute(name))
                return parent.GetAttribute(name);
            var element = Element(parent, name);
            return element == null ? null : element.InnerText;
        }

        internal static XmlElement Element(XmlElement parent, string name)
        {
            if (parent == null)
                return null;
            var found = parent.GetElementsByTagName(name);
            return found.Count == 0 ? null : (XmlElement)found[0];
        }
    }
}
