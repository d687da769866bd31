/*
 * Models one inquiry inside a dialog message for XmlSerializer. Each XML element maps to a public
 * double-underscore field, and a same-named XmlIgnore property wraps it for code. Coded values and
 * collections are created on first read. The two date fields each have a companion Specified flag
 * that their setters raise, and the UTC variants convert to local time before storing. The related
 * notes can also be walked through a cached enumerator.
 */
using System;
using System.Xml.Serialization;
using System.Xml;
using System.Xml.Schema;
using System.ComponentModel;
using System.Collections;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
    [Serializable()]
    [System.Xml.Serialization.XmlRootAttribute(ElementName="Foresporsel", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23", IsNullable=false)]
    public class Foresporsel : IRollerRelatertNotatCollectionParent
    {
        /// <summary>
        /// Cached by RollerRelatertNotatEnumerator. It is set on the first read that finds a
        /// collection and is never cleared, so it keeps pointing at the collection that existed at
        /// that moment.
        /// </summary>
        private IEnumerator _rollerRelatertNotatEnumerator;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "TypeForesp", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __TypeForesp;

        [XmlElement(ElementName = "EmneSporsmal", IsNullable = false, Form = XmlSchemaForm.Qualified, DataType = "string", Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __EmneSporsmal;

        /// <summary>
        /// Declared as object with no Type, so what gets written depends on the runtime type of the
        /// assigned value.
        /// </summary>
        [XmlElement(ElementName = "Sporsmal", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public System.Object __Sporsmal;

        /// <summary>
        /// The XML element name is Formål, while the field and property are spelled Formal.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "Formål", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __Formal;
        
        [XmlElement(ElementName="Begrunnelse", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __Begrunnelse;
        
        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS) , ElementName = "Hastegrad", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Hastegrad;
        
        /// <summary>
        /// DataType date writes only the calendar date, so any time of day stored here is dropped
        /// on output.
        /// </summary>
        [XmlElement(ElementName="FraDato", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public System.DateTime __FraDato;

        /// <summary>
        /// XmlSerializer pairs a bool field named after a member plus Specified with that member.
        /// While this is false, __FraDato is not written even though it holds a value. On reading,
        /// the serializer sets it to show whether the element was present.
        /// </summary>
        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __FraDatoSpecified;

        [XmlElement(ElementName="TilDato", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="date", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public System.DateTime __TilDato;

        [XmlIgnore]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public bool __TilDatoSpecified;

        /// <summary>
        /// Each CV in the collection becomes a separate TypeJournalinfo element, with no wrapper
        /// element.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV), ElementName = "TypeJournalinfo", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public CVCollection __TypeJournalinfoCollection;

        [XmlElement(Type=typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV) , ElementName = "KodetOpplysning", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV __KodetOpplysning;
        
        [XmlElement(ElementName="DokIdForesp", IsNullable=false, Form=XmlSchemaForm.Qualified, DataType="string", Namespace="http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public string __DokIdForesp;

        [XmlElement(Type = typeof(RollerRelatertNotat), ElementName = "RollerRelatertNotat", IsNullable = false, Form = XmlSchemaForm.Qualified, Namespace = "http://www.kith.no/xmlstds/dialog/2013-01-23")]
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public RollerRelatertNotatCollection __RollerRelatertNotatCollection;

        [XmlIgnore]
        public IEnumerator RollerRelatertNotatEnumerator
        {
            // Returns null, without creating a collection, when none is attached. Otherwise it
            // builds an enumerator once and hands the same instance to every caller, so the
            // position is shared and never reset.
            get
            {
                if (__RollerRelatertNotatCollection == null) return null;
                if (_rollerRelatertNotatEnumerator == null) _rollerRelatertNotatEnumerator = __RollerRelatertNotatCollection.GetEnumerator();
                return _rollerRelatertNotatEnumerator;
            }
        }        

        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV TypeForesp
        {
            // Creates an empty CV on first read, which also makes the element appear in the output
            // from then on.
            get
            {
                if (__TypeForesp == null) __TypeForesp = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                return __TypeForesp;
            }
            set
            {
                __TypeForesp = value;
            }
        }

        [XmlIgnore]
        public string EmneSporsmal
        {
            get
            {
                return __EmneSporsmal;
            }
            set
            {
                __EmneSporsmal = value;
            }
        }

        [XmlIgnore]
        public System.Object Sporsmal
        {
            get
            {
                return __Sporsmal;
            }
            set
            {
                __Sporsmal = value;
            }
        }

        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV Formal 
        { 
            get
            {
                if (__Formal == null) __Formal = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                return __Formal;
            } 
            set
            {
                __Formal = value;
            }
        }

        [XmlIgnore]
        public string Begrunnelse
        {
            get
            {
                return __Begrunnelse;
            }
            set
            {
                __Begrunnelse = value;
            }
        }
        
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS Hastegrad 
        { 
             get
            {
                if (__Hastegrad == null) __Hastegrad = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS();
                return __Hastegrad;
            } 
            set
            {
                __Hastegrad = value;
            }
        }
        
        
        [XmlIgnore]
        public System.DateTime FraDato
        {
            get
            {
                return __FraDato;
            }
            // Setting any value, even DateTime.MinValue, marks the date as present for
            // serialization. This property cannot mark it absent again; only __FraDatoSpecified
            // can.
            set
            {
                __FraDato = value;
                __FraDatoSpecified = true;
            }
        }

        [XmlIgnore]
        public System.DateTime FraDatoUtc
        {
            // ToUniversalTime treats a value of Unspecified kind as local time, so the result is
            // shifted by the machine's offset.
            get
            {
                return this.__FraDato.ToUniversalTime();
            }
            // Stores the value as local time. For example, a UTC value of 23:30 on a machine at
            // UTC+1 is stored as 00:30 on the next day, and because only the date is written, the
            // output shows that later day.
            set
            {
                __FraDato = value.ToLocalTime();
                __FraDatoSpecified = true;
            }
        }
        
        [XmlIgnore]
        public System.DateTime TilDato
        {
            get
            {
                return __TilDato;
            }
            set
            {
                __TilDato = value;
                __TilDatoSpecified = true;
            }
        }

        [XmlIgnore]
        public System.DateTime TilDatoUtc
        {
            get
            {
                return this.__TilDato.ToUniversalTime();
            }
            // Uses the same conversion as FraDatoUtc and also marks TilDato as present.
            set
            {
                __TilDato = value.ToLocalTime();
                __TilDatoSpecified = true;
            }
        }

        [XmlIgnore]
        public CVCollection TypeJournalinfoCollection 
        { 
            get 
			{
				// Created on first read, so callers can add codes without a null check.
				if (__TypeJournalinfoCollection == null) __TypeJournalinfoCollection = new CVCollection();
				return __TypeJournalinfoCollection;
			} 
            set 
            { 
                __TypeJournalinfoCollection = value;
            }
        }
		
        [XmlIgnore]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV KodetOpplysning 
        { 
            get 
            {
                if ( __KodetOpplysning == null) __KodetOpplysning = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CV();
                return __KodetOpplysning;
            } 
            set 
            { 
                __KodetOpplysning = value;
            }
        }

        [XmlIgnore]
        public string DokIdForesp
        {
            get
            {
                return __DokIdForesp;
            }
            set
            {
                __DokIdForesp = value;
            }
        }
        
        [XmlIgnore]
        public RollerRelatertNotatCollection RollerRelatertNotatCollection
        {
            get
            {
                // Creating or replacing the collection here does not refresh a
                // RollerRelatertNotatEnumerator that was already cached.
                if (__RollerRelatertNotatCollection == null) __RollerRelatertNotatCollection = new RollerRelatertNotatCollection();
                return __RollerRelatertNotatCollection;
            }
            set
            {
                __RollerRelatertNotatCollection = value;
            }
        }

		/// <summary>
		/// Both dates start at the current local time, but their Specified flags stay false. A new
		/// inquiry therefore writes neither FraDato nor TilDato until a setter is used.
		/// </summary>
		public Foresporsel()
		{
			__FraDato = System.DateTime.Now;
			__TilDato = System.DateTime.Now;
		}
    }
}
