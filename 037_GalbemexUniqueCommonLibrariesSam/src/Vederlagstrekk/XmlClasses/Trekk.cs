/*
 * Maps the Trekk element: type and alternative as CS codes, rate and balance as MO amounts with
 * units, and an optional end date. AddTrekk fills it from nullable inputs, and GetTrekk reads each
 * part back, reporting the date only when its Specified flag is true.
 */
using System;
using System.ComponentModel;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses
{
    /// <remarks/>
    [System.Serializable]
    [System.Xml.Serialization.XmlRootAttribute("Trekk", IsNullable=false)]
    public class Trekk
    {
        /// <summary>
        /// CS values that AddTrekk builds from code lists 8123 and 8122.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "KodeTrekktype", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __KodeTrekktype;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "KodeTrekkAlternativ", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __KodeTrekkAlternativ;

        /// <summary>
        /// MO amount with unit, made by GetMO from a nullable decimal. GetMOValue and GetMOUnit
        /// read it back.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.MO), ElementName = "Sats", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.MO __Sats;

        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.MO), ElementName = "Saldo", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.MO __Saldo;

        /// <summary>
        /// Stored as a date-only value. XmlSerializer writes it only while __GyldigTomDatoSpecified
        /// is true.
        /// </summary>
        [XmlElement(ElementName = "GyldigTomDato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public DateTime __GyldigTomDato;
        [XmlIgnore]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public bool __GyldigTomDatoSpecified;
        /// <summary>
        /// Setting this property marks the date as specified, which is how AddTrekk includes it.
        /// Reading it returns the field even when the date is unspecified, so check the flag first.
        /// </summary>
        [XmlIgnore]
        public DateTime GyldigTomDato
        {
            get
            {
                return this.__GyldigTomDato;
            }
            set
            {
                this.__GyldigTomDato = value;
                this.__GyldigTomDatoSpecified = true;
            }
        }
    }
}
