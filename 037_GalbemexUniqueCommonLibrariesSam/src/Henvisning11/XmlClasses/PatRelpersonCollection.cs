/*
 * Keeps PatRelperson objects in an ArrayList subclass that adds typed Add, Insert, Remove and
 * indexer members. The untyped ArrayList members are still reachable, so the list cannot prevent
 * other object types from being stored.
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
	public class PatRelpersonCollection : ArrayList {
		
		/// <summary>
		/// Appends obj and returns the same reference. Null and duplicates are accepted.
		/// </summary>
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson Add(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson obj) {
			base.Add(obj);
			return obj;
		}
		
		/// <summary>
		/// Creates a blank PatRelperson, appends it through the typed Add, and returns it so the
		/// caller can set its fields.
		/// </summary>
		public Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson Add() {
			return this.Add(new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson());
		}
		
		/// <summary>
		/// Valid indexes run from 0 to Count inclusive. ArrayList throws
		/// ArgumentOutOfRangeException for any other index.
		/// </summary>
		public void Insert(int index, Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson obj) {
			base.Insert(index, obj);
		}
		
		/// <summary>
		/// Removes the first entry equal to obj, which means the same reference because
		/// PatRelperson does not override Equals. An absent object changes nothing.
		/// </summary>
		public void Remove(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson obj) {
			base.Remove(obj);
		}
		
		/// <summary>
		/// The cast in the getter throws InvalidCastException if a non-PatRelperson was stored
		/// through the base ArrayList members. A stored null comes back as null.
		/// </summary>
		public new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson this[int index] {
			get {
				return ((Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses.PatRelperson)(base[index]));
			}
			set {
				base[index] = value;
			}
		}
	}
}
