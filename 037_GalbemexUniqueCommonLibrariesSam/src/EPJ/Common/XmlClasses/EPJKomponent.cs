// The meta attributes of the EPJ components (Legemidler, the extract's Node ...) that EPJMessageHandler reads by name and
// EPJMsgHeadHandler sets. Their form is tilleggsinfoEPJKomponent's (EPJTilleggsinfo).
using System;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses
{
    /// <summary>
    /// The meta attributes every EPJ component carries.
    /// </summary>
    [Serializable]
    public abstract class EPJKomponent : ConvertToTypeBase, IMetaInfoContainer
    {
        /// <summary>
        /// The two enum attributes are qualified in the meta namespace, while komponentID and
        /// referanseViktigTilleggsinfo below are written without a namespace.
        /// </summary>
        [XmlAttribute(AttributeName = "basiskomponenttype", Namespace = "http://www.kith.no/xmlstds/epj/meta/2008-02-20"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public basiskomponenttype __basiskomponenttype;
        /// <summary>
        /// An enum attribute cannot be null, so this flag decides whether the serializer writes
        /// basiskomponenttype; false omits it even though the field holds a default member.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __basiskomponenttypeSpecified;
        /// <summary>
        /// A plain string attribute needs no flag: the serializer leaves it out while it is null.
        /// </summary>
        [XmlAttribute(AttributeName = "komponenttype", DataType = "string", Namespace = "http://www.kith.no/xmlstds/epj/meta/2008-02-20"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __komponenttype;
        [XmlAttribute(AttributeName = "informasjonskategori", Namespace = "http://www.kith.no/xmlstds/epj/meta/2008-02-20"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public informasjonskategori __informasjonskategori;
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __informasjonskategoriSpecified;
        /// <summary>
        /// The component id; the handlers set it to a new GUID string, and EPJCaveHandler also
        /// returns the root's id as the message id.
        /// </summary>
        [XmlAttribute(AttributeName = "komponentID", Form = XmlSchemaForm.Unqualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __komponentID;
        [XmlAttribute(AttributeName = "referanseViktigTilleggsinfo", Form = XmlSchemaForm.Unqualified, DataType = "string"), EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __referanseViktigTilleggsinfo;

        [XmlIgnore]
        public basiskomponenttype basiskomponenttype
        {
            get { return __basiskomponenttype; }
            // Assigning through the property marks the attribute as present; setting the field
            // alone leaves the flag unchanged, so the attribute may stay unwritten.
            set { __basiskomponenttype = value; __basiskomponenttypeSpecified = true; }
        }

        [XmlIgnore]
        public informasjonskategori informasjonskategori
        {
            get { return __informasjonskategori; }
            // Same rule for informasjonskategori; the getter returns the field whether or not the
            // flag is set.
            set { __informasjonskategori = value; __informasjonskategoriSpecified = true; }
        }
    }
}
