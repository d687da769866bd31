namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "TypeInnholdIMelding", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class TypeInnholdIMelding
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TypeInnhold
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "TypeInnhold", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __TypeInnhold;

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
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TypeInnhold
        {
            get
            {
                if ((this.__TypeInnhold == null))
                {
                    // Reading TypeInnhold creates an empty instance, so the element is then
                    // written even if nothing was filled in.
                    this.__TypeInnhold = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                }
                return this.__TypeInnhold;
            }
            set
            {
                this.__TypeInnhold = value;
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
                // The 255 limit is not checked, and null leaves Merknad out.
                this.__Merknad = value;
            }
        }
    }
}
