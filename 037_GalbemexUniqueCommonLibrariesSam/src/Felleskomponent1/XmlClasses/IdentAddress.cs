// Ident and Address of the KITH felleskomponent1 schema.
using System.ComponentModel;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses
{
    /// <summary>
    /// The felleskomponent1 namespace is written out literally here instead of through
    /// Declarations.SchemaVersion. The XmlType name Ident matches the Type given on the
    /// IdentCollection fields, so list items deserialize into this class.
    /// </summary>
    [System.SerializableAttribute()]
    [XmlType(TypeName = "Ident", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public class Ident : Messages.Common.ConvertToTypeBase, IIdent
    {
        /// <summary>
        /// The element name is qualified in the felleskomponent1 namespace. A null Id is omitted on
        /// write because IsNullable is false.
        /// </summary>
        [XmlElement(ElementName = "Id", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Id;

        /// <summary>
        /// Type = typeof(CV) equals the field type, so XmlSerializer writes TypeId with CV's own
        /// layout.
        /// </summary>
        [XmlElement(Type = typeof(CV), ElementName = "TypeId", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeId;

        [XmlIgnore] public string Id { get { return __Id; } set { __Id = value; } }
        [XmlIgnore] public CV TypeId { get { return __TypeId; } set { __TypeId = value; } }
    }

    /// <summary>
    /// A postal address made of free-text street, postal code, city and post box, plus CS codes for
    /// type, county and country. HealthcareProfessional and Organisation each hold at most one and
    /// convert other IAddress implementations to this class.
    /// </summary>
    [System.SerializableAttribute()]
    [XmlType(TypeName = "Address", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public class Address : Messages.Common.ConvertToTypeBase, IAddress
    {
        /// <summary>
        /// XmlSerializer writes these fields in declaration order, Type first and Country last, so
        /// reordering them changes the element order in the output.
        /// </summary>
        [XmlElement(Type = typeof(CS), ElementName = "Type", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Type;

        [XmlElement(ElementName = "StreetAdr", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __StreetAdr;

        [XmlElement(ElementName = "PostalCode", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __PostalCode;

        [XmlElement(ElementName = "City", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __City;

        [XmlElement(ElementName = "Postbox", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Postbox;

        [XmlElement(Type = typeof(CS), ElementName = "County", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __County;

        [XmlElement(Type = typeof(CS), ElementName = "Country", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/felleskomponent1")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Country;

        /// <summary>
        /// These pass-through properties have no checks. A null value is stored and then dropped on
        /// write, and this class itself requires no element to be set.
        /// </summary>
        [XmlIgnore] public CS Type { get { return __Type; } set { __Type = value; } }
        [XmlIgnore] public string StreetAdr { get { return __StreetAdr; } set { __StreetAdr = value; } }
        [XmlIgnore] public string PostalCode { get { return __PostalCode; } set { __PostalCode = value; } }
        [XmlIgnore] public string City { get { return __City; } set { __City = value; } }
        [XmlIgnore] public string Postbox { get { return __Postbox; } set { __Postbox = value; } }
        [XmlIgnore] public CS County { get { return __County; } set { __County = value; } }
        [XmlIgnore] public CS Country { get { return __Country; } set { __Country = value; } }
    }
}
