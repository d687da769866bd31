/*
 * Describes one SMS entry inside an envelope: the id attribute inherited from MessageData plus a
 * type attribute and sender, receiver, send time and message text elements. As in the header, each
 * XML-mapped public field has a matching ignored property. Only the sendtime properties toggle the
 * Specified flag that decides whether sendtime is written. Both constructors fix type to
 * sms_connector_1.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses
{
    using System;
    using System.Xml.Serialization;

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "IMessageData")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class IMessageData : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses.MessageData
    {
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName = "type", DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __type;

        /// <summary>
        /// With IsNullable false, a null sender is left out of the XML instead of being written
        /// with xsi:nil.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "sender", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __sender;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "receiver", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __receiver;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "sendtime", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __sendtime;

        /// <summary>
        /// Set to true by the two sendtime setters; XmlSerializer leaves the sendtime element out
        /// while it is false.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __sendtimeSpecified;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "message", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __message;

        /// <summary>
        /// Passes messageId to the base, which stores its string form as id; sendtime is assigned
        /// through the property, so sendtimeSpecified becomes true and the element is serialized.
        /// </summary>
        public IMessageData(Guid messageId, string in_sender, string in_receiver, DateTime in_sendDateTime,
            string in_message) : base(messageId)
        {
            type = "sms_connector_1";
            receiver = in_receiver;
            sendtime = in_sendDateTime;
            message = in_message;
            sender = in_sender;
        }

        /// <summary>
        /// Creates an instance of IMessageData with sendtime initialized
        /// with the current date and time.
        /// </summary>
        public IMessageData()
        {
            // XmlSerializer needs this parameterless form to create instances when reading. The
            // field is assigned directly, so sendtimeSpecified stays false and sendtime is left
            // out of the output until sendtime or sendtimeUtc is set.
            __sendtime = System.DateTime.Now;
            type = "sms_connector_1";
        }

        /// <summary>
        /// Value of the attribute type
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string type
        {
            get => __type;
            set => __type = value;
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string sender
        {
            get => __sender;
            set => __sender = value;
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string receiver
        {
            get => __receiver;
            set => __receiver = value;
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public DateTime sendtime
        {
            get => __sendtime;
            set
            {
                __sendtime = value;
                __sendtimeSpecified = true;
            }
        }

        /// <summary>
        /// Reads convert with ToUniversalTime and writes convert back with ToLocalTime, so the
        /// stored value stays in local time; on a UTC+1 machine, setting 10:00 UTC stores 11:00
        /// local.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public DateTime sendtimeUtc
        {
            get => __sendtime.ToUniversalTime();
            set
            {
                __sendtime = value.ToLocalTime();
                __sendtimeSpecified = true;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string message
        {
            get => __message;
            set => __message = value;
        }
    }
}
