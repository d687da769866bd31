/*
 * Monetary value with an amount attribute V (double) and a unit token U. V is optional through its
 * Specified flag.
 */
#pragma warning disable 1591
using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[XmlTypeAttribute(TypeName="MO")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[Serializable]
	public class MO
	{
		/// <summary>
		/// V is stored as a double, so amounts such as 0.1 are kept as binary floating point, not
		/// exact decimals.
		/// </summary>
		[XmlAttributeAttribute(AttributeName="V", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="double")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public double __V;

		/// <summary>
		/// The V attribute is written only while this is true, so a set amount with the flag false
		/// produces an MO element carrying only U.
		/// </summary>
		[XmlIgnore()]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public bool __VSpecified;

		[XmlAttributeAttribute(AttributeName="U", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="token")]
		[EditorBrowsable(EditorBrowsableState.Advanced)]
		public string __U;
		/// <summary>
		/// Only U has a property wrapper. Code sets the amount through __V and __VSpecified
		/// directly.
		/// </summary>
		[XmlIgnore()]
		public string U
		{
			get
			{
				return __U;
			}
			set
			{
				__U = value;
			}
		}

	}

}
