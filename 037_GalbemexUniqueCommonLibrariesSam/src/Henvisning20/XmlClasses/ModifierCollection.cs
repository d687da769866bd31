/*
 * Typed ArrayList for Modifier items: adds, inserts and removes go to the base list, and the
 * indexer casts entries back to Modifier.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class ModifierCollection : ArrayList
	{
		public Modifier Add(Modifier obj)
		{
			base.Add(obj);
			return obj;
		}
		public Modifier Add()
		{
			return Add(new Modifier());
		}
		public void Insert(int index, Modifier obj)
		{
			base.Insert(index, obj);
		}
		public void Remove(Modifier obj)
		{
			base.Remove(obj);
		}
		new public Modifier this[int index]
		{
			get
			{
				// Throws InvalidCastException for an entry of another type stored through the base
				// list's object overloads.
				return (Modifier)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
