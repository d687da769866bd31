/*
 * Defines the XmlSerializer classes for a request, its response, five fault shapes, and the nested
 * deduction, period, user and code-table types they contain. Each class keeps its XML data in
 * public fields whose names start with two underscores and carry the element attributes. The
 * same-named public properties are marked XmlIgnore and only read or write those fields. Most
 * reference-type getters create an empty child object on first read, so reading one is enough to
 * make that element appear in the next serialized output. Value-type fields pair with a Specified
 * flag that only the property setters raise, and repeated elements sit in typed ArrayList
 * subclasses.
 */
using System;
using System.Xml.Serialization;
using System.Collections;
using System.Xml;
using System.Runtime.InteropServices;
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest.XmlClasses
{
	/// <summary>
	/// Wraps a single list of strings so it serializes as repeated ytelsestypeKodeListe elements
	/// directly inside the ytelsesfilter element. Every member below forwards to the lazily created
	/// collection property, so none of them meets a null list.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Ytelsesfilter")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Ytelsesfilter {
		/// <summary>
		/// The attribute sits on a collection field, so XmlSerializer writes one
		/// ytelsestypeKodeListe element per string with no wrapper element around them.
		/// IsNullable=false means a null field is left out entirely.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="ytelsestypeKodeListe", Type=typeof(string), IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public ytelsestypeKodeListeCollection __ytelsestypeKodeListeCollection;
		/// <summary>
		/// DispId -4 is the COM DISPID_NEWENUM slot, which lets COM clients enumerate the strings.
		/// It goes through the property, so calling it on a fresh instance enumerates a newly
		/// created empty list instead of failing.
		/// </summary>
		[DispId(-4)]
		public System.Collections.IEnumerator GetEnumerator() {
			return this.ytelsestypeKodeListeCollection.GetEnumerator();
		}

		/// <summary>
		/// Appends through the forwarded collection and hands back whatever that collection's Add
		/// returns.
		/// </summary>
		public string Add(string obj) {
			return this.ytelsestypeKodeListeCollection.Add(obj);
		}

		/// <summary>
		/// Read-only here: an entry can only be replaced by removing and adding, or through the
		/// collection property itself.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public string this[int index] {
			get {
				return this.ytelsestypeKodeListeCollection[index];
			}
		}

		/// <summary>
		/// Gives 0 on a new filter, after the property read has created the empty list.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public int Count {
			get {
				return this.ytelsestypeKodeListeCollection.Count;
			}
		}

		/// <summary>
		/// Empties the list but keeps the same collection instance, so references taken earlier
		/// from the collection property still point at it.
		/// </summary>
		public void Clear() {
			this.ytelsestypeKodeListeCollection.Clear();
		}

		/// <summary>
		/// Reads the string at index first so it can be returned, then asks the collection to
		/// remove that value.
		/// </summary>
		public string Remove(int index) {
			string item = this.ytelsestypeKodeListeCollection[index];
			this.ytelsestypeKodeListeCollection.Remove(item);
			return item;
		}

		/// <summary>
		/// Removal by value is handed unchanged to the collection.
		/// </summary>
		public void Remove(object obj) {
			this.ytelsestypeKodeListeCollection.Remove(obj);
		}

		/// <summary>
		/// The getter creates the collection on first read and stores it in the serialized field.
		/// Assigning null resets it, and the next read creates a new empty one.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public ytelsestypeKodeListeCollection ytelsestypeKodeListeCollection {
			get {
				if (__ytelsestypeKodeListeCollection == null) {
					__ytelsestypeKodeListeCollection = new ytelsestypeKodeListeCollection();
				}
				return this.__ytelsestypeKodeListeCollection;
			}
			set {
				this.__ytelsestypeKodeListeCollection = value;
			}
		}

	}

	/// <summary>
	/// Request payload. Three of its four properties create their child object on first read, while
	/// hjemmelshaverKode stays null until assigned. Any field still null at write time is left out,
	/// because each attribute sets IsNullable=false.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="FinnUtbetalingListeRequest")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class FinnUtbetalingListeRequest {
		/// <summary>
		/// The element type is Bruker2, a different type from the Bruker class declared further
		/// down.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="bruker", Type=typeof(Bruker2), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Bruker2 __bruker;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="hjemmelshaverKode", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __hjemmelshaverKode;
		/// <summary>
		/// Once this field is non-null, even a filter with no strings is written as an empty
		/// ytelsesfilter element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="ytelsesfilter", Type=typeof(Ytelsesfilter), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Ytelsesfilter __ytelsesfilter;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="posteringsperiodefilter", Type=typeof(Periode2), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Periode2 __posteringsperiodefilter;
		/// <summary>
		/// On a request built in code, reading bruker creates an empty Bruker2. Even a read-only
		/// check therefore adds a bruker element to the next serialized output.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public Bruker2 bruker {
			get {
				if (__bruker == null) {
					__bruker = new Bruker2();
				}
				return this.__bruker;
			}
			set {
				this.__bruker = value;
			}
		}

		/// <summary>
		/// Plain pass-through with no default. Unlike the other three, a request whose code is
		/// never set serializes with no hjemmelshaverKode element.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public string hjemmelshaverKode {
			get {
				return this.__hjemmelshaverKode;
			}
			set {
				this.__hjemmelshaverKode = value;
			}
		}

		/// <summary>
		/// Same lazy pattern as bruker. A chain such as request.ytelsesfilter.Add(code) works on a
		/// new request because the filter and its list are both created on demand.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public Ytelsesfilter ytelsesfilter {
			get {
				if (__ytelsesfilter == null) {
					__ytelsesfilter = new Ytelsesfilter();
				}
				return this.__ytelsesfilter;
			}
			set {
				this.__ytelsesfilter = value;
			}
		}

		/// <summary>
		/// Lazily creates a Periode2, which is a different type from the Periode class in this
		/// namespace.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public Periode2 posteringsperiodefilter {
			get {
				if (__posteringsperiodefilter == null) {
					__posteringsperiodefilter = new Periode2();
				}
				return this.__posteringsperiodefilter;
			}
			set {
				this.__posteringsperiodefilter = value;
			}
		}

	}

	/// <summary>
	/// Empty subclass that gives Utvidelse its own XML type name under the response. All its
	/// content travels through the inherited any-attribute and any-element arrays.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="FinnUtbetalingListeUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class FinnUtbetalingListeUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// Response payload: a plain string id, a repeated list of Utbetaling items and an extension
	/// element. The list and the extension are created on first read, like the request's children.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="FinnUtbetalingListeResponse")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class FinnUtbetalingListeResponse {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="forespurtBrukerId", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __forespurtBrukerId;
		/// <summary>
		/// Type=typeof(Utbetaling) on a collection field makes each item its own utbetalingListe
		/// element with no wrapper. An empty or null list therefore produces no utbetalingListe
		/// elements at all.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utbetalingListe", Type=typeof(Utbetaling), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public UtbetalingCollection __utbetalingListeCollection;
		/// <summary>
		/// Once this is non-null, even an extension with no content is written as an utvidelse
		/// element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(FinnUtbetalingListeUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public FinnUtbetalingListeUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public string forespurtBrukerId {
			get {
				return this.__forespurtBrukerId;
			}
			set {
				this.__forespurtBrukerId = value;
			}
		}

		/// <summary>
		/// Returns the same collection on every read until it is replaced, so items added through
		/// the returned reference are the ones serialized.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public UtbetalingCollection utbetalingListeCollection {
			get {
				if (__utbetalingListeCollection == null) {
					__utbetalingListeCollection = new UtbetalingCollection();
				}
				return this.__utbetalingListeCollection;
			}
			set {
				this.__utbetalingListeCollection = value;
			}
		}

		/// <summary>
		/// Reading this to test for extra content creates the empty extension, which adds an
		/// utvidelse element on the next write. Inspect the __utvidelse field instead when that
		/// matters.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public FinnUtbetalingListeUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new FinnUtbetalingListeUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}

	}

	/// <summary>
	/// Common shape for the fault details: five optional string elements, each left out when null.
	/// The subclasses below add no members and differ only in their XML type name.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="StelvioFault")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class StelvioFault {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="errorMessage", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __errorMessage;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="errorSource", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __errorSource;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="errorType", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __errorType;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="rootCause", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __rootCause;
		/// <summary>
		/// Kept as a raw string, so no date parsing or time-zone conversion happens on read or
		/// write.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="dateTimeStamp", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __dateTimeStamp;
		[System.Xml.Serialization.XmlIgnore()]
		public string errorMessage {
			get {
				return this.__errorMessage;
			}
			set {
				this.__errorMessage = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string errorSource {
			get {
				return this.__errorSource;
			}
			set {
				this.__errorSource = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string errorType {
			get {
				return this.__errorType;
			}
			set {
				this.__errorType = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string rootCause {
			get {
				return this.__rootCause;
			}
			set {
				this.__rootCause = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string dateTimeStamp {
			get {
				return this.__dateTimeStamp;
			}
			set {
				this.__dateTimeStamp = value;
			}
		}

	}

	/// <summary>
	/// One of five empty subclasses. Each name selects a distinct XML type while reusing the five
	/// StelvioFault elements unchanged.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="BrukerIkkeFunnet")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class BrukerIkkeFunnet : StelvioFault {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="IngenTilgangTilEnEllerFlereYtelser")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class IngenTilgangTilEnEllerFlereYtelser : StelvioFault {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="UgyldigDato")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class UgyldigDato : StelvioFault {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="UgyldigKombinasjonBrukerIdOgBrukertype")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class UgyldigKombinasjonBrukerIdOgBrukertype : StelvioFault {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="BaksystemIkkeTilgjengelig")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class BaksystemIkkeTilgjengelig : StelvioFault {
	}

	/// <summary>
	/// Typed wrapper over ArrayList whose added members take and return Ytelseskomponent. The
	/// inherited ArrayList.Add(object) and other untyped members stay callable. An item of another
	/// type added that way makes the typed indexer throw InvalidCastException when it is read.
	/// </summary>
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class YtelseskomponentCollection : System.Collections.ArrayList {
		/// <summary>
		/// Returns the same instance it was given, so a caller can add an item and keep configuring
		/// it in one expression.
		/// </summary>
		public Ytelseskomponent Add(Ytelseskomponent obj) {
			base.Add(obj);
			return obj;
		}

		/// <summary>
		/// Creates a default item, appends it and returns it so it can be filled in place.
		/// </summary>
		public Ytelseskomponent Add() {
			return this.Add(new Ytelseskomponent());
		}

		/// <summary>
		/// Index must lie between 0 and Count inclusive, as ArrayList.Insert requires; otherwise it
		/// throws ArgumentOutOfRangeException.
		/// </summary>
		public void Insert(int index, Ytelseskomponent obj) {
			base.Insert(index, obj);
		}

		/// <summary>
		/// Removes the first element that ArrayList.Remove finds equal to obj, and does nothing if
		/// none matches.
		/// </summary>
		public void Remove(Ytelseskomponent obj) {
			base.Remove(obj);
		}

		/// <summary>
		/// Hides the ArrayList object indexer with a casting one. The setter stores the value as
		/// given, so only the typed parameter guards what goes in.
		/// </summary>
		public new Ytelseskomponent this[int index] {
			get {
				return ((Ytelseskomponent)(base[index]));
			}
			set {
				base[index] = value;
			}
		}

	}

	/// <summary>
	/// Same typed-ArrayList pattern as YtelseskomponentCollection, for Ytelse items.
	/// </summary>
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class YtelseCollection : System.Collections.ArrayList {
		public Ytelse Add(Ytelse obj) {
			base.Add(obj);
			return obj;
		}

		public Ytelse Add() {
			return this.Add(new Ytelse());
		}

		public void Insert(int index, Ytelse obj) {
			base.Insert(index, obj);
		}

		public void Remove(Ytelse obj) {
			base.Remove(obj);
		}

		public new Ytelse this[int index] {
			get {
				return ((Ytelse)(base[index]));
			}
			set {
				base[index] = value;
			}
		}

	}

	/// <summary>
	/// Same typed-ArrayList pattern, for Trekk items.
	/// </summary>
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class TrekkCollection : System.Collections.ArrayList {
		public Trekk Add(Trekk obj) {
			base.Add(obj);
			return obj;
		}

		public Trekk Add() {
			return this.Add(new Trekk());
		}

		public void Insert(int index, Trekk obj) {
			base.Insert(index, obj);
		}

		public void Remove(Trekk obj) {
			base.Remove(obj);
		}

		public new Trekk this[int index] {
			get {
				return ((Trekk)(base[index]));
			}
			set {
				base[index] = value;
			}
		}

	}

	/// <summary>
	/// Same pattern for Trekkomponent. Trekk uses it to hold its repeated trekkomponentListe
	/// elements.
	/// </summary>
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class TrekkomponentCollection : System.Collections.ArrayList {
		public Trekkomponent Add(Trekkomponent obj) {
			base.Add(obj);
			return obj;
		}

		public Trekkomponent Add() {
			return this.Add(new Trekkomponent());
		}

		public void Insert(int index, Trekkomponent obj) {
			base.Insert(index, obj);
		}

		public void Remove(Trekkomponent obj) {
			base.Remove(obj);
		}

		public new Trekkomponent this[int index] {
			get {
				return ((Trekkomponent)(base[index]));
			}
			set {
				base[index] = value;
			}
		}

	}

	/// <summary>
	/// Code and decode string pair inherited by Trekktype, Trekkomponenttype and Ytelsestype. Both
	/// strings are optional and omitted when null.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Kodetabell")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Kodetabell {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="kode", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __kode;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="dekode", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __dekode;
		[System.Xml.Serialization.XmlIgnore()]
		public string kode {
			get {
				return this.__kode;
			}
			set {
				this.__kode = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string dekode {
			get {
				return this.__dekode;
			}
			set {
				this.__dekode = value;
			}
		}

	}

	/// <summary>
	/// Abstract base for every extension element, with no fixed members. On read, XmlSerializer
	/// puts any attributes and child elements it could not map into the two arrays, and on write it
	/// emits them back out.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Utvidelse")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public abstract class Utvidelse {
		/// <summary>
		/// Holds the extra attributes of the utvidelse element and writes them back as attributes.
		/// </summary>
		[System.Xml.Serialization.XmlAnyAttributeAttribute()]
		public System.Xml.XmlAttribute[] AnyAttr;
		/// <summary>
		/// Holds unmapped child elements. To add content when writing, assign XmlElement objects
		/// created from an XmlDocument.
		/// </summary>
		[System.Xml.Serialization.XmlAnyElementAttribute()]
		public System.Xml.XmlElement[] Any;
	}

	/// <summary>
	/// Empty subclass so that the extension under Trekktype has its own XML type name.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="TrekktypeUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class TrekktypeUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// Adds an extension element to the inherited kode and dekode strings.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Trekktype")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Trekktype : Kodetabell {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(TrekktypeUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TrekktypeUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public TrekktypeUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new TrekktypeUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}

	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="TrekkomponentUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class TrekkomponentUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// Unlike the other code-table types, its extension is typed as object rather than as an
	/// Utvidelse subclass.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Trekkomponenttype")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Trekkomponenttype : Kodetabell {
		/// <summary>
		/// The declared type is object and the attribute names no Type, so whatever is assigned is
		/// serialized by its runtime type. That type must be one the serializer knows. There is no
		/// lazy default, so the property returns null until it is set.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public object __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public object utvidelse {
			get {
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}

	}

	/// <summary>
	/// One deduction component: an optional amount, a type and an extension.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Trekkomponent")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Trekkomponent {
		/// <summary>
		/// A double is never null, so on its own it would always be written; the flag below decides
		/// instead.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="bruttobelop", IsNullable=false, DataType="double")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public double __bruttobelop;
		/// <summary>
		/// XmlSerializer treats a member named like the field plus Specified as that field's
		/// switch. When false, bruttobelop is left out on write, and reading XML that contains the
		/// element sets it true.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __bruttobelopSpecified;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="trekkomponenttype", Type=typeof(Trekkomponenttype), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Trekkomponenttype __trekkomponenttype;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(TrekkomponentUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TrekkomponentUtvidelse1 __utvidelse;
		/// <summary>
		/// The getter returns 0 both when the amount was never set and when the XML lacked it.
		/// Check __bruttobelopSpecified to tell either case apart from a real 0.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public double bruttobelop {
			get {
				return this.__bruttobelop;
			}
			set {
				this.__bruttobelop = value;
				// Any assignment, including 0, raises the flag. A new Trekkomponent writes no
				// bruttobelop element, but after bruttobelop = 0 it writes
				// <bruttobelop>0</bruttobelop>.
				this.__bruttobelopSpecified = true;
			}
		}

		/// <summary>
		/// Reading creates a Trekkomponenttype whose kode, dekode and utvidelse are all null, so it
		/// is written as an empty trekkomponenttype element.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public Trekkomponenttype trekkomponenttype {
			get {
				if (__trekkomponenttype == null) {
					__trekkomponenttype = new Trekkomponenttype();
				}
				return this.__trekkomponenttype;
			}
			set {
				this.__trekkomponenttype = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public TrekkomponentUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new TrekkomponentUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}

	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="TrekkUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class TrekkUtvidelse1 : Utvidelse {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="PeriodeUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class PeriodeUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// Date range with an optional start and end. Each DateTime field has its own Specified flag,
	/// and both the plain and the Utc property write into that same field.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Periode")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Periode {
		/// <summary>
		/// DataType="date" makes XmlSerializer write only the date part, so any time of day stored
		/// here is dropped on output.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="fom", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __fom;
		/// <summary>
		/// Stays false until fom or fomUtc is set, or until the XML supplies a fom element. While
		/// false, the element is omitted whatever __fom holds.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __fomSpecified;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="tom", IsNullable=false, DataType="date")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public System.DateTime __tom;
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public bool __tomSpecified;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(PeriodeUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public PeriodeUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public System.DateTime fom {
			get {
				return this.__fom;
			}
			set {
				this.__fom = value;
				this.__fomSpecified = true;
			}
		}

		/// <summary>
		/// Both directions convert through the machine's local time zone. ToUniversalTime treats an
		/// Unspecified Kind as local, and ToLocalTime treats it as UTC.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public System.DateTime fomUtc {
			get {
				return this.__fom.ToUniversalTime();
			}
			set {
				// Example: on a UTC−5 machine, assigning midnight UTC stores 19:00 local on the
				// previous day. Since only the date part is written, the fom element then shows
				// the earlier day.
				this.__fom = value.ToLocalTime();
				this.__fomSpecified = true;
			}
		}

		/// <summary>
		/// Same pattern as fom: every assignment marks tom as specified.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public System.DateTime tom {
			get {
				return this.__tom;
			}
			set {
				this.__tom = value;
				this.__tomSpecified = true;
			}
		}

		/// <summary>
		/// Same conversion as fomUtc, with the same shift in the written date when the local offset
		/// crosses midnight.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public System.DateTime tomUtc {
			get {
				return this.__tom.ToUniversalTime();
			}
			set {
				this.__tom = value.ToLocalTime();
				this.__tomSpecified = true;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public PeriodeUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new PeriodeUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}
		
		/// <summary>
		/// Seeds both dates with the current local time but leaves both flags false, so a new
		/// Periode still writes no fom or tom element.
		/// </summary>
		public Periode() {
			this.__fom = DateTime.Now;
			this.__tom = DateTime.Now;
		}
	}

	/// <summary>
	/// One deduction: a type, a period, repeated components and an extension. Each child is created
	/// on first read through its property.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Trekk")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Trekk {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="trekktype", Type=typeof(Trekktype), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Trekktype __trekktype;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="trekkperiode", Type=typeof(Periode), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public Periode __trekkperiode;
		/// <summary>
		/// Each Trekkomponent becomes its own trekkomponentListe element directly inside the trekk
		/// element, with no wrapper.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(ElementName="trekkomponentListe", Type=typeof(Trekkomponent), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TrekkomponentCollection __trekkomponentListeCollection;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(TrekkUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public TrekkUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public Trekktype trekktype {
			get {
				if (__trekktype == null) {
					__trekktype = new Trekktype();
				}
				return this.__trekktype;
			}
			set {
				this.__trekktype = value;
			}
		}

		/// <summary>
		/// A Trekk that only reads trekkperiode ends up writing a trekkperiode element with no
		/// dates in it, because the new Periode's flags are still false.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public Periode trekkperiode {
			get {
				if (__trekkperiode == null) {
					__trekkperiode = new Periode();
				}
				return this.__trekkperiode;
			}
			set {
				this.__trekkperiode = value;
			}
		}

		/// <summary>
		/// Items added through the returned collection are the ones serialized. Assigning null
		/// clears the field, and the next read starts a new empty list.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public TrekkomponentCollection trekkomponentListeCollection {
			get {
				if (__trekkomponentListeCollection == null) {
					__trekkomponentListeCollection = new TrekkomponentCollection();
				}
				return this.__trekkomponentListeCollection;
			}
			set {
				this.__trekkomponentListeCollection = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public TrekkUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new TrekkUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="UtbetalingUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class UtbetalingUtvidelse1 : Utvidelse {
	}

	[System.Xml.Serialization.XmlTypeAttribute(TypeName="BrukerUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class BrukerUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// User record with three optional strings and an extension. None of the strings has a default,
	/// so a new Bruker writes only what was assigned.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Bruker")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Bruker {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="brukerId", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __brukerId;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="brukertypeKode", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __brukertypeKode;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="navn", IsNullable=false, DataType="string")]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public string __navn;
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(BrukerUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public BrukerUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public string brukerId {
			get {
				return this.__brukerId;
			}
			set {
				this.__brukerId = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string brukertypeKode {
			get {
				return this.__brukertypeKode;
			}
			set {
				this.__brukertypeKode = value;
			}
		}

		[System.Xml.Serialization.XmlIgnore()]
		public string navn {
			get {
				return this.__navn;
			}
			set {
				this.__navn = value;
			}
		}

		/// <summary>
		/// Same lazy extension pattern as the other types: reading it is enough to add an utvidelse
		/// element to the output.
		/// </summary>
		[System.Xml.Serialization.XmlIgnore()]
		public BrukerUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new BrukerUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}
	}

	/// <summary>
	/// Empty subclass that gives the extension under Ytelsestype its own XML type name.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="YtelsestypeUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class YtelsestypeUtvidelse1 : Utvidelse {
	}

	/// <summary>
	/// Code-table entry that adds an extension of the type declared just above.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="Ytelsestype")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
	[Serializable()]
	public class Ytelsestype : Kodetabell {
		[System.Xml.Serialization.XmlElementAttribute(ElementName="utvidelse", Type=typeof(YtelsestypeUtvidelse1), IsNullable=false)]
		[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
		public YtelsestypeUtvidelse1 __utvidelse;
		[System.Xml.Serialization.XmlIgnore()]
		public YtelsestypeUtvidelse1 utvidelse {
			get {
				if (__utvidelse == null) {
					__utvidelse = new YtelsestypeUtvidelse1();
				}
				return this.__utvidelse;
			}
			set {
				this.__utvidelse = value;
			}
		}
	}

	/// <summary>
	/// Empty subclass whose only role is to give this extension its own XML type name.
	/// </summary>
	[System.Xml.Serialization.XmlTypeAttribute(TypeName="YtelseskomponenttypeUtvidelse1")]
	[System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always)][Serializable()]
	public class YtelseskomponenttypeUtvidelse1 : Utvidelse {
	}
}
