/*
 * Adds no members to Utvidelse; it gives a Ytelse's extension element its own XML type name,
 * YtelseUtvidelse1.
 */
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses {
    [XmlType(TypeName = "YtelseUtvidelse1")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)]
    [System.Serializable()]
    public class YtelseUtvidelse1 : Utvidelse {
    }
}
