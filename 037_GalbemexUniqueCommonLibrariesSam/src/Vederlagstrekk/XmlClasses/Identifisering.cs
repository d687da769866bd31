/*
 * XmlSerializer class for the Identifisering element under InnrapporteringTrekk, holding the
 * KreditorTrekkId and NavTrekkId strings and the debtor as an Ident from Felleskomponent1.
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
    [System.Xml.Serialization.XmlRootAttribute("Identifisering", IsNullable=false)]
    public class Identifisering
    {
        /// <summary>
        /// IsNullable = false means a null field is left out of the XML instead of being written as
        /// a nil element. Qualified places the element in the message namespace.
        /// </summary>
        [XmlElement(ElementName = "KreditorTrekkId", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __KreditorTrekkId;

        [XmlElement(ElementName = "NavTrekkId", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified, DataType = "string")]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
        public string __NavTrekkId;

		/// <summary>
		/// VederlagstrekkHandler.AddDebitorId fills this with an id and a CV type. It stays null
		/// until then, and is then omitted from the XML.
		/// </summary>
		[XmlElement(Type = typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident), ElementName = "DebitorId", IsNullable = false, Form = System.Xml.Schema.XmlSchemaForm.Qualified)]
        [System.ComponentModel.EditorBrowsableAttribute( EditorBrowsableState.Advanced )]
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses.Ident __DebitorId;
	}
}
