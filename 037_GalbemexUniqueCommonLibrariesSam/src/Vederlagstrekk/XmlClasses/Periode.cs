/*
 * Maps the Periode element: a from date and an optional to date. Each date is paired with a
 * Specified flag that XmlSerializer checks before writing it, so an unset date is left out instead
 * of appearing as a default DateTime.
 */
using System;
using System.ComponentModel;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses
{
    /// <remarks/>
    [System.Serializable]
    [System.Xml.Serialization.XmlRootAttribute("Periode", IsNullable=false)]
    public class Periode
    {
        /// <summary>
        /// DataType date writes the value without a time part.
        /// </summary>
        [XmlElement(ElementName = "PeriodeFomDato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public DateTime __PeriodeFomDato;
        /// <summary>
        /// XmlIgnore keeps the flag itself out of the XML. XmlSerializer still uses it, through the
        /// member name plus Specified pattern, to decide whether __PeriodeFomDato is written.
        /// </summary>
        [XmlIgnore]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public bool __PeriodeFomDatoSpecified;

        [XmlElement(ElementName = "PeriodeTomDato", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "date")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public DateTime __PeriodeTomDato;
        [XmlIgnore]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public bool __PeriodeTomDatoSpecified;
        /// <summary>
        /// Setting either public property also sets its flag, so callers who use them cannot forget
        /// it. AddPeriode sets the fields and flags directly instead.
        /// </summary>
        [XmlIgnore]
        public DateTime PeriodeFomDato
        {
            get
            {
                return this.__PeriodeFomDato;
            }
            set
            {
                this.__PeriodeFomDato = value;
                this.__PeriodeFomDatoSpecified = true;
            }
        }
        [XmlIgnore]
        public DateTime PeriodeTomDato
        {
            get
            {
                return this.__PeriodeTomDato;
            }
            set
            {
                this.__PeriodeTomDato = value;
                this.__PeriodeTomDatoSpecified = true;
            }
        }
    }
}
