// HealthcareProfessional and Organisation of the KITH felleskomponent1 schema; Ident, Address, TeleCom and Person stand
// beside them.
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses
{
    /// <summary>
    /// Holds a health professional's names, birth date, codes, identifiers, address and contact
    /// points. XmlSerializer writes the double-underscore public fields, and the XmlIgnore
    /// properties below are the interface view over those same fields, so each value is stored
    /// once.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class HealthcareProfessional : ConvertToTypeBase, IHealthcareProfessional, IIdentCollectionParent, IAddressParent, ITeleComCollectionParent
    {
        /// <summary>
        /// Because IsNullable is false, XmlSerializer leaves a null field out of the output instead
        /// of writing an xsi:nil element. The same holds for every element field in this file.
        /// </summary>
        [XmlElement(ElementName = "TypeHealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __TypeHealthcareProfessional;
        [XmlElement(ElementName = "RoleToPatient", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __RoleToPatient;
        /// <summary>
        /// The name parts are separate elements. XmlSerializer writes fields in the order they are
        /// declared, so moving these fields changes the element order in the output.
        /// </summary>
        [XmlElement(ElementName = "FamilyName", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FamilyName;
        [XmlElement(ElementName = "MiddleName", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MiddleName;
        [XmlElement(ElementName = "GivenName", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __GivenName;
        /// <summary>
        /// DataType "date" makes XmlSerializer write and read only the calendar date, so any
        /// time-of-day part is dropped on the wire.
        /// </summary>
        [XmlElement(ElementName = "DateOfBirth", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion, DataType = "date")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public DateTime __DateOfBirth;
        /// <summary>
        /// XmlSerializer pairs this flag with __DateOfBirth through the member-name-plus-Specified
        /// convention. When the flag is false the date is not written, and on reading the flag is
        /// set true only if the element was present.
        /// </summary>
        [XmlIgnore, EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __DateOfBirthSpecified;
        [XmlElement(ElementName = "Sex", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Sex;
        [XmlElement(ElementName = "Nationality", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CS __Nationality;
        /// <summary>
        /// XmlElement on a collection field makes each item a repeated Ident element directly
        /// inside this element, with no wrapper element. A null collection writes nothing.
        /// </summary>
        [XmlElement(Type = typeof(Ident), ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        [XmlElement(ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(Type = typeof(TeleCom), ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;

        /// <summary>
        /// These cached enumerators are handed by ref to CollectionHelper.GetEnumerator. Each
        /// collection setter clears its own one, so replacing a collection through its property
        /// drops the cached enumerator.
        /// </summary>
        private IEnumerator _identEnum;
        private IEnumerator _teleComEnum;
        [XmlIgnore]
        public ArrayList IdentCollection { get { return __IdentCollection; } set { CollectionHelper.Copy(value, ref __IdentCollection); _identEnum = null; } }
        [XmlIgnore]
        public IEnumerator IdentEnumerator { get { return CollectionHelper.GetEnumerator(__IdentCollection, ref _identEnum); } }
        /// <summary>
        /// Returns this schema's concrete Ident. Callers that work only through IIdent therefore
        /// get the element type that __IdentCollection serializes.
        /// </summary>
        public IIdent CreateIdent() { return new Ident(); }
        [XmlIgnore]
        public IAddress Address { get { return __Address; } set { __Address = value == null || value is Address ? (Address)value : value.ConvertToType<Address>(); } }
        public IAddress CreateAddress() { return new Address(); }
        [XmlIgnore]
        public ArrayList TeleComCollection { get { return __TeleComCollection; } set { CollectionHelper.Copy(value, ref __TeleComCollection); _teleComEnum = null; } }
        [XmlIgnore]
        public IEnumerator TeleComEnumerator { get { return CollectionHelper.GetEnumerator(__TeleComCollection, ref _teleComEnum); } }
        public ITeleCom CreateTeleCom() { return new TeleCom(); }
        /// <summary>
        /// These properties only forward to their fields without checks, so a null is stored and
        /// later omitted on write.
        /// </summary>
        [XmlIgnore] public CS TypeHealthcareProfessional { get { return __TypeHealthcareProfessional; } set { __TypeHealthcareProfessional = value; } }
        [XmlIgnore] public CV RoleToPatient { get { return __RoleToPatient; } set { __RoleToPatient = value; } }
        [XmlIgnore] public string FamilyName { get { return __FamilyName; } set { __FamilyName = value; } }
        [XmlIgnore] public string MiddleName { get { return __MiddleName; } set { __MiddleName = value; } }
        [XmlIgnore] public string GivenName { get { return __GivenName; } set { __GivenName = value; } }
        [XmlIgnore] public bool DateOfBirthSpecified { get { return __DateOfBirthSpecified; } set { __DateOfBirthSpecified = value; } }
        [XmlIgnore]
        public DateTime? DateOfBirth
        {
            // Returns null whenever the Specified flag is false, even if __DateOfBirth still holds
            // a value. The flag alone decides whether a birth date exists.
            get { return __DateOfBirthSpecified ? __DateOfBirth : null; }
            // Assigning null clears the flag and resets the field to DateTime.MinValue, while
            // assigning a value sets both. Flag and field stay in step through this property,
            // unlike DateOfBirthSpecified, which sets the flag alone.
            set { __DateOfBirthSpecified = value.HasValue; __DateOfBirth = value ?? default(DateTime); }
        }
        [XmlIgnore] public CS Sex { get { return __Sex; } set { __Sex = value; } }
        [XmlIgnore] public CS Nationality { get { return __Nationality; } set { __Nationality = value; } }
    }

    /// <summary>
    /// Organisation repeats HealthcareProfessional's field-and-property layout. It can also nest
    /// one sub-organisation and one health professional, so an organisation tree of any depth
    /// serializes as nested Organisation elements.
    /// </summary>
    [Serializable, XmlType(Namespace = Declarations.SchemaVersion)]
    public class Organisation : ConvertToTypeBase, IOrganisation, IIdentCollectionParent, IAddressParent, ITeleComCollectionParent, IOrganisationParent, IHealthcareProfessionalParent
    {
        [XmlElement(ElementName = "OrganisationName", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion, DataType = "string")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __OrganisationName;
        [XmlElement(ElementName = "TypeOrganisation", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CV __TypeOrganisation;
        [XmlElement(Type = typeof(Ident), ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        [XmlElement(ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Address __Address;
        [XmlElement(Type = typeof(TeleCom), ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;
        /// <summary>
        /// This recursive field lets each level hold one child Organisation, written as a nested
        /// element in the same namespace.
        /// </summary>
        [XmlElement(ElementName = "Organisation", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Organisation __Organisation;
        [XmlElement(ElementName = "HealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = Declarations.SchemaVersion)]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public HealthcareProfessional __HealthcareProfessional;

        private IEnumerator _identEnum;
        private IEnumerator _teleComEnum;
        [XmlIgnore]
        public ArrayList IdentCollection { get { return __IdentCollection; } set { CollectionHelper.Copy(value, ref __IdentCollection); _identEnum = null; } }
        [XmlIgnore]
        public IEnumerator IdentEnumerator { get { return CollectionHelper.GetEnumerator(__IdentCollection, ref _identEnum); } }
        public IIdent CreateIdent() { return new Ident(); }
        [XmlIgnore]
        public IAddress Address { get { return __Address; } set { __Address = value == null || value is Address ? (Address)value : value.ConvertToType<Address>(); } }
        public IAddress CreateAddress() { return new Address(); }
        [XmlIgnore]
        public ArrayList TeleComCollection { get { return __TeleComCollection; } set { CollectionHelper.Copy(value, ref __TeleComCollection); _teleComEnum = null; } }
        [XmlIgnore]
        public IEnumerator TeleComEnumerator { get { return CollectionHelper.GetEnumerator(__TeleComCollection, ref _teleComEnum); } }
        public ITeleCom CreateTeleCom() { return new TeleCom(); }
        [XmlIgnore] public string OrganisationName { get { return __OrganisationName; } set { __OrganisationName = value; } }
        [XmlIgnore] public CV TypeOrganisation { get { return __TypeOrganisation; } set { __TypeOrganisation = value; } }
        /// <summary>
        /// C# forbids a member named like its enclosing type, so the nested organisation is exposed
        /// as OrganisationChild. Its setter converts other IOrganisation implementations the same
        /// way Address does.
        /// </summary>
        [XmlIgnore]
        public IOrganisation OrganisationChild { get { return __Organisation; } set { __Organisation = value == null || value is Organisation ? (Organisation)value : value.ConvertToType<Organisation>(); } }
        public IOrganisation CreateOrganisation() { return new Organisation(); }
        [XmlIgnore]
        public IHealthcareProfessional HealthcareProfessional { get { return __HealthcareProfessional; } set { __HealthcareProfessional = value == null || value is HealthcareProfessional ? (HealthcareProfessional)value : value.ConvertToType<HealthcareProfessional>(); } }
        public IHealthcareProfessional CreateHealthcareProfessional() { return new HealthcareProfessional(); }
    }
}
