/*
 * Adds no members to Utvidelse; it only gives a component's extension element its own XML type
 * name, YtelseskomponentUtvidelse1.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "YtelseskomponentUtvidelse1")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)]
    [System.Serializable()]
    public class YtelseskomponentUtvidelse1 : Utvidelse {
    }
}
