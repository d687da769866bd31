/*
 * Typed ArrayList of CV items used for the diagnosis lists. It hides ArrayList members with
 * CV-typed overloads.
 */
#pragma warning disable 1591
using System;
using System.Collections;
using System.ComponentModel;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav.XmlClasses
{
	[Serializable]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class CVCollection : ArrayList
	{
		public new CV Add(CV obj)
		{
			base.Add(obj);
			return obj;
		}
		public new CV Add()
		{
			return Add(new CV());
		}

		public new void Insert(int index, CV obj)
		{
			base.Insert(index, obj);
		}
		/// <summary>
		/// This hides the object overload. Code holding the list as an ArrayList calls base Remove
		/// directly, with no type check.
		/// </summary>
		public new void Remove(CV obj)
		{
			base.Remove(obj);
		}

		public new CV this[int index]
		{
			get
			{
				return (CV)base[index];
			}
			set
			{
				base[index] = value;
			}
		}
	}
}
