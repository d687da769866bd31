/*
 * Wraps the non-generic ArrayList with Ident-typed Add, Insert, Remove and indexer members, and
 * Person holds its repeated Ident elements in one of these.
 */
using System.Collections;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses 

{
	[System.Serializable()]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
	public class IdentCollection : System.Collections.ArrayList
	{
		public Ident Add(Ident obj)
		{
			base.Add(obj);
			return obj;
		}

		/// <summary>
		/// Appends a fresh Ident and returns it, so the caller can fill it in place.
		/// </summary>
		public Ident Add()
		{
			return Add(new Ident());
		}
		public void Insert(int index, Ident obj)
		{
			base.Insert(index, obj);
		}

		public void Remove(Ident obj)
		{
			base.Remove(obj);
		}

		public new Ident this[int index]
		{
			// The cast throws InvalidCastException if a non-Ident item was stored through
			// ArrayList's own object-typed methods.
			get { return (Ident) base[index]; }
			set { base[index] = value; }
		}
	}
}
