/*
 * Two typed wrappers over ArrayList, one for Consent items and one for Diagnosis items, each with
 * add, insert, remove and a typed indexer that casts on read.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class ConsentCollection : ArrayList
	{
		public Consent Add(Consent obj)
		{
			base.Add(obj);
			return obj;
		}
		/// <summary>
		/// Creates a new Consent, appends it through the typed Add and returns it for the caller to
		/// populate.
		/// </summary>
		public Consent Add()
		{
			return Add(new Consent());
		}
		public void Insert(int index, Consent obj)
		{
			base.Insert(index, obj);
		}
		public void Remove(Consent obj)
		{
			base.Remove(obj);
		}
		new public Consent this[int index]
		{
			get
			{
				// Null entries read back as null, and a non-Consent entry makes the cast throw
				// InvalidCastException.
				return (Consent)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class DiagnosisCollection : ArrayList
	{
		public Diagnosis Add(Diagnosis obj)
		{
			base.Add(obj);
			return obj;
		}
		public Diagnosis Add()
		{
			return Add(new Diagnosis());
		}
		public void Insert(int index, Diagnosis obj)
		{
			base.Insert(index, obj);
		}
		/// <summary>
		/// Removes only the first matching entry and does nothing when no entry matches.
		/// </summary>
		public void Remove(Diagnosis obj)
		{
			base.Remove(obj);
		}
		new public Diagnosis this[int index]
		{
			get
			{
				return (Diagnosis)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
