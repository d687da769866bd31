/*
 * Wraps one optional AvtaleOmAdmLegemidler element for XML serialization, with a public field that
 * the serializer uses and a skipped property that hands out a non-null instance.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2
{
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;


    /// class at defines root element
    [System.Serializable()]
    [XmlRoot(ElementName = "InfoAvtaleOmLegemiddeladm", Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30", IsNullable = false)]
    public class InfoAvtaleOmLegemiddeladm
    {


        /// Element Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.AvtaleOmAdmLegemidler AvtaleOmAdmLegemidler
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2.AvtaleOmAdmLegemidler), ElementName = "AvtaleOmAdmLegemidler", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://ehelse.no/xmlstds/po/poKomponent/2017-11-30")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]        // do not directly use; this variable is public for implementation reasons only!
        public AvtaleOmAdmLegemidler __AvtaleOmAdmLegemidler;


        /// property at sets/gets  
        /// minOccurs=False
        /// maxOccurs=False
        [XmlIgnore]
        public AvtaleOmAdmLegemidler AvtaleOmAdmLegemidler
        {
            // Creates an empty AvtaleOmAdmLegemidler on first access and stores it. Even a read
            // made only to inspect it leaves the field non-null, so the serializer will then write
            // the element, possibly empty.
            get
            {
                if ((this.__AvtaleOmAdmLegemidler == null))
                {
                    this.__AvtaleOmAdmLegemidler = new AvtaleOmAdmLegemidler();
                }
                return this.__AvtaleOmAdmLegemidler;
            }
            // Setting null removes the element from the output, until the property is read again
            // and recreates it.
            set
            {
                this.__AvtaleOmAdmLegemidler = value;
            }
        }
    }
}
