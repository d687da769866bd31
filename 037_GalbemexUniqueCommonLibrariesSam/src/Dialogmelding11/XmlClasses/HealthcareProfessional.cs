/*
 * Models a healthcare professional in a dialog message for XmlSerializer and exposes it through
 * the shared Kith interfaces, so common code can fill in names, codes, identifiers, address and
 * telecom entries. Serialization uses the public double-underscore fields, and the XmlIgnore
 * properties wrap them. Unlike Dialogmelding and Foresporsel, none of these getters creates a
 * missing value on read. The identifier list is reachable through two properties and two
 * separately cached enumerators, all over the one __IdentCollection field. Factory methods return
 * new concrete Felleskomponent1 objects typed by their interfaces, which callers fill and attach
 * themselves.
 */
using System;
using System.Xml.Serialization;
using System.Xml;
using System.Xml.Schema;
using System.ComponentModel;
using System.Collections;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
    /// <summary>
    /// IsNullable=false throughout means null fields are omitted, and null is the normal state here
    /// because no getter creates values.
    /// </summary>
    [Serializable()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="HealthcareProfessional", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable=false)]
    public class HealthcareProfessional : ConvertToTypeBase, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IHealthcareProfessional, IConvertToType, IAddressTarget, IPersonIdentCollectionParent, ITeleComCollectionParent, IIdentCollectionParent
    {
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS) , ElementName = "TypeHealthcareProfessional", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __TypeHealthcareProfessional;
        
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV) , ElementName = "RoleToPatient", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __RoleToPatient;
        
        [XmlElement(ElementName="FamilyName", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __FamilyName;
        
        [XmlElement(ElementName="MiddleName", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __MiddleName;
        
        [XmlElement(ElementName="GivenName", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __GivenName;
        
        /// <summary>
        /// Written as a date only, so the time part is dropped. Whether it is written at all
        /// depends on __DateOfBirthSpecified.
        /// </summary>
        [XmlElement(ElementName="DateOfBirth", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public System.DateTime __DateOfBirth;

        /// <summary>
        /// XmlSerializer writes __DateOfBirth only while this is true, and sets it when it finds
        /// the element on reading. The DateOfBirth, DateOfBirthUtc and DateOfBirthSpecified setters
        /// all change it.
        /// </summary>
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __DateOfBirthSpecified;

        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS) , ElementName = "Sex", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Sex;
        
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS) , ElementName = "Nationality", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Nationality;
        
        /// <summary>
        /// Each Ident becomes its own Ident element with no wrapper. Both PersonIdentCollection and
        /// IdentCollection read and write this one field.
        /// </summary>
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident) , ElementName = "Ident", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public IdentCollection __IdentCollection;
        
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address) , ElementName = "Address", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address __Address;
        
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom) , ElementName = "TeleCom", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public TeleComCollection __TeleComCollection;
        
        /// <summary>
        /// Cache for PersonIdentEnumerator.
        /// </summary>
        private System.Collections.IEnumerator _identEnumerator;

        /// <summary>
        /// Cache for TeleComEnumerator.
        /// </summary>
        private System.Collections.IEnumerator _telecomEnumerator;

        /// <summary>
        /// Cache for IdentEnumerator. It is kept apart from _identEnumerator, so the two
        /// enumerators over the same identifiers move independently.
        /// </summary>
        private System.Collections.IEnumerator _HealthcareprofessionalIdentEnumerator;

        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address Address
        {
            get
            {
                return this.__Address;
            }
            set
            {
                this.__Address = value;
            }
        }
        
        /// <summary>
        /// The setter assigns the given instance itself, whereas the IdentCollection setter passes
        /// the value through CollectionHelper.Copy.
        /// </summary>
        [XmlIgnore]
        public IdentCollection PersonIdentCollection
        {
            get
            {
                return this.__IdentCollection;
            }
            set
            {
                this.__IdentCollection = value;
            }
        }
        
        [XmlIgnore]
        public System.Collections.IEnumerator PersonIdentEnumerator
        {
            // Returns null when no identifiers are attached. Otherwise the first call builds the
            // enumerator and later calls return that same instance, keeping its position with no
            // reset. Replacing the collection afterwards leaves the enumerator on the old one.
            get
            {
                if ((this.__IdentCollection == null))
                {
                    return null;
                }
                if ((this._identEnumerator == null))
                {
                    this._identEnumerator = this.__IdentCollection.GetEnumerator();
                }
                return this._identEnumerator;
            }
        }
        
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Nationality
        {
            get
            {
                return this.__Nationality;
            }
            set
            {
                this.__Nationality = value;
            }
        }
        
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Sex
        {
            get
            {
                return this.__Sex;
            }
            set
            {
                this.__Sex = value;
            }
        }

        [XmlIgnore]
        public bool DateOfBirthSpecified
        {
            get
            {
                return __DateOfBirthSpecified;
            }
            set
            {
                __DateOfBirthSpecified = value;
            }
        }

        /// <summary>
        /// Bridges the nullable view used by callers to the plain field plus flag that
        /// XmlSerializer needs.
        /// </summary>
        [XmlIgnore]
        public Nullable<System.DateTime> DateOfBirth
        {
            // Never returns null. The stored date is returned even when __DateOfBirthSpecified is
            // false, and right after construction that date is the creation time. Check
            // DateOfBirthSpecified to know whether a date was actually set.
            get
            {
                return __DateOfBirth;
            }
            set
            {
                // Null only clears the flag and leaves the old date in the field, so a following
                // read still returns that date.
                if (value == null)
                {
                    __DateOfBirthSpecified = false;
                    return;
                }
                __DateOfBirth = value.Value;
                __DateOfBirthSpecified = true;
            }
        }

        [XmlIgnore]
        public string GivenName
        {
            get
            {
                return this.__GivenName;
            }
            set
            {
                this.__GivenName = value;
            }
        }

        [XmlIgnore]
        public string MiddleName
        {
            get
            {
                return this.__MiddleName;
            }
            set
            {
                this.__MiddleName = value;
            }
        }

        [XmlIgnore]
        public string FamilyName
        {
            get
            {
                return this.__FamilyName;
            }
            set
            {
                this.__FamilyName = value;
            }
        }

        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV RoleToPatient
        {
            get
            {
                return this.__RoleToPatient;
            }
            set
            {
                this.__RoleToPatient = value;
            }
        }
        
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS TypeHealthcareProfessional
        {
            get
            {
                return this.__TypeHealthcareProfessional;
            }
            set
            {
                this.__TypeHealthcareProfessional = value;
            }
        }
        
        [XmlIgnore]
        public System.Collections.ArrayList IdentCollection
        {
            // Returns the same object as PersonIdentCollection, typed as ArrayList.
            get
            {
                return __IdentCollection;
            }
            set
            {
                // The ArrayList passed in goes to CollectionHelper.Copy with the IdentCollection
                // type. Copy receives __IdentCollection by ref, so it can replace the field.
                CollectionHelper.Copy<IdentCollection>(value, ref __IdentCollection);
            }
        }
        
        [XmlIgnore]
        public System.Collections.IEnumerator IdentEnumerator
        {
            get
            {
                // Reads through the IdentCollection property and CollectionHelper.GetEnumerator.
                // The enumerator is cached in _HealthcareprofessionalIdentEnumerator, not the
                // _identEnumerator used by PersonIdentEnumerator.
                return CollectionHelper.GetEnumerator(this.IdentCollection, ref _HealthcareprofessionalIdentEnumerator);
            }
        }

        [XmlIgnore]
        public System.Collections.ArrayList TeleComCollection
        {
            get
            {
                return __TeleComCollection;
            }
            set
            {
                // Goes through CollectionHelper.Copy the same way as IdentCollection, but into
                // __TeleComCollection.
                CollectionHelper.Copy<TeleComCollection>(value, ref __TeleComCollection);
            }
        }
        
        [XmlIgnore]
        public System.Collections.IEnumerator TeleComEnumerator
        {
            get
            {
                // Same behavior as PersonIdentEnumerator: null when there is no collection,
                // otherwise one cached enumerator that is never reset.
                if ((this.__TeleComCollection == null))
                {
                    return null;
                }
                if ((this._telecomEnumerator == null))
                {
                    this._telecomEnumerator = this.__TeleComCollection.GetEnumerator();
                }
                return this._telecomEnumerator;
            }
        }
        
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IAddress CreateAddress()
        {
            // Returns a new, detached Address. It is not stored in __Address until a caller
            // assigns it to the Address property.
            return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Address();
        }
        
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IIdent CreateIdent()
        {
            // Returns a new Ident; this call does not add it to __IdentCollection.
            return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident();
        }
        
        /// <summary>
        /// Factory method for creating a new TeleCom object that implements the ITeleCom interface
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.ITeleCom CreateTeleCom()
        {
            // The new object is not added to __TeleComCollection by this call.
            return new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom();
        }


        [XmlIgnore]
        public System.DateTime DateOfBirthUtc
        {
            get
            {
                // ToUniversalTime treats an Unspecified-kind value as local time, so the result is
                // shifted by the machine's offset.
                return this.__DateOfBirth.ToUniversalTime();
            }
            set
            {
                // Stores local time and marks the date present. At UTC+2, a UTC value of 23:00 is
                // stored as 01:00 the next day, and since only the date is written, the output
                // shows that next day.
                __DateOfBirth = value.ToLocalTime();
                __DateOfBirthSpecified = true;
            }
        }

		public HealthcareProfessional()
		{
			// Starts the date at the current local time with __DateOfBirthSpecified still false. A
			// new instance therefore writes no DateOfBirth, yet the DateOfBirth getter already
			// returns a value.
			__DateOfBirth = System.DateTime.Now;
		}
    }
}
