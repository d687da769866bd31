/*
 * Gives the ArrayList base TeleCom-typed Add, Insert, Remove and indexer members, and Person holds
 * its TeleCom elements in one of these.
 */
using System.Collections;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses 

{
	[System.Serializable()]
	[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
	public class TeleComCollection : System.Collections.ArrayList
	{
		public TeleCom Add(TeleCom obj)
		{
			base.Add(obj);
			return obj;
		}

		/// <summary>
		/// Appends a new TeleCom and returns it for the caller to fill.
		/// </summary>
		public TeleCom Add()
		{
			return Add(new TeleCom());
		}
		public void Insert(int index, TeleCom obj)
		{
			base.Insert(index, obj);
		}

		public void Remove(TeleCom obj)
		{
			base.Remove(obj);
		}

		public new TeleCom this[int index]
		{
			// The cast means a non-TeleCom item added through ArrayList's own methods throws here.
			get { return (TeleCom) base[index]; }
			set { base[index] = value; }
		}
	}
}
