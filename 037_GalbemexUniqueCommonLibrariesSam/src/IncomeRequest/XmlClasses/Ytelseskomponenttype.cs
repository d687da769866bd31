/*
 * Extends Kodetabell with an optional utvidelse element for XmlSerializer, which writes the base
 * class's members first and then the extension whenever the field is not null.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "Ytelseskomponenttype")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Serializable()]
    public class Ytelseskomponenttype : Kodetabell {
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        [System.Xml.Serialization.XmlElementAttribute(typeof(YtelseskomponenttypeUtvidelse1), ElementName = "utvidelse", IsNullable = false)]
        public YtelseskomponenttypeUtvidelse1 __utvidelse;
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public YtelseskomponenttypeUtvidelse1 utvidelse {
            // Reading creates and stores an empty extension, which is then written until the
            // property is set back to null.
            get {
                if (this.__utvidelse == null) {
                    this.__utvidelse = new YtelseskomponenttypeUtvidelse1();
                }
                return this.__utvidelse;
            }
            set {
                this.__utvidelse = value;
            }
        }
    }
}
