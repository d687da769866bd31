/*
 * Typed list wrappers over the non-generic ArrayList, one per element kind used by the referral
 * message classes, so callers can add, insert, remove and index items without casting. Each class
 * hides the base Add and indexer with new members that take or return the element type, and adds
 * typed Insert and Remove overloads that forward to the base list. Hiding is not overriding, so
 * code that holds one of these lists as ArrayList or IList reaches the untyped base members and
 * can store any object. The typed indexer then throws InvalidCastException when it reads such an
 * item back.
 */
using System;
using System.ComponentModel;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class ParorendeForesattCollection : System.Collections.ArrayList  {
		/// <summary>
		/// Appends obj through ArrayList.Add, drops the index that call returns and hands back the
		/// same reference, so a caller can add an item and keep working on it in one expression; a
		/// null argument is appended as a null entry.
		/// </summary>
		public new ParorendeForesatt Add(ParorendeForesatt obj) {
			base.Add(obj);
			return obj;
		}
/// <summary>
/// Creates a default ParorendeForesatt, appends it through the typed Add and returns it, so the
/// empty element is already in the list at index Count - 1 while the caller fills in its fields.
/// </summary>
public ParorendeForesatt Add() {
			return  Add( new ParorendeForesatt() );
		}
		/// <summary>
		/// Typed overload beside the inherited Insert(int, object). The index must lie in 0..Count:
		/// with 2 items, Insert(2, x) puts x last, while Insert(3, x) makes the base call throw
		/// ArgumentOutOfRangeException.
		/// </summary>
		public void Insert(int index, ParorendeForesatt obj) {
			base.Insert(index, obj);
		}
		/// <summary>
		/// Removes only the first element equal to obj by Equals; if nothing matches, the list is
		/// left unchanged and no exception is raised.
		/// </summary>
		public void Remove(ParorendeForesatt obj) {
			base.Remove(obj);
		}
		/// <summary>
		/// Hides the object indexer. A read casts the stored element back to ParorendeForesatt, and
		/// an index outside 0..Count-1 throws ArgumentOutOfRangeException from the base list.
		/// </summary>
		public new ParorendeForesatt this[int index] {
			get {
				return (ParorendeForesatt)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern as ParorendeForesattCollection, typed to KontaktpersonHelsepersonell; the
	/// parameterless Add appends a default instance and returns it for filling in.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class KontaktpersonHelsepersonellCollection : System.Collections.ArrayList  {
		public new KontaktpersonHelsepersonell Add(KontaktpersonHelsepersonell obj) {
			base.Add(obj);
			return obj;
		}
public KontaktpersonHelsepersonell Add() {
			return  Add( new KontaktpersonHelsepersonell() );
		}
		public void Insert(int index, KontaktpersonHelsepersonell obj) {
			base.Insert(index, obj);
		}
		public void Remove(KontaktpersonHelsepersonell obj) {
			base.Remove(obj);
		}
		public new KontaktpersonHelsepersonell this[int index] {
			get {
				return (KontaktpersonHelsepersonell)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern, typed to AnsvarForRapport; elements are stored by reference, so changes made
	/// to a returned item show up in the list.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class AnsvarForRapportCollection : System.Collections.ArrayList  {
		public new AnsvarForRapport Add(AnsvarForRapport obj) {
			base.Add(obj);
			return obj;
		}
public AnsvarForRapport Add() {
			return  Add( new AnsvarForRapport() );
		}
		public void Insert(int index, AnsvarForRapport obj) {
			base.Insert(index, obj);
		}
		public void Remove(AnsvarForRapport obj) {
			base.Remove(obj);
		}
		public new AnsvarForRapport this[int index] {
			get {
				return (AnsvarForRapport)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// The element type is string, so there is no parameterless Add, and items go in only as
	/// complete values.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class LegemiddelinntakIDagCollection : System.Collections.ArrayList  {
		public new string Add(string obj) {
			base.Add(obj);
			return obj;
		}
		public void Insert(int index, string obj) {
			base.Insert(index, obj);
		}
		public void Remove(string obj) {
			base.Remove(obj);
		}
		public new string this[int index] {
			get {
				// A null entry comes back as null, while a non-string stored through the base
				// ArrayList throws InvalidCastException here.
				return (string)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern, typed to AssistertKommunikasjon, the element type that
	/// InfoAssistertKommunikasjon also holds singly.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class AssistertKommunikasjonCollection : System.Collections.ArrayList  {
		public new AssistertKommunikasjon Add(AssistertKommunikasjon obj) {
			base.Add(obj);
			return obj;
		}
public AssistertKommunikasjon Add() {
			return  Add( new AssistertKommunikasjon() );
		}
		public void Insert(int index, AssistertKommunikasjon obj) {
			base.Insert(index, obj);
		}
		public void Remove(AssistertKommunikasjon obj) {
			base.Remove(obj);
		}
		public new AssistertKommunikasjon this[int index] {
			get {
				return (AssistertKommunikasjon)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// The element type comes from the EPJ.EPJCave XmlClasses namespace, which this file does not
	/// import, so every member spells out the full name.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class AllerginotatCollection : System.Collections.ArrayList  {
		public new MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat Add(MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat obj) {
			base.Add(obj);
			return obj;
		}
public MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat Add() {
			return  Add( new MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat() );
		}
		public void Insert(int index, MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat obj) {
			base.Insert(index, obj);
		}
		public void Remove(MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat obj) {
			base.Remove(obj);
		}
		public new MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat this[int index] {
			get {
				return (MessageTools_v1.Messages.EPJ.EPJCave.XmlClasses.Allerginotat)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern, typed to PasientrelatertKontaktperson.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class PasientrelatertKontaktpersonCollection : System.Collections.ArrayList  {
		public new PasientrelatertKontaktperson Add(PasientrelatertKontaktperson obj) {
			base.Add(obj);
			return obj;
		}
public PasientrelatertKontaktperson Add() {
			return  Add( new PasientrelatertKontaktperson() );
		}
		public void Insert(int index, PasientrelatertKontaktperson obj) {
			base.Insert(index, obj);
		}
		public void Remove(PasientrelatertKontaktperson obj) {
			base.Remove(obj);
		}
		public new PasientrelatertKontaktperson this[int index] {
			get {
				return (PasientrelatertKontaktperson)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// A second list of plain strings built like LegemiddelinntakIDagCollection: it has the typed
	/// Add, Insert, Remove and indexer but no parameterless Add.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class LegemidlerUtdeltTilPasientCollection : System.Collections.ArrayList  {
		public new string Add(string obj) {
			base.Add(obj);
			return obj;
		}
		public void Insert(int index, string obj) {
			base.Insert(index, obj);
		}
		public void Remove(string obj) {
			base.Remove(obj);
		}
		public new string this[int index] {
			get {
				return (string)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Holds SendtDokument items. Each item created by the parameterless Add starts with its send
	/// date set to the creation time but not yet marked for output.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class SendtDokumentCollection : System.Collections.ArrayList  {
		public new SendtDokument Add(SendtDokument obj) {
			base.Add(obj);
			return obj;
		}
public SendtDokument Add() {
			return  Add( new SendtDokument() );
		}
		public void Insert(int index, SendtDokument obj) {
			base.Insert(index, obj);
		}
		public void Remove(SendtDokument obj) {
			base.Remove(obj);
		}
		public new SendtDokument this[int index] {
			get {
				return (SendtDokument)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Holds TilknyttetEnhet items; the parameterless Add appends one whose Kontaktenhet is still
	/// null until it is read or set.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class TilknyttetEnhetCollection : System.Collections.ArrayList  {
		public new TilknyttetEnhet Add(TilknyttetEnhet obj) {
			base.Add(obj);
			return obj;
		}
public TilknyttetEnhet Add() {
			return  Add( new TilknyttetEnhet() );
		}
		public void Insert(int index, TilknyttetEnhet obj) {
			base.Insert(index, obj);
		}
		public void Remove(TilknyttetEnhet obj) {
			base.Remove(obj);
		}
		public new TilknyttetEnhet this[int index] {
			get {
				return (TilknyttetEnhet)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// The element type comes from the EPJ.EPJJournalnotat XmlClasses namespace and is written out
	/// in full in each member.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class GenereltJournalnotatCollection : System.Collections.ArrayList  {
		public new MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat Add(MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat obj) {
			base.Add(obj);
			return obj;
		}
public MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat Add() {
			return  Add( new MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat() );
		}
		public void Insert(int index, MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat obj) {
			base.Insert(index, obj);
		}
		public void Remove(MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat obj) {
			base.Remove(obj);
		}
		public new MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat this[int index] {
			get {
				return (MessageTools_v1.Messages.EPJ.EPJJournalnotat.XmlClasses.GenereltJournalnotat)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern, typed to MedisinskDiagnose.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class MedisinskDiagnoseCollection : System.Collections.ArrayList  {
		public new MedisinskDiagnose Add(MedisinskDiagnose obj) {
			base.Add(obj);
			return obj;
		}
public MedisinskDiagnose Add() {
			return  Add( new MedisinskDiagnose() );
		}
		public void Insert(int index, MedisinskDiagnose obj) {
			base.Insert(index, obj);
		}
		public void Remove(MedisinskDiagnose obj) {
			base.Remove(obj);
		}
		public new MedisinskDiagnose this[int index] {
			get {
				return (MedisinskDiagnose)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2 {
	/// <summary>
	/// Same pattern, typed to Funksjonsbeskrivelse, and the last list in this set.
	/// </summary>
	[Serializable()]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	public class FunksjonsbeskrivelseCollection : System.Collections.ArrayList  {
		public new Funksjonsbeskrivelse Add(Funksjonsbeskrivelse obj) {
			base.Add(obj);
			return obj;
		}
public Funksjonsbeskrivelse Add() {
			return  Add( new Funksjonsbeskrivelse() );
		}
		public void Insert(int index, Funksjonsbeskrivelse obj) {
			base.Insert(index, obj);
		}
		public void Remove(Funksjonsbeskrivelse obj) {
			base.Remove(obj);
		}
		public new Funksjonsbeskrivelse this[int index] {
			get {
				return (Funksjonsbeskrivelse)base[index];
			}
			set {
				base[index] = value;
			}
		}
	};
}
