namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "Hjelpemiddelbeskrivelse", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class Hjelpemiddelbeskrivelse
    {


        /// Element System.String Sekvensnummer
        /// minspec=False
        /// maxlength=10
        [XmlElement(ElementName = "Sekvensnummer", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "integer", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __Sekvensnummer;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV HjelpemiddelkodeRTV
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "HjelpemiddelkodeRTV", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __HjelpemiddelkodeRTV;

        /// Element System.String BetegnelseHjelpemiddel
        /// minspec=False
        /// maxlength=255
        [XmlElement(ElementName = "BetegnelseHjelpemiddel", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __BetegnelseHjelpemiddel;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=10
        [XmlIgnore]
        public string Sekvensnummer
        {
            get
            {
                // Sekvensnummer is held as a string but serialized with the XML integer type, so
                // its text must be a whole number such as "3".
                return this.__Sekvensnummer;
            }
            set
            {
                // Neither the 10-character limit nor the integer format is checked on assignment.
                this.__Sekvensnummer = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV HjelpemiddelkodeRTV
        {
            get
            {
                if ((this.__HjelpemiddelkodeRTV == null))
                {
                    // Reading this creates an empty instance, which is then emitted as an
                    // HjelpemiddelkodeRTV element.
                    this.__HjelpemiddelkodeRTV = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return this.__HjelpemiddelkodeRTV;
            }
            set
            {
                this.__HjelpemiddelkodeRTV = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=255
        [XmlIgnore]
        public string BetegnelseHjelpemiddel
        {
            get
            {
                return this.__BetegnelseHjelpemiddel;
            }
            set
            {
                // The 255 limit is not checked, and null omits BetegnelseHjelpemiddel.
                this.__BetegnelseHjelpemiddel = value;
            }
        }
    }
}
