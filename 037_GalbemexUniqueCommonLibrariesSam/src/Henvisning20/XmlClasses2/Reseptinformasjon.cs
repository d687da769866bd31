namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "Reseptinformasjon", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class Reseptinformasjon
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV ReseptSendtMed
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "ReseptSendtMed", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __ReseptSendtMed;

        /// Element System.Boolean eResept
        /// minspecified=False
        [XmlElement(ElementName = "eResept", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public bool __eResept;

        /// ignore variable holding information if corresponding xml element has been specified/used.
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)] // do not directly use; this variable is public for implementation reasons only!
        public bool __eReseptSpecified;

        /// Element System.String Merknad
        /// minspec=False
        /// maxlength=255
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __Merknad;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV ReseptSendtMed
        {
            get
            {
                if ((this.__ReseptSendtMed == null))
                {
                    // Reading this property creates an empty instance when none is set, and a
                    // non-null field is serialized as a ReseptSendtMed element. Check the field
                    // instead of the property when the element must stay absent.
                    this.__ReseptSendtMed = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return this.__ReseptSendtMed;
            }
            set
            {
                // Assigning null removes ReseptSendtMed from the output, but the next read through
                // the getter creates an empty instance again.
                this.__ReseptSendtMed = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public bool eResept
        {
            get
            {
                // The getter leaves __eReseptSpecified alone, so reading false from a never-set
                // instance does not put eResept into the XML.
                return this.__eResept;
            }
            set
            {
                // XmlSerializer writes eResept only while __eReseptSpecified is true, so writing
                // false is different from leaving the value unset.
                this.__eResept = value;
                // Once set, the flag stays true. Assigning false afterwards still writes
                // <eResept>false</eResept>, and only clearing __eReseptSpecified omits the element
                // again.
                this.__eReseptSpecified = true;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=255
        [XmlIgnore]
        public string Merknad
        {
            get
            {
                return this.__Merknad;
            }
            set
            {
                // The 255 length limit in the comments is not checked here. The string is stored
                // and serialized as given, and null leaves Merknad out.
                this.__Merknad = value;
            }
        }
    }
}
