/*
 * Declares an empty abstract XML type named base; ED derives from it, and it cannot be
 * instantiated on its own.
 */
using System;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses 
{
    [Serializable, XmlType(TypeName="base", Namespace="http://www.kith.no/xmlstds")]
    [EditorBrowsable(EditorBrowsableState.Advanced)]
	public abstract class @base {
    }
}
