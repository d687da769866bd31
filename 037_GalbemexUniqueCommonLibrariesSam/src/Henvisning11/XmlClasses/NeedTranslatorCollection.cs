/*
 * Keeps NeedTranslator objects in an ArrayList subclass that adds typed Add, Insert, Remove and
 * indexer members. The inherited untyped ArrayList members stay public, so code that holds the
 * list as an ArrayList can still store other objects in it.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	using System.Xml.Serialization;
	using System;
	using System.Collections;
	using System.Xml.Schema;
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
	using System.ComponentModel;
	using System.CodeDom.Compiler;


	[Serializable]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	public class NeedTranslatorCollection : ArrayList {
		
		/// <summary>
		/// Appends obj and returns the same reference, so a caller can add and configure in one
		/// expression. Null and repeated instances are both accepted.
		/// </summary>
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator obj) {
			base.Add(obj);
			return obj;
		}
		
		/// <summary>
		/// Creates an empty NeedTranslator, appends it through the typed Add, and returns it for
		/// the caller to fill in.
		/// </summary>
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator Add() {
			return this.Add(new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator());
		}
		
		/// <summary>
		/// Index may run from 0 to Count inclusive. Outside that range ArrayList throws
		/// ArgumentOutOfRangeException.
		/// </summary>
		public void Insert(int index, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator obj) {
			base.Insert(index, obj);
		}
		
		/// <summary>
		/// Removes only the first match. NeedTranslator does not override Equals, so matching is by
		/// reference, and an item not in the list is ignored.
		/// </summary>
		public void Remove(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator obj) {
			base.Remove(obj);
		}
		
		/// <summary>
		/// new hides the object-typed indexer. The getter casts the stored item, so it throws
		/// InvalidCastException when a different type was stored through the base members.
		/// </summary>
		public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator this[int index] {
			get {
				return ((Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.NeedTranslator)(base[index]));
			}
			set {
				base[index] = value;
			}
		}
	}
}
