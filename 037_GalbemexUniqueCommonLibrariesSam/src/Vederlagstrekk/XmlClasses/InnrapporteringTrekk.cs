/*
 * Root object of a Vederlagstrekk message, which XmlSerializer maps to the InnrapporteringTrekk
 * element. It holds one action code and at most one each of Identifisering, Trekk, Periode and
 * Kreditor. VederlagstrekkHandler creates or replaces each child by assigning these fields, and
 * any field still null is omitted when serialized.
 */
using System;
using System.ComponentModel;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses
{
    /// <remarks/>
    [System.Serializable]
    [System.Xml.Serialization.XmlRootAttribute("InnrapporteringTrekk", IsNullable=false)]
    public class InnrapporteringTrekk : Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.ConvertToTypeBase
    {
        /// <summary>
        /// Action code as a CS. CreateInnrapporteringTrekk sets it from code list 8121, or it is
        /// read from an incoming stream; a blank handler leaves it null.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS), ElementName = "Aksjonskode", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.CS __Aksjonskode;

        /// <summary>
        /// Set by AddIdentifiseringTarget, which also makes it the handler's target.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Identifisering), ElementName = "Identifisering", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Identifisering __Identifisering;

        /// <summary>
        /// Set by AddTrekk. GetTrekk returns false while this is null.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Trekk), ElementName = "Trekk", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Trekk __Trekk;

        /// <summary>
        /// Set by AddPeriode, which always marks PeriodeFomDato as specified.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Periode), ElementName = "Periode", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Periode __Periode;

        /// <summary>
        /// Set by AddKreditorTarget. Its OrgNr is added afterwards through AddOrgNr.
        /// </summary>
        [XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Kreditor), ElementName = "Kreditor", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.XmlClasses.Kreditor __Kreditor;
    }
}
