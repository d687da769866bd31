namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InformasjonOmTime", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InformasjonOmTime
    {


        /// Element System.Boolean BestiltKontrolltime
        [XmlElement(ElementName = "BestiltKontrolltime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public bool __BestiltKontrolltime;

        /// ignore variable holding information if corresponding xml element has been specified/used.
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)] // do not directly use; this variable is public for implementation reasons only!
        public bool __BestiltKontrolltimeSpecified;

        /// Element System.DateTime TidspunktTime
        [XmlElement(ElementName = "TidspunktTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "dateTime", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public System.DateTime __TidspunktTime;

        /// ignore variable holding information if corresponding xml element has been specified/used.
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)] // do not directly use; this variable is public for implementation reasons only!
        public bool __TidspunktTimeSpecified;

        /// Element System.String Varighet
        /// minspec=False
        /// maxlength=10
        [XmlElement(ElementName = "Varighet", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "integer", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __Varighet;

        /// Element System.String StedTime
        /// minspec=False
        /// maxlength=35
        [XmlElement(ElementName = "StedTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __StedTime;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm InformertOm
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm), ElementName = "InformertOm", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public InformertOm __InformertOm;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public bool BestiltKontrolltime
        {
            get
            {
                // Reading the value does not mark it as specified.
                return this.__BestiltKontrolltime;
            }
            set
            {
                // BestiltKontrolltime is written only once __BestiltKontrolltimeSpecified is true,
                // and only this setter sets that flag.
                this.__BestiltKontrolltime = value;
                this.__BestiltKontrolltimeSpecified = true;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public System.DateTime TidspunktTime
        {
            get
            {
                // Until a value is assigned, this returns the construction time from DateTime.Now,
                // but TidspunktTime is not written because its specified flag is still false.
                return this.__TidspunktTime;
            }
            set
            {
                // Assigning any value, including the constructor's default, makes TidspunktTime
                // appear in the XML.
                this.__TidspunktTime = value;
                this.__TidspunktTimeSpecified = true;
            }
        }

        /// UTC property for DateTime element
        [XmlIgnore]
        public System.DateTime TidspunktTimeUtc
        {
            get
            {
                // ToUniversalTime treats a value of Unspecified kind as local time. For example,
                // 12:00 Unspecified on a UTC+1 machine reads back as 11:00 UTC.
                return this.__TidspunktTime.ToUniversalTime();
            }
            set
            {
                // The value is stored as local time, so the serialized dateTime depends on the
                // machine's time zone. For example, 11:00 UTC becomes 12:00 local on a UTC+1
                // machine.
                this.__TidspunktTime = value.ToLocalTime();
                // Setting the value through the UTC property also marks TidspunktTime as
                // specified.
                this.__TidspunktTimeSpecified = true;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=10
        [XmlIgnore]
        public string Varighet
        {
            get
            {
                return this.__Varighet;
            }
            set
            {
                // Varighet is serialized as an XML integer, so the string must hold whole-number
                // text such as "30". That is not checked here.
                this.__Varighet = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=35
        [XmlIgnore]
        public string StedTime
        {
            get
            {
                return this.__StedTime;
            }
            set
            {
                // The 35-character limit is not enforced.
                this.__StedTime = value;
            }
        }

        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public InformertOm InformertOm
        {
            get
            {
                if ((this.__InformertOm == null))
                {
                    // Reading InformertOm creates an empty instance, which is then written as an
                    // element.
                    this.__InformertOm = new InformertOm();
                }
                return this.__InformertOm;
            }
            set
            {
                this.__InformertOm = value;
            }
        }

        /// default constructor, datetime gets current time
        public InformasjonOmTime()
        {
            // This default only shows up in the XML after TidspunktTime or TidspunktTimeUtc is
            // assigned.
            this.__TidspunktTime = System.DateTime.Now;
        }
    }
}
