// The booking message classes (MedaxessBookingMessage and its reservation, schedules-export and receipt forms). For
// their callers: MedaxessHandler.GetConvenienceClass (022 ExternalMessage tells them apart by class),
// 022 GalbemexExternalService.Send (SerializeMessage(true) of an export and of any booking message, sent base64) and
// ExtensionsEntities.ToXml (reads the serialized export as ISO-8859-1). A booking message's kind is its "type", written
// with the wire names of MedaxessMessageType (schedules-export, receipt, reservation, ...).
using System;
using System.IO;
using System.Reflection;
using System.Text;
using System.Xml;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess
{
    public class MedaxessBookingMessage
    {
        private readonly XmlDocument _document;

        public MedaxessBookingMessage(XmlDocument document)
        {
            _document = document;
        }

        public MedaxessMessageType MessageType
        {
            get { return ParseType(MedaxessHandler.Text(_document.DocumentElement, "type")); }
        }

        /// <summary>
        /// The message as ISO-8859-1 XML, positioned at its start. A booking message has no schema, so validate
        /// checks nothing more than that the document is well formed (it was read or built as XML).
        /// </summary>
        public MemoryStream SerializeMessage(bool validate)
        {
            return Save(_document);
        }

        internal static MemoryStream Save(XmlDocument document)
        {
            var stream = new MemoryStream();
            var settings = new XmlWriterSettings { Encoding = Encoding.GetEncoding("ISO-8859-1") };
            using (var writer = XmlWriter.Create(stream, settings))
            {
                document.Save(writer);
            }
            stream.Position = 0;
            return stream;
        }

        // The member whose XmlEnum name is the given wire name; Unknown for any other.
        internal static MedaxessMessageType ParseType(string wireName)
        {
            foreach (var field in typeof(MedaxessMessageType).GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                var xmlEnum = (XmlEnumAttribute)Attribute.GetCustomAttribute(field, typeof(XmlEnumAttribute));
                if (xmlEnum != null && xmlEnum.Name == wireName)
                    return (MedaxessMessageType)field.GetValue(null);
            }
            return MedaxessMessageType.Unknown;
        }
    }

    public class MedaxessBookingReservation : MedaxessBookingMessage
    {
        public MedaxessBookingReservation(XmlDocument document) : base(document) { }
    }

    public class MedaxessBookingExport : MedaxessBookingMessage
    {
        public MedaxessBookingExport(XmlDocument document) : base(document) { }
    }

    public class MedaxessBookingReceipt : MedaxessBookingMessage
    {
        public MedaxessBookingReceipt(XmlDocument document) : base(document) { }
    }
}
