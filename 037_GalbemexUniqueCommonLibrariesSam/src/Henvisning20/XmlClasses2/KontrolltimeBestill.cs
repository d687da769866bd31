namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "KontrolltimeBestill", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class KontrolltimeBestill
    {


        /// Element System.Boolean PasientParorendeBestiller
        [XmlElement(ElementName = "PasientParorendeBestiller", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "boolean", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public bool __PasientParorendeBestiller;

        /// ignore variable holding information if corresponding xml element has been specified/used.
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)] // do not directly use; this variable is public for implementation reasons only!
        public bool __PasientParorendeBestillerSpecified;

        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm InformertOm
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.InformertOm), ElementName = "InformertOm", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public InformertOm __InformertOm;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public bool PasientParorendeBestiller
        {
            get
            {
                // Reading the value does not set the specified flag.
                return this.__PasientParorendeBestiller;
            }
            set
            {
                this.__PasientParorendeBestiller = value;
                // Only this setter turns on PasientParorendeBestiller output. Clearing the flag
                // omits the element even when the value is true.
                this.__PasientParorendeBestillerSpecified = true;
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
                    // Reading InformertOm creates an empty instance, which is then emitted as an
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
