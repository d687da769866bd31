namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "Funksjonsbeskrivelse", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class Funksjonsbeskrivelse
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Funksjonsvariabel
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "Funksjonsvariabel", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Funksjonsvariabel;

        /// FunksjonsbeskrivelseTekst
        /// maxlength=1000
        /// Element System.Object FunksjonsbeskrivelseTekst
        [XmlElement(ElementName = "FunksjonsbeskrivelseTekst", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public object __FunksjonsbeskrivelseTekst;

        /// Element System.DateTime Dato
        [XmlElement(ElementName = "Dato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public System.DateTime __Dato;

        /// ignore variable holding information if corresponding xml element has been specified/used.
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)] // do not directly use; this variable is public for implementation reasons only!
        public bool __DatoSpecified;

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
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Funksjonsvariabel
        {
            get
            {
                if ((this.__Funksjonsvariabel == null))
                {
                    // Reading this creates an empty instance, which is emitted as a
                    // Funksjonsvariabel element.
                    this.__Funksjonsvariabel = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return this.__Funksjonsvariabel;
            }
            set
            {
                this.__Funksjonsvariabel = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=1000
        [XmlIgnore]
        public object FunksjonsbeskrivelseTekst
        {
            get
            {
                // Typed as object, so the XML serializer writes whatever runtime value is held.
                return this.__FunksjonsbeskrivelseTekst;
            }
            set
            {
                // The 1000-character limit is not checked, and null omits the element.
                this.__FunksjonsbeskrivelseTekst = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public System.DateTime Dato
        {
            get
            {
                // This returns the construction time until a value is assigned, but Dato is not
                // written while __DatoSpecified is false.
                return this.__Dato;
            }
            set
            {
                // Dato is serialized with the XML date type, which writes only the calendar day,
                // so the time part is dropped.
                this.__Dato = value;
                // Any assignment, including the default value, makes Dato appear in the XML.
                this.__DatoSpecified = true;
            }
        }

        /// UTC property for DateTime element
        [XmlIgnore]
        public System.DateTime DatoUtc
        {
            get
            {
                // A local or Unspecified value is shifted to UTC here and can land on a different
                // day. For example, 00:30 on a UTC+1 machine becomes 23:30 UTC on the day before.
                return this.__Dato.ToUniversalTime();
            }
            set
            {
                // The value is converted to local time before only its date is written, so the day
                // that is sent depends on the machine's time zone.
                this.__Dato = value.ToLocalTime();
                this.__DatoSpecified = true;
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
                // The 255 limit is not enforced.
                this.__Merknad = value;
            }
        }

        /// default constructor, datetime gets current time
        public Funksjonsbeskrivelse()
        {
            // This default reaches the XML only after Dato or DatoUtc is assigned.
            this.__Dato = System.DateTime.Now;
        }
    }
}
