/*
 * Wraps one TS value as the DateResultValue element of a DateResult.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses {


	[Serializable, XmlRoot(ElementName="DateResult", IsNullable=false)]
    public class DateResult {
        /// <summary>
        /// The value stays the raw V string of TS; nothing here parses it, and a missing element
        /// leaves this field null.
        /// </summary>
        [XmlElement(typeof(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS), ElementName="DateResultValue", IsNullable=false, Form=System.Xml.Schema.XmlSchemaForm.Qualified), EditorBrowsable(EditorBrowsableState.Advanced)]
        public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses.TS __DateResultValue;


	    public DateResult () {
	    }
	}
}
