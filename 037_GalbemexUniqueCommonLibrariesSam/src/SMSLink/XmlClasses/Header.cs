/*
 * Holds the header block of an SMS link message for XmlSerializer: a creation time and a system
 * identifier, stored in public double-underscore fields that carry the XML mapping and exposed
 * through properties the serializer ignores. Setting the time through either property also raises
 * the flag that makes the serializer write the createtime element.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses
{
    using System;
    using System.Xml.Serialization;

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(TypeName = "Header")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    public class Header
    {
        [System.Xml.Serialization.XmlElementAttribute(ElementName = "createtime", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public System.DateTime __createtime;

        /// <summary>
        /// XmlSerializer writes createtime only while this is true, by its
        /// member-name-plus-Specified convention; reading a document that contains the element sets
        /// it back to true.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public bool __createtimeSpecified;

        [System.Xml.Serialization.XmlElementAttribute(ElementName = "systemid", IsNullable = false,
             Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        public string __systemid;
        
        public Header()
        {
            // Formatting and reparsing drops fractional seconds, so 12:30:45.678 becomes 12:30:45,
            // and the parsed value has Kind Unspecified.
            createtime = System.DateTime.Parse(System.DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"));
            systemid = "Galbemex Fellesmoduler";
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public DateTime createtime
        {
            get => __createtime;
            set
            {
                __createtime = value;
                __createtimeSpecified = true;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public DateTime createtimeUtc
        {
            // A value of Unspecified kind, as the constructor produces, is treated as local time
            // by ToUniversalTime.
            get => __createtime.ToUniversalTime();
            set
            {
                __createtime = value.ToLocalTime();
                __createtimeSpecified = true;
            }
        }

        /// <summary>
        /// Value of the attribute systemid
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public string systemid
        {
            get => __systemid;
            set => __systemid = value;
        }

    }
}
