/*
 * Defines one XML-serializable message node, RollerRelatertNotat, and typed list wrappers for
 * Notat, Foresporsel, TeleCom, Ident and RollerRelatertNotat elements. RollerRelatertNotat keeps
 * its data in double-underscore public fields that XmlSerializer writes as qualified elements,
 * while XmlIgnore'd properties give callers an interface-typed or plain view of the same fields.
 * The collection classes derive from ArrayList and hide its object-typed Add, Insert, Remove and
 * indexer with members typed to one element class. Hiding with new only applies when the variable
 * has the wrapper's type; code holding a plain ArrayList reference still reaches the untyped base
 * members.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses
{
    /// <summary>
    /// Serialized as the root element RollerRelatertNotat; it carries two coded values (CV) plus an
    /// optional healthcare professional and person, and implements the parent/target interfaces so
    /// handler code can attach those children through interfaces.
    /// </summary>
    [XmlRoot(ElementName = "RollerRelatertNotat", IsNullable=false)]
    [Serializable()]
    public  class RollerRelatertNotat : IHealthcareProfessionalParent, IPersonTarget
    {
        /// <summary>
        /// Coded role of the note; serialized as element RolleNotat, and IsNullable=false means a
        /// null field is left out rather than written as xsi:nil.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "RolleNotat", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public  CV __RolleNotat;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(CV), ElementName = "RoleToPatient", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public  CV __RoleToPatient;

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(HealthcareProfessional), ElementName = "HealthcareProfessional", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public  HealthcareProfessional __HealthcareProfessional;

        /// <summary>
        /// Interface view over __HealthcareProfessional; the serializer skips it and only sees the
        /// concrete field.
        /// </summary>
        [XmlIgnore]
        public IHealthcareProfessional HealthcareProfessional
        {
            get { return __HealthcareProfessional; }
            set
            {
                // A value that already is the concrete type, or null, is stored as is; any other
                // IHealthcareProfessional implementation is turned into a HealthcareProfessional
                // through ConvertToType, so the field always holds a type XmlSerializer can write.
                if (value is HealthcareProfessional || value == null)
                    __HealthcareProfessional = value as HealthcareProfessional;
                else
                    __HealthcareProfessional = value.ConvertToType<HealthcareProfessional>();
            }
        }

        /// <summary>
        /// Returns a new, empty HealthcareProfessional without assigning it to
        /// __HealthcareProfessional; the caller must fill it and set it through the
        /// HealthcareProfessional property for it to be serialized.
        /// </summary>
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.IHealthcareProfessional CreateHealthcareProfessional()
        {
            return new HealthcareProfessional();
        }

        [EditorBrowsable(EditorBrowsableState.Advanced), XmlElement(Type=typeof(Person), ElementName = "Person", IsNullable=false, Form = XmlSchemaForm.Qualified)]
        public  Person __Person;

        /// <summary>
        /// Plain pass-through to __Person with no conversion, unlike HealthcareProfessional.
        /// </summary>
        [XmlIgnore]
        public Person Person
        {
            get { return __Person; }
            set { __Person = value; }
        }
    }

    /// <summary>
    /// ArrayList typed for Notat elements; the same pattern is repeated by the collection classes
    /// below.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public  class NotatCollection : ArrayList
    {
        /// <summary>
        /// Returns the argument so a caller can add and keep working with the same object in one
        /// expression.
        /// </summary>
        public new Notat Add(Notat obj)
        {
            base.Add(obj);
            return obj;
        }

        /// <summary>
        /// Creates an empty Notat, appends it and returns it so the caller fills it in place inside
        /// the list.
        /// </summary>
        public Notat Add()
        {
            return Add(new Notat());
        }

        public new void Insert(int index, Notat obj)
        {
            base.Insert(index, obj);
        }

        public new void Remove(Notat obj)
        {
            base.Remove(obj);
        }

        public new Notat this[int index]
        {
            // The cast throws InvalidCastException if an element of another type was stored
            // through the base ArrayList members.
            get { return (Notat)base[index]; }
            set { base[index] = value; }
        }
    }

    /// <summary>
    /// Typed ArrayList for Foresporsel elements, with the same Add, Add(), Insert, Remove and
    /// indexer behaviour as NotatCollection.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public  class ForesporselCollection : ArrayList
    {
        public new Foresporsel Add(Foresporsel obj)
        {
            base.Add(obj);
            return obj;
        }

        public Foresporsel Add()
        {
            return Add(new Foresporsel());
        }

        public new void Insert(int index, Foresporsel obj)
        {
            base.Insert(index, obj);
        }

        public new void Remove(Foresporsel obj)
        {
            base.Remove(obj);
        }

        public new Foresporsel this[int index]
        {
            get { return (Foresporsel)base[index]; }
            set { base[index] = value; }
        }
    }

    /// <summary>
    /// Typed ArrayList for the felleskomponent1 TeleCom type; the fully qualified name picks that
    /// TeleCom even when another namespace in scope declares one.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public  class TeleComCollection : ArrayList
    {
        public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom obj)
        {
            base.Add(obj);
            return obj;
        }

        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom Add()
        {
            return Add(new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom());
        }

        public new void Insert(int index, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom obj)
        {
            base.Insert(index, obj);
        }

        public new void Remove(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom obj)
        {
            base.Remove(obj);
        }

        public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom this[int index]
        {
            get { return (Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.TeleCom)base[index]; }
            set { base[index] = value; }
        }
    }

    /// <summary>
    /// Typed ArrayList for the felleskomponent1 Ident type, following the same pattern.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public  class IdentCollection : ArrayList
    {
        public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident obj)
        {
            base.Add(obj);
            return obj;
        }

        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident Add()
        {
            return Add(new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident());
        }

        public new void Insert(int index, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident obj)
        {
            base.Insert(index, obj);
        }

        public new void Remove(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident obj)
        {
            base.Remove(obj);
        }

        public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident this[int index]
        {
            get { return (Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident)base[index]; }
            set { base[index] = value; }
        }
    }

    /// <summary>
    /// Typed ArrayList holding RollerRelatertNotat items; it is the type that handler code assigns
    /// to a parent's RollerRelatertNotatCollection.
    /// </summary>
    [Serializable()]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    public  class RollerRelatertNotatCollection : ArrayList
    {
        public new RollerRelatertNotat Add(RollerRelatertNotat obj)
        {
            base.Add(obj);
            return obj;
        }

        public RollerRelatertNotat Add()
        {
            return Add(new RollerRelatertNotat());
        }

        public new void Insert(int index, RollerRelatertNotat obj)
        {
            base.Insert(index, obj);
        }

        public new void Remove(RollerRelatertNotat obj)
        {
            base.Remove(obj);
        }

        public new RollerRelatertNotat this[int index]
        {
            // Cast as in the other wrappers: a foreign element inserted through ArrayList makes
            // this getter throw.
            get { return (RollerRelatertNotat)base[index]; }
            set { base[index] = value; }
        }
    }
}
