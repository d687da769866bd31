/*
 * Typed ArrayList of CS items. The hiding overloads add and read CS items without casts at the
 * call site.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class CSCollection : ArrayList
	{
		/// <summary>
		/// Returns the object it was given, so a caller can add an item and fill it in one
		/// expression. A null argument is stored as null.
		/// </summary>
		public new CS Add(CS obj)
		{
			base.Add(obj);
			return obj;
		}
		public new CS Add()
		{
			return Add(new CS());
		}

		public new void Insert(int index, CS obj)
		{
			base.Insert(index, obj);
		}
		public new void Remove(CS obj)
		{
			base.Remove(obj);
		}

		/// <summary>
		/// The getter casts each item. An item of another type, put in through a plain ArrayList
		/// reference, throws InvalidCastException here.
		/// </summary>
		public new CS this[int index]
		{
			get
			{
				return (CS)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
