namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InformasjonOmTentativTime", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InformasjonOmTentativTime
    {


        /// Element System.String TentativtTidspunktTime
        /// minspec=False
        /// maxlength=35
        [XmlElement(ElementName = "TentativtTidspunktTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __TentativtTidspunktTime;

        /// Element System.String StedTime
        /// minspec=False
        /// maxlength=35
        [XmlElement(ElementName = "StedTime", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __StedTime;

        /// Element System.String Merknad
        /// minspec=False
        /// maxlength=255
        [XmlElement(ElementName = "Merknad", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public string __Merknad;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm InformertOm
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm), ElementName = "InformertOm", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public InformertOm __InformertOm;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        /// maxlength=35
        [XmlIgnore]
        public string TentativtTidspunktTime
        {
            get
            {
                return this.__TentativtTidspunktTime;
            }
            set
            {
                // The tentative time is free text with a 35-character limit, not an XML dateTime,
                // and neither form nor length is checked here.
                this.__TentativtTidspunktTime = value;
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
                // The 35-character limit is not checked.
                this.__StedTime = value;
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
                // The 255-character limit is not checked. Null omits Merknad.
                this.__Merknad = value;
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
    }
}
