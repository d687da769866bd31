/*
 * Typed ArrayList of Takst items, which Behandling writes as repeated Takst elements.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class TakstCollection : ArrayList
	{
		/// <summary>
		/// Returns the added object for chaining. Entries are kept in insertion order, and that is
		/// the order of the Takst elements in the XML.
		/// </summary>
		public new Takst Add(Takst obj)
		{
			base.Add(obj);
			return obj;
		}
		public new Takst Add()
		{
			return Add(new Takst());
		}

		public new void Insert(int index, Takst obj)
		{
			base.Insert(index, obj);
		}
		public new void Remove(Takst obj)
		{
			base.Remove(obj);
		}

		/// <summary>
		/// The getter casts to Takst, so anything else stored through a plain ArrayList reference
		/// fails with InvalidCastException here.
		/// </summary>
		public new Takst this[int index]
		{
			get
			{
				return (Takst)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
