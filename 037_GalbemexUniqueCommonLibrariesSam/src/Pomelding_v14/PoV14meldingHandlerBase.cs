/*
 * Reads and writes the body of a family of v1.4 "Pomelding" messages by walking a tree of
 * XML-serializable classes through a stack of current targets inherited from MessageHandler.
 * Target* methods push an existing element and return what PushTarget reports; Add*Target methods
 * create an element, attach it to the parent found on the stack and push it; plain Add* and Get*
 * methods write or read the fields of the element the stack already exposes, without pushing.
 * GetNext* and TargetNext* walk repeating collections with an enumerator read from the parent.
 * Optional fields go with a paired Specified flag: writers set it only when a nullable argument
 * has a value, and readers that check it return null when it is unset. Legemiddel, cave,
 * journalnotat and metadata requests are forwarded to lazily created EPJ sub-handlers that are
 * given this handler's TargetStack, so both sides see the same current target.
 */
using System;
using System.Xml.Serialization;
using System.Collections.Generic;

using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;


namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14
{
	/// <summary>
	/// Abstract base for concrete v1.4 message handlers; subclasses supply only the message type
	/// and version, while every navigation, read and write method here works on whatever message
	/// tree the inherited target stack currently holds.
	/// </summary>
	public abstract class PoV14meldingHandlerBase : MessageHandler, IPomeldingHandlerBase
	{
		/// <summary>
		/// Identifies the concrete message kind; each subclass must return its own value, because
		/// the base class has no default.
		/// </summary>
		public abstract MessageType MessageType { get; }
		/// <summary>
		/// Version tag supplied by the subclass alongside MessageType; it plays no part in the
		/// navigation logic of this class.
		/// </summary>
		public abstract MessageVersion MessageVersion { get; }

		/// <summary>
		/// Backing field for EpjMessageHandler; it holds its own EPJLegemiddelHandler instance,
		/// separate from _epjLegemiddelHandler, though both are given the same TargetStack.
		/// </summary>
		private EPJLegemiddelHandler _epjMessageHandler = null;
		/// <summary>
		/// Backing field for EpjLegemiddelHandler; null until first use, and then reused for every
		/// legemiddel request made through this handler.
		/// </summary>
		private EPJLegemiddelHandler _epjLegemiddelHandler = null;
		/// <summary>
		/// Backing field for EpjCaveHandler; created on first access so that messages that never
		/// touch cave data never build the sub-handler.
		/// </summary>
		private EPJCaveHandler _epjCaveHandler = null;
		/// <summary>
		/// Backing field for EpjJournalnotatHandler; created on first access and kept for the
		/// lifetime of this handler instance.
		/// </summary>
		private EPJJournalnotatHandler _epjJournalnotatHandler = null;

		/// <summary>
		/// Exposed only through the IEPJMessageHandler interface and used for the GetMetaInfo and
		/// AddMetaInfo calls further down.
		/// </summary>
		private IEPJMessageHandler EpjMessageHandler
		{
			get
			{
				// Creates the sub-handler on first access only; TargetStack is assigned once here,
				// and later accesses return the same instance without assigning it again.
				if (_epjMessageHandler == null)
				{
					_epjMessageHandler = new EPJLegemiddelHandler();
					// Giving the sub-handler this handler's TargetStack is what lets an element
					// pushed there be seen by GetTarget calls here, and the other way round.
					_epjMessageHandler.TargetStack = TargetStack;
				}

				return _epjMessageHandler;
			}
		}

		/// <summary>
		/// Lazily created handler that receives every legemiddel-related call forwarded from this
		/// class, from the Legemidler target down to Forskrivningsinfo.
		/// </summary>
		private EPJLegemiddelHandler EpjLegemiddelHandler
		{
			get
			{
				if (_epjLegemiddelHandler == null)
				{
					_epjLegemiddelHandler = new EPJLegemiddelHandler();
					// Same stack hand-over as for the other sub-handlers, so legemiddel elements
					// pushed by the sub-handler sit on the stack this class reads.
					_epjLegemiddelHandler.TargetStack = TargetStack;
				}

				return _epjLegemiddelHandler;
			}
		}

		/// <summary>
		/// Lazily created handler for all cave and allergy calls; it shares the target stack in the
		/// same way as the other sub-handlers.
		/// </summary>
		private EPJCaveHandler EpjCaveHandler
		{
			get
			{
				if (_epjCaveHandler == null)
				{
					_epjCaveHandler = new EPJCaveHandler();
					// Assigned once at creation; after that the cave handler reads and pushes on
					// the same TargetStack that this handler uses.
					_epjCaveHandler.TargetStack = TargetStack;
				}

				return _epjCaveHandler;
			}
		}

		/// <summary>
		/// Lazily created handler for journal text and note calls; AddJournaltekst,
		/// GetNextJournaltekst and the Notater targets all go through it.
		/// </summary>
		private EPJJournalnotatHandler EpjJournalnotatHandler
		{
			get
			{
				if (_epjJournalnotatHandler == null)
				{
					_epjJournalnotatHandler = new EPJJournalnotatHandler();
					// The shared TargetStack lets AddJournaltekst attach text to a journalnotat
					// element that was pushed by an earlier call on this class.
					_epjJournalnotatHandler.TargetStack = TargetStack;
				}

				return _epjJournalnotatHandler;
			}
		}


		/// <summary>
		/// Supplies MessageHandler with the name of the XSLT resource for this message version; the
		/// string is returned as it stands and is resolved by the base class.
		/// </summary>
		protected override string XsltResourceName()
		{
			return "v1._4.PLO2html.xsl";
		}

		/// <summary>
		/// Supplies namespace prefix bindings for kith, fk1 and po; a new list is built on every
		/// call, so callers may change it without affecting later calls.
		/// </summary>
		protected override List<KeyValuePair<string, string>> ExtraNamespaces()
		{
			return new List<KeyValuePair<string, string>>() { new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"), new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"), new KeyValuePair<string, string>("po", "http://www.kith.no/xmlstds/po/poKomponent/2007-05-31") };
		}

		// Validates the message
		public void Validate()
		{
			// Validation is done by serializing with the flag argument set to true; the returned
			// result is discarded, so the call matters only for what SerializeMessage does or
			// throws.
			SerializeMessage(true);
		}




		// ----------------------------------
		// InformasjonOmForsendelsen methods
		// ----------------------------------
		public void TargetInformasjonOmForsendelsen()
		{
			// Looks up the element that owns the sending information through the
			// IInformasjonOmForsendelsenParent interface, so any message class implementing it can
			// be the current target.
			IInformasjonOmForsendelsenParent target = GetTarget<IInformasjonOmForsendelsenParent>();

			// Pushes the child even when it is null; this method returns nothing, so the result of
			// PushTarget is not passed back to the caller.
			PushTarget(target.InformasjonOmForsendelsen);
		}

		/// <summary>
		/// Reads the sending information on top of the stack; has_Foresporsel tells the caller
		/// whether GetForesporsel can be called, because that method throws when the request
		/// element is missing.
		/// </summary>
		public void GetInformasjonOmForsendelsen(out string forsendelsesstatus, out bool? forbeholdOmVideresending, out bool? svarPaaForesporsel, out bool has_Foresporsel)
		{
			InformasjonOmForsendelsen target = GetTarget<InformasjonOmForsendelsen>();

			// Both optional flags map to null when their Specified flag is unset, so "not stated"
			// stays distinct from false.
			forbeholdOmVideresending = target.__ForbeholdOmVideresendingSpecified ? target.__ForbeholdOmVideresending : null;
			svarPaaForesporsel = target.__SvarPaaForesporselSpecified ? target.__SvarPaaForesporsel : null;
			// The status is a coded CS value; only its code value is returned, not the code list
			// it belongs to.
			forsendelsesstatus = GetCSValue(target.__Forsendelsesstatus);
			// Reports only whether a Foresporsel element exists; its content is read separately
			// through GetForesporsel.
			has_Foresporsel = target.__Foresporsel != null;
		}

		/// <summary>
		/// Builds a new sending-information element and assigns it to the parent, replacing any
		/// element already held there rather than merging fields into it.
		/// </summary>
		public void AddInformasjonOmForsendelsen(string forsendelsesstatus, bool? forbeholdOmVideresending, bool? svarPaaForesporsel)
		{
		    IInformasjonOmForsendelsenParent target = GetTarget<IInformasjonOmForsendelsenParent>();

			InformasjonOmForsendelsen addTarget = new InformasjonOmForsendelsen();

			// The status is coded against the code list named code_7309_tjenestetype, so the
			// string must be a code from that list.
			CS forsendelsesstatusCS = GetCS(MessageCode.KithCode.code_7309_tjenestetype, forsendelsesstatus);
			addTarget.__Forsendelsesstatus = forsendelsesstatusCS;
			// A null argument leaves both the value and its Specified flag unset, so the
			// serializer omits the element; true or false is written with the flag.
			if (forbeholdOmVideresending != null)
			{
				addTarget.__ForbeholdOmVideresending = forbeholdOmVideresending.Value;
				addTarget.__ForbeholdOmVideresendingSpecified = true;
			}
			if (svarPaaForesporsel != null)
			{
				addTarget.__SvarPaaForesporsel = svarPaaForesporsel.Value;
				addTarget.__SvarPaaForesporselSpecified = true;
			}

			// Attached before the push, so the parent already holds the new element when later
			// calls find it on the stack.
			target.InformasjonOmForsendelsen = addTarget;

			// Pushed so that AddForesporsel, which looks for an InformasjonOmForsendelsen on the
			// stack, can attach the request to this element.
			PushTarget(addTarget);
		}


		// --------------------
		// Foresporsel methods
		// --------------------
		public void GetForesporsel(out string typeForesp, out string formaal, out string formaalKodeverk, out string hastegrad, out string typeJournalinfo, out string sporsmal, out string begrunnelse, out DateTime? fraDato, out DateTime? tilDato, out string refDokIdForesp)
		{
			// Requires an InformasjonOmForsendelsen on the stack, reached through
			// TargetInformasjonOmForsendelsen or AddInformasjonOmForsendelsen; the request itself
			// is never pushed.
			InformasjonOmForsendelsen info = GetTarget<InformasjonOmForsendelsen>();

			Foresporsel target = info.__Foresporsel;
			// A missing request raises MandatoryTagMissingException with the text "Forsendelsen"
			// instead of returning defaults; check has_Foresporsel first to avoid it.
			if (target == null)
				throw new MandatoryTagMissingException("Forsendelsen");

			// Three coded fields use fixed code lists and are returned as bare code values; the
			// purpose field alone also returns its code system.
			typeForesp = GetCVValue(target.__TypeForesp);
			formaal = GetCVValue(target.__Formaal);
			// The purpose code carries a caller-chosen code system, so its value and system are
			// read separately and must both be passed back when rewriting it.
			formaalKodeverk = GetCVKodeverk(target.__Formaal);
			hastegrad = GetCSValue(target.__Hastegrad);
			typeJournalinfo = GetCVValue(target.__TypeJournalinfo);
			sporsmal = target.Sporsmal;
			begrunnelse = target.Begrunnelse;
			// The dates come back as null when their Specified flag is unset, so an omitted period
			// bound is not confused with DateTime's default value.
			fraDato = target.__FraDatoSpecified ? target.__FraDato : null;
			tilDato = target.__TilDatoSpecified ? target.__TilDato : null;
			refDokIdForesp = target.RefDokIdForesp;
		}

		/// <summary>
		/// Creates the request and stores it on the InformasjonOmForsendelsen on top of the stack;
		/// it is not pushed, so the sending information stays the current target.
		/// </summary>
		public void AddForesporsel(string typeForesp, string formaal, string formaalKodeverk, string hastegrad, string typeJournalinfo, string sporsmal, string begrunnelse, DateTime? fraDato, DateTime? tilDato, string refDokIdForesp)
		{
			InformasjonOmForsendelsen info = GetTarget<InformasjonOmForsendelsen>();

			Foresporsel addTarget = new Foresporsel();

			// The request type is coded against the code list named code_9152, which the caller's
			// string must belong to.
			addTarget.__TypeForesp = GetCV(MessageCode.KithCode.code_9152_StandardiserteSporsmalVedrorendePasientsamhandling, typeForesp);

			// The purpose code is built by hand with __V as the value and __S as the code system,
			// because the code system comes from the caller and not from a fixed list.
			CV formaalCV = new CV();
			formaalCV.__V = formaal;
			formaalCV.__S = formaalKodeverk;
			addTarget.__Formaal = formaalCV;

			// Urgency is a CS using code_9067 and journal information type is a CV using
			// code_9066; both lists are fixed here, so callers pass only codes.
			addTarget.__Hastegrad = GetCS(MessageCode.KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);
			addTarget.__TypeJournalinfo = GetCV(MessageCode.KithCode.code_9066_KategoriIJournalInformasjon, typeJournalinfo);
			addTarget.Sporsmal = sporsmal;
			addTarget.Begrunnelse = begrunnelse;
			// Each period bound is written only when given; for example fraDato set and tilDato
			// null yields a start date and no end date element.
			if (fraDato != null)
			{
				addTarget.__FraDato = fraDato.Value;
				addTarget.__FraDatoSpecified = true;
			}

			if (tilDato != null)
			{
				addTarget.__TilDato = tilDato.Value;
				addTarget.__TilDatoSpecified = true;
			}

			addTarget.RefDokIdForesp = refDokIdForesp;


			// Assignment replaces any request already attached; there is only one Foresporsel slot
			// on the sending information.
			info.__Foresporsel = addTarget;

		}


		// --------------------------------
		// TilleggsopplysningPasient methods
		// --------------------------------
		public bool GetTilleggsopplysningPasient(out string sivilStatus, out bool? borAlene, out string sprak)
		{
			// Reached through an interface so that any parent holding supplementary patient
			// information can be the current target.
			ITilleggsopplysningPasientParent tilleggsopplysningPasientParent = GetTarget<ITilleggsopplysningPasientParent>();

			TilleggsopplysningPasient target = tilleggsopplysningPasientParent.TilleggsopplysningPasient;
			// An absent element sets every out value to null and returns false, so callers can
			// test the result before using the values.
			if (target == null) { sprak = null; borAlene = null; sivilStatus = null; return false; }

			// Marital status and language are coded CS values; only their code values are
			// returned.
			sivilStatus = GetCSValue(target.__SivilStatus);
			// Read only when the Specified flag is set, so an omitted element comes back as null.
			borAlene = target.__BorAleneSpecified ? target.__BorAlene : null;
			// The language code uses the same code list as the interpreter language in
			// AssistertKommunikasjon.
			sprak = GetCSValue(target.__Sprak);

			return true;
		}

		/// <summary>
		/// Creates the supplementary patient information and assigns it to the parent; it is not
		/// pushed, and an existing element is replaced.
		/// </summary>
		public void AddTilleggsopplysningPasient(string sivilStatus, bool? borAlene, string sprak)
		{
			ITilleggsopplysningPasientParent tilleggsopplysningPasientParent = GetTarget<ITilleggsopplysningPasientParent>();

			TilleggsopplysningPasient addTarget = new TilleggsopplysningPasient();

			// Marital status uses code_8724 and language uses code_3303; a null code is passed on
			// to GetCS as it stands.
			addTarget.__SivilStatus = GetCS(MessageCode.KithCode.code_8724_JuridiskSivilstatus, sivilStatus);
			// Lives alone is written only when the caller gives a value, so null leaves the
			// element out of the serialized message.
			if (borAlene != null)
			{
				addTarget.__BorAlene = borAlene.Value;
				addTarget.__BorAleneSpecified = true;
			}
			addTarget.__Sprak = GetCS(MessageCode.KithCode.code_3303_Spraak, sprak);

			tilleggsopplysningPasientParent.TilleggsopplysningPasient = addTarget;
		}


		// ---------------------------
		// ParorendeForesatt methods
		// ---------------------------
		public bool TargetNextParorendeForesatt()
		{
			// Called first so that, if the previous relative is still on top, it is removed before
			// the collection parent is looked up; this lets repeated calls step from one sibling
			// to the next.
			StepOutIfCurrentTargetTypeOf<ParorendeForesatt>();
			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();

			// The enumerator is read from the parent's Enum property and passed by reference, so
			// TargetNext can advance it and push the next item.
			System.Collections.IEnumerator enumerator = parent.ParorendeForesattCollectionEnum;
			// Returns TargetNext's result, which ends the caller's loop over the relatives in the
			// collection.
			return TargetNext(parent.ParorendeForesattCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the relative currently on top, as left there by TargetNextParorendeForesatt or
		/// AddParorendeForesatt.
		/// </summary>
		public void GetParorendeForesatt(out string slektskap, out string omsorgsfunksjon, out string merknad)
		{
			ParorendeForesatt target = GetTarget<ParorendeForesatt>();

			// Relationship and care function are coded CS values; the note is plain text and comes
			// back as it is stored.
			slektskap = GetCSValue(target.__Slektskap);
			omsorgsfunksjon = GetCSValue(target.__Omsorgsfunksjon);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Appends a new relative to the parent's collection and pushes it, so child elements can
		/// then be added under this relative.
		/// </summary>
		public void AddParorendeForesatt(string slektskap, string omsorgsfunksjon, string merknad)
		{
			IParorendeForesattCollectionParent target = GetTarget<IParorendeForesattCollectionParent>();

			ParorendeForesatt addTarget = new ParorendeForesatt();

			// Relationship uses code_9033 and care function code_9050; the note is stored without
			// any conversion.
			addTarget.__Slektskap = GetCS(MessageCode.KithCode.code_9033_Slektskap, slektskap);
			addTarget.__Omsorgsfunksjon = GetCS(MessageCode.KithCode.code_9050_Omsorgsfunksjon, omsorgsfunksjon);
			addTarget.__Merknad = merknad;

			// The collection is created on the first add, so a parent with no relatives keeps a
			// null collection and serializes without the element.
			if (target.ParorendeForesattCollection == null)
			{
				target.ParorendeForesattCollection = new System.Collections.ArrayList();
			}

			target.ParorendeForesattCollection.Add(addTarget);

			// After the push the relative is on top; TargetNextParorendeForesatt steps out of it
			// again through its StepOutIfCurrentTargetTypeOf call.
			PushTarget(addTarget);
		}


		// --------------------- 
		// KontaktpersonHelsepersonell methods
		// ---------------------
		public bool TargetNextKontaktpersonHelsepersonell()
		{
            // Steps out of a previous contact person first, so the collection parent lookup that
            // follows does not find that contact person on top instead.
            StepOutIfCurrentTargetTypeOf<KontaktpersonHelsepersonell>();
			IKontaktpersonHelsepersonellCollectionParent target = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();

			// Enumerator taken from the parent and advanced by TargetNext; the method returns
			// false once the collection has no more items.
			System.Collections.IEnumerator enumerator = target.KontaktpersonHelsepersonellCollectionEnum;
			return TargetNext(target.KontaktpersonHelsepersonellCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the only field this element exposes here, its note, from the contact person
		/// currently on top.
		/// </summary>
		public void GetKontaktpersonHelsepersonell(out string merknad)
		{
			KontaktpersonHelsepersonell target = GetTarget<KontaktpersonHelsepersonell>();

			merknad = target.__Merknad;
		}

		/// <summary>
		/// Appends a healthcare contact person holding only a note and pushes it, so nested data
		/// can be attached under it afterwards.
		/// </summary>
		public void AddKontaktpersonHelsepersonell(string merknad)
		{
			IKontaktpersonHelsepersonellCollectionParent target = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();

			KontaktpersonHelsepersonell addTarget = new KontaktpersonHelsepersonell();

			addTarget.__Merknad = merknad;

			// Lazily creates the ArrayList on the first add, keeping an empty collection null.
			if (target.KontaktpersonHelsepersonellCollection == null)
			{
				target.KontaktpersonHelsepersonellCollection = new System.Collections.ArrayList();
			}
			target.KontaktpersonHelsepersonellCollection.Add(addTarget);

			PushTarget(addTarget);
		}


		// ----------------------
		// AnsvarForRapport methods
		// ----------------------
		public bool TargetNextAnsvarForRapport()
		{
            // Steps out of the previous report-responsibility entry so repeated calls walk the
            // siblings under one parent.
            StepOutIfCurrentTargetTypeOf<AnsvarForRapport>();
			IAnsvarForRapportCollectionParent target = GetTarget<IAnsvarForRapportCollectionParent>();

			System.Collections.IEnumerator enumerator = target.AnsvarForRapportCollectionEnum;
			// TargetNext pushes the next entry when there is one; its boolean result tells the
			// caller whether to keep going.
			return TargetNext(target.AnsvarForRapportCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the entry currently on top; the relation type comes back as a bare code value
		/// without its code list.
		/// </summary>
		public void GetAnsvarForRapport(out DateTime? godkjentDato, out string typeRelasjon, out string merknad)
		{
			AnsvarForRapport target = GetTarget<AnsvarForRapport>();

			// The approval date is copied from the field into the nullable out value.
			godkjentDato = target.__GodkjentDato;
			typeRelasjon = GetCVValue(target.__TypeRelasjon);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Appends a report-responsibility entry to the parent's collection and pushes it.
		/// </summary>
		public void AddAnsvarForRapport(DateTime? godkjentDato, string typeRelasjon, string merknad)
		{
			IAnsvarForRapportCollectionParent target = GetTarget<IAnsvarForRapportCollectionParent>();

			AnsvarForRapport addTarget = new AnsvarForRapport();

			if (godkjentDato != null)
			{
				// The date is passed through GetDateTime before it is stored, and the Specified
				// flag is set only on this path.
				addTarget.__GodkjentDato = GetDateTime(godkjentDato.Value);
				addTarget.__GodkjentDatoSpecified = true;
			}
			// Relation type is coded against code_8254 as a CV.
			addTarget.__TypeRelasjon = GetCV(MessageCode.KithCode.code_8254_TypeRelasjon, typeRelasjon);
			addTarget.__Merknad = merknad;

			if (target.AnsvarForRapportCollection == null)
			{
				target.AnsvarForRapportCollection = new System.Collections.ArrayList();
			}
			target.AnsvarForRapportCollection.Add(addTarget);

			PushTarget(addTarget);
		}


		// ----------------------
		// SendtDokument methods
		// ----------------------
		public bool GetNextSendtDokument(out string opplysning, out bool jaNei, out DateTime? datoSendt, out string typeMottager, out string navnMottager, out string merknad)
		{
			// Walks the sent-document list one item per call; unlike the TargetNext* methods,
			// nothing is pushed, and the values are returned directly.
			ISendtDokumentCollectionParent parent = GetTarget<ISendtDokumentCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.SendDokumentCollectionEnum;
			// GetNext returns null at the end of the collection; that case returns false with
			// every out value cleared.
			SendtDokument target = GetNext<SendtDokument>(parent.SendDokumentCollection, ref enumerator);
			// jaNei has no null state, so the end of the list sets it to false like the other
			// defaults.
			if (target == null) {merknad = null; navnMottager = null; typeMottager = null; datoSendt = null; jaNei = false; opplysning = null; return false;}

			merknad = target.__Merknad;
			navnMottager = target.__NavnMottaker;
			typeMottager = GetCVValue(target.__TypeMottaker);
			// The sent date is returned only when flagged, otherwise null.
			datoSendt = target.__DatoSendtSpecified ? target.__DatoSendt : null;
			// An unflagged yes/no answer reads as false, so false and "not stated" look the same
			// to the caller.
			jaNei = target.__JaNeiSpecified ? target.__JaNei : false;
			opplysning = GetCVValue(target.__Opplysning);

			return true;
		}

		/// <summary>
		/// Appends a sent-document record to the parent's collection without pushing it, so the
		/// parent stays the current target for further adds.
		/// </summary>
		public void AddSendtDokument(string opplysning, bool jaNei, DateTime? datoSendt, string typeMottager, string navnMottager, string merknad)
		{
			ISendtDokumentCollectionParent target = GetTarget<ISendtDokumentCollectionParent>();

			SendtDokument addTarget = new SendtDokument();

			// Document type uses code_8329 and recipient type code_8330, both as CV values.
			addTarget.__Opplysning = GetCV(MessageCode.KithCode.code_8329_Dokumenttype, opplysning);
			addTarget.__JaNei = jaNei;
			// jaNei is a plain bool, so it is always marked as specified and is always serialized.
			addTarget.__JaNeiSpecified = true;
			if (datoSendt != null)
			{
				// The sent date passes through GetDateTime and is flagged only when supplied.
				addTarget.__DatoSendt = GetDateTime(datoSendt.Value);
				addTarget.__DatoSendtSpecified = true;
			}
			addTarget.__TypeMottaker = GetCV(MessageCode.KithCode.code_8330_Adressat, typeMottager);
			addTarget.__NavnMottaker = navnMottager;
			addTarget.__Merknad = merknad;

			// The parent exposes this collection as SendDokumentCollection; it is created on the
			// first add.
			if (target.SendDokumentCollection == null)
			{
				target.SendDokumentCollection = new System.Collections.ArrayList();
			}
			target.SendDokumentCollection.Add(addTarget);
		}


		// ---------------------------
		// EksisterendeTjeneste methods
		// ---------------------------
		public bool GetNextEksisterendeTjeneste(out string iPlosTjenestetype, out string betegnelseTjeneste, out bool privatTjeneste, out string tjenestenLevertAv, out string opplysningerOmTjenesten, out string antallEnheter, out string enhet, out DateTime? startDato, out DateTime? sluttDato, out string merknad)
		{
			// Walks existing services one per call without pushing, and returns all their fields
			// through out values.
			IEksisterendeTjenesteCollectionParent target = GetTarget<IEksisterendeTjenesteCollectionParent>();

			System.Collections.IEnumerator enumerator = target.EksisterendeTjenesteCollectionEnum;
			EksisterendeTjeneste nextTarget = GetNext<EksisterendeTjeneste>(target.EksisterendeTjenesteCollection, ref enumerator);
			// End of the collection: every reference output is null, privatTjeneste is false, and
			// the method returns false.
			if (nextTarget == null) {merknad = null; sluttDato = null; startDato = null; enhet = null; antallEnheter = null; opplysningerOmTjenesten = null; tjenestenLevertAv = null; privatTjeneste = false; betegnelseTjeneste = null; iPlosTjenestetype = null; return false;}

			merknad = nextTarget.__Merknad;
			// Start and end dates are returned only when their Specified flags are set.
			sluttDato = nextTarget.__SluttdatoSpecified ? nextTarget.__Sluttdato : null;
			startDato = nextTarget.__StartdatoSpecified ? nextTarget.__Startdato : null;
			enhet = nextTarget.__Enhet;
			// The unit count is stored as a decimal and returned as a string through GetDecimal,
			// or null when it was never flagged.
			antallEnheter = nextTarget.__AntallEnheterSpecified ? GetDecimal(nextTarget.__AntallEnheter) : null;
			opplysningerOmTjenesten = nextTarget.__OpplysningerOmTjenesten;
			tjenestenLevertAv = nextTarget.__TjenestenLevertAv;
			// An unflagged private-service flag reads as false.
			privatTjeneste = nextTarget.__PrivatTjenesteSpecified ? nextTarget.__PrivatTjeneste : false;
			betegnelseTjeneste = nextTarget.__BetegnelseTjeneste;
			// The service type is returned as a bare code value from its CV.
			iPlosTjenestetype = GetCVValue(nextTarget.__IPLOStjenestetype);

			return true;
		}

		/// <summary>
		/// Appends an existing-service record to the parent's collection; it is not pushed.
		/// </summary>
		public void AddEksisterendeTjeneste(string iPlosTjenestetype, string betegnelseTjeneste, bool privatTjeneste, string tjenestenLevertAv, string opplysningerOmTjenesten, string antallEnheter, string enhet, DateTime? startDato, DateTime? sluttDato, string merknad)
		{
			IEksisterendeTjenesteCollectionParent target = GetTarget<IEksisterendeTjenesteCollectionParent>();

			EksisterendeTjeneste addTarget = new EksisterendeTjeneste();

			// The service type is coded against code_9151 as a CV.
			addTarget.__IPLOStjenestetype = GetCV(MessageCode.KithCode.code_9151_iPLOSTjenestetype, iPlosTjenestetype);
			addTarget.__BetegnelseTjeneste = betegnelseTjeneste;
			addTarget.__PrivatTjeneste = privatTjeneste;
			// privatTjeneste is a plain bool and is always flagged, so false is written
			// explicitly.
			addTarget.__PrivatTjenesteSpecified = true;
			addTarget.__TjenestenLevertAv = tjenestenLevertAv;
			addTarget.__OpplysningerOmTjenesten = opplysningerOmTjenesten;
			// The count arrives as a string, is converted through GetDecimal, and is flagged as
			// specified whatever the argument is, so the converted value is always written.
			addTarget.__AntallEnheter = GetDecimal(antallEnheter);
			addTarget.__AntallEnheterSpecified = true;
			addTarget.__Enhet = enhet;
			// Start and end dates go through GetDateTime and are flagged only when the caller
			// supplies them.
			if (startDato != null)
			{
				addTarget.__Startdato = GetDateTime(startDato.Value);
				addTarget.__StartdatoSpecified = true;
			}
			if (sluttDato != null)
			{
				addTarget.__Sluttdato = GetDateTime(sluttDato.Value);
				addTarget.__SluttdatoSpecified = true;
			}
			addTarget.__Merknad = merknad;

			// The collection is created on the first add, as with the other repeating lists in
			// this class.
			if (target.EksisterendeTjenesteCollection == null)
			{
				target.EksisterendeTjenesteCollection = new System.Collections.ArrayList();
			}
			target.EksisterendeTjenesteCollection.Add(addTarget);
		}


		// ------------------------------
		// OpplysningerTilSoknad methods
		// ------------------------------
		public void GetOpplysningerTilSoknad(out bool legemiddellisteVedlagt, out bool egensoknadSendt, out bool? legemiddlerMedPasient, out string merknad)
		{
			// Reads application data from the OverforingMedisinskeOpplysninger on top of the
			// stack; the OpplysningerTilSoknad child is expected to exist.
			OverforingMedisinskeOpplysninger info = GetTarget<OverforingMedisinskeOpplysninger>();

			OpplysningerTilSoknad target = info.__OpplysningerTilSoknad;
			// The two non-nullable flags are copied directly; only whether medication travels with
			// the patient maps to null when unflagged.
			legemiddellisteVedlagt = target.__LegemiddellisteVedlagt;
			egensoknadSendt = target.__EgensoknadSendt;
			legemiddlerMedPasient = target.__LegemidlerMedPasientenSpecified ? target.__LegemidlerMedPasienten : null;
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Creates the application data and assigns it to the OverforingMedisinskeOpplysninger on
		/// top; it is not pushed.
		/// </summary>
		public void AddOpplysningerTilSoknad(bool legemiddellisteVedlagt, bool egensoknadSendt, bool? legemiddlerMedPasient, string merknad)
		{
			OverforingMedisinskeOpplysninger info = GetTarget<OverforingMedisinskeOpplysninger>();

			OpplysningerTilSoknad addTarget = new OpplysningerTilSoknad();

			addTarget.__LegemiddellisteVedlagt = legemiddellisteVedlagt;
			// Both plain bools are flagged on every write, so both always appear in the output.
			addTarget.__LegemiddellisteVedlagtSpecified = true;
			addTarget.__EgensoknadSendt = egensoknadSendt;
			addTarget.__EgensoknadSendtSpecified = true;
			// Medication with the patient is optional: null leaves it unflagged and out of the
			// serialized message.
			if (legemiddlerMedPasient != null)
			{
				addTarget.__LegemidlerMedPasienten = legemiddlerMedPasient.Value;
				addTarget.__LegemidlerMedPasientenSpecified = true;
			}
			addTarget.__Merknad = merknad;

			info.__OpplysningerTilSoknad = addTarget;
		}


		// ----------------------------
		// InfoMedisinskDiagnose methods
		// ----------------------------
		public bool TargetInfoMedisinskDiagnose()
		{
			// Single-child navigation: the interface parent holds at most one
			// diagnosis-information element, which is pushed as it is found.
			IInfoMedisinskDiagnoseParent parent = GetTarget<IInfoMedisinskDiagnoseParent>();

			InfoMedisinskDiagnose target = parent.InfoMedisinskDiagnose;

			// The result of PushTarget is passed back unchanged as this method's result.
			return (PushTarget(target));
		}

		public bool TargetNextInfoMedisinskDiagnose()
		{
            // Steps out of the previous diagnosis-information element before looking up the
            // collection parent, so successive calls advance through the siblings.
            StepOutIfCurrentTargetTypeOf<InfoMedisinskDiagnose>();
			IInfoMedisinskDiagnoseCollectionParent parent = GetTarget<IInfoMedisinskDiagnoseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoMedisinskDiagnoseEnum;
			// TargetNext pushes the next element from the collection and returns false once it is
			// used up.
			return TargetNext(parent.InfoMedisinskDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Works under either kind of parent: a single-slot owner or a collection owner.
		/// </summary>
		public void AddInfoMedisinskDiagnoseTarget()
		{
			// The untyped current target is fetched so its type can decide where the new element
			// goes.
			object parent = GetTarget();

			InfoMedisinskDiagnose target = new InfoMedisinskDiagnose();

			// The single-slot interface is tested first, so a parent that implements both
			// interfaces gets the element in its single slot.
			if (parent is IInfoMedisinskDiagnoseParent)
			{
				((IInfoMedisinskDiagnoseParent)parent).InfoMedisinskDiagnose = target;
			}
			else if (parent is IInfoMedisinskDiagnoseCollectionParent)
			{
				// Collection owner: the new element is appended, creating the ArrayList on the
				// first add.
				IInfoMedisinskDiagnoseCollectionParent collectionParent = (IInfoMedisinskDiagnoseCollectionParent)parent;

				if (collectionParent.InfoMedisinskDiagnoseCollection == null)
				{
					collectionParent.InfoMedisinskDiagnoseCollection = new System.Collections.ArrayList();
				}

				collectionParent.InfoMedisinskDiagnoseCollection.Add(target);
			}
			else
			{
				// Any other parent raises InvalidTargetException naming the actual type and both
				// accepted interfaces; nothing is attached and nothing is pushed.
				throw new InvalidTargetException(parent.GetType(), typeof(IInfoMedisinskDiagnoseParent), typeof(IInfoMedisinskDiagnoseCollectionParent));
			}

			// The new element is pushed only after it has been attached, so nested adds that
			// follow find it on top.
			PushTarget(target);
		}


		/// <summary>
		/// Reads the single diagnosis held by a TidsperiodeDiagnose on top of the stack, not from a
		/// diagnosis collection.
		/// </summary>
		public void GetMedisinskDiagnose(out bool hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk, out string diagnoseBeskrivelse)
		{
			// The main-diagnosis flag defaults to false and is overwritten only when its Specified
			// flag is set.
			hovedDiagnose = false;

			MedisinskDiagnose target = GetTarget<TidsperiodeDiagnose>().__MedisinskDiagnose;

			diagnoseBeskrivelse = target.__DiagnoseBeskrivelse;
			diagnoseKode = GetCVValue(target.__Diagnosekode);
			// Diagnosis code and code system come from the same CV, so a caller can rebuild it
			// with AddMedisinskDiagnose.
			diagnoseKodeverk = GetCVKodeverk(target.__Diagnosekode);
			if (target.__HoveddiagnoseSpecified)
			{
				hovedDiagnose = target.__Hoveddiagnose;
			}

		}

		/// <summary>
		/// Walks a diagnosis collection one item per call without pushing; use it when the current
		/// target is a collection parent rather than a time period.
		/// </summary>
		public bool GetNextMedisinskDiagnose(out bool hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk, out string diagnoseBeskrivelse)
		{
			IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.MedisinskDiagnoseEnum;
			MedisinskDiagnose target = GetNext<MedisinskDiagnose>(parent.MedisinskDiagnoseCollection, ref enumerator);

			// At the end every string output is null, hovedDiagnose is false, and the result is
			// false.
			if (target == null) { diagnoseBeskrivelse = null; diagnoseKode = null; hovedDiagnose = false; diagnoseKodeverk = null; return false; }

			diagnoseBeskrivelse = target.__DiagnoseBeskrivelse;
			diagnoseKode = GetCVValue(target.__Diagnosekode);
			diagnoseKodeverk = GetCVKodeverk(target.__Diagnosekode);

			// Reset before the flag check, so an unflagged entry reads as not main.
			hovedDiagnose = false;
			if (target.__HoveddiagnoseSpecified)
			{
				hovedDiagnose = target.__Hoveddiagnose;
			}
			return true;
        }

		/// <summary>
		/// Writes a diagnosis into one of two places, depending on what the stack currently
		/// exposes.
		/// </summary>
		public void AddMedisinskDiagnose(bool hovedDiagnose, string diagnoseKode, string diagnoseKodeverk, string diagnoseBeskrivelse)
		{
			MedisinskDiagnose target = new MedisinskDiagnose();

			target.__Hoveddiagnose = hovedDiagnose;
			// The main-diagnosis flag is always marked specified, so false is written explicitly.
			target.__HoveddiagnoseSpecified = true;
			// GetCV takes the code system first and the code second, both supplied by the caller.
			target.__Diagnosekode = GetCV(diagnoseKodeverk, diagnoseKode);
			target.__DiagnoseBeskrivelse = diagnoseBeskrivelse;

			// A TidsperiodeDiagnose is preferred when one is found; for example, after
			// AddTidsperiodeDiagnoseTarget the diagnosis goes into that period and replaces any
			// diagnosis already there.
			TidsperiodeDiagnose tidsperiodeDiagnose = GetNonMandatoryTarget<TidsperiodeDiagnose>();
			if (tidsperiodeDiagnose != null)
			{
				tidsperiodeDiagnose.__MedisinskDiagnose = target;
				// The early return keeps the diagnosis from also being added to a collection.
				return;
			}

			// Otherwise a collection parent is required, and the diagnosis is appended to it,
			// created on the first add.
			IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
			if (parent.MedisinskDiagnoseCollection == null)
			{
				parent.MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();
			}

			parent.MedisinskDiagnoseCollection.Add(target);

		}

		// ----------------------------
		// MedisinskfagligeOpplysninger methods
		// ----------------------------
		public bool TargetMedisinskfagligeOpplysninger()
		{
			// Pushes the medical information held by the interface parent; the result of
			// PushTarget is returned.
			IMedisinskfagligeOpplysningerParent parent = GetTarget<IMedisinskfagligeOpplysningerParent>();

			MedisinskfagligeOpplysninger target = parent.MedisinskfagligeOpplysninger;

			return (PushTarget(target));
		}

		/// <summary>
		/// Reads the blood type block of the MedisinskfagligeOpplysninger on top; the block itself
		/// is expected to exist.
		/// </summary>
		public void GetRegistrertBlodtype(out string blodtype, out string rhesusgruppe, out string merknad)
		{
			RegistrertBlodtype target = GetTarget<MedisinskfagligeOpplysninger>().__RegistrertBlodtype;

			// Blood type and rhesus group are coded CS values returned as bare codes.
			blodtype = GetCSValue(target.__Blodtype);
			rhesusgruppe = GetCSValue(target.__Rhesusgruppe);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Creates the blood type block and assigns it to the medical information on top, replacing
		/// any existing block; nothing is pushed.
		/// </summary>
		public void AddRegistrertBlodtype(string blodtype, string rhesusgruppe, string merknad)
		{
			MedisinskfagligeOpplysninger info = GetTarget<MedisinskfagligeOpplysninger>();

			RegistrertBlodtype target = new RegistrertBlodtype();

			// Blood type uses code_9160 and rhesus group code_9161.
			target.__Blodtype = GetCS(MessageCode.KithCode.code_9160_Blodtype, blodtype);
			target.__Rhesusgruppe = GetCS(MessageCode.KithCode.code_9161_Rhesusgruppe, rhesusgruppe);
			target.__Merknad = merknad;

			info.__RegistrertBlodtype = target;
		}


		// --------------------------------
		// InfoTidligereSykdommer methods
		// --------------------------------
		public bool TargetNextInfoTidligereSykdommer()
		{
            // Steps out of the previous past-illness element first, so the medical information is
            // back in reach for the lookup that follows.
            StepOutIfCurrentTargetTypeOf<InfoTidligereSykdommer>();
			MedisinskfagligeOpplysninger target = GetTarget<MedisinskfagligeOpplysninger>();

			System.Collections.IEnumerator enumerator = target.InfoTidligereSykdommerEnum;
			// CollectionHelper.GetEnumerator is called with the same collection and enumerator
			// before TargetNext, which then advances that enumerator.
			CollectionHelper.GetEnumerator(target.__InfoTidligereSykdommerCollection, ref enumerator);
			// The result is false once the past-illness collection has no more elements.
			return TargetNext(target.__InfoTidligereSykdommerCollection, ref enumerator);
		}

		/// <summary>
		/// Appends an empty past-illness element to the medical information on top and pushes it so
		/// its fragment can be added.
		/// </summary>
		public void AddInfoTidligereSykdommerTarget()
		{
			MedisinskfagligeOpplysninger info = GetTarget<MedisinskfagligeOpplysninger>();

			// InitCollection receives the field by reference, so the helper can store a new
			// collection into it when needed.
			CollectionHelper.InitCollection(ref info.__InfoTidligereSykdommerCollection);

			InfoTidligereSykdommer target = new InfoTidligereSykdommer();

			info.__InfoTidligereSykdommerCollection.Add(target);

			PushTarget(target);
		}


		/// <summary>
		/// Reads the single fragment of the past-illness element on top; the fragment is expected
		/// to exist.
		/// </summary>
		public void GetTidligereSykdomFragment(out bool funksjonshemmingKroniskSykdom, out string tidligereSykdom, out string diagnoseKode, out string diagnoseKodeverk)
		{
			TidligereSykdomFragment target = GetTarget<InfoTidligereSykdommer>().__TidligereSykdomFragment;

			diagnoseKode = GetCVValue(target.__Diagnosekode);
			// Code and code system come from the same CV, as in the diagnosis readers.
			diagnoseKodeverk = GetCVKodeverk(target.__Diagnosekode);
			tidligereSykdom = target.__TidligereSykdom;
			// The chronic-illness flag is read without checking its Specified flag.
			funksjonshemmingKroniskSykdom = target.__FunksjonshemmingKroniskSykdom;
		}

		/// <summary>
		/// Creates the fragment and assigns it to the past-illness element on top, replacing any
		/// previous one; it is not pushed.
		/// </summary>
		public void AddTidligereSykdomFragment(bool funksjonshemmingKroniskSykdom, string tidligereSykdom, string diagnosekode, string diagnosekodeverk)
		{
			InfoTidligereSykdommer infoTidligereSykdommer = GetTarget<InfoTidligereSykdommer>();

			TidligereSykdomFragment target = new TidligereSykdomFragment();

			// Code system first, code second; both come from the caller, so any code list can be
			// used.
			target.__Diagnosekode = GetCV(diagnosekodeverk, diagnosekode);
			target.__TidligereSykdom = tidligereSykdom;
			target.__FunksjonshemmingKroniskSykdom = funksjonshemmingKroniskSykdom;
			// Mandatory element, set Specified to true
			target.__FunksjonshemmingKroniskSykdomSpecified = true;

			// Only one fragment slot exists per past-illness element, so a second call overwrites
			// the first.
			infoTidligereSykdommer.__TidligereSykdomFragment = target;

		}

		/// <summary>
		/// Journal text and note calls are forwarded to the journalnotat sub-handler, which works
		/// on the shared stack.
		/// </summary>
		public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
		{
			EpjJournalnotatHandler.AddJournaltekst(overskriftskode, overskriftskodeKodeverk, notat, merknad);
		}

		/// <summary>
		/// Forwards unchanged to the journalnotat sub-handler's method of the same name.
		/// </summary>
		public void GtalsaNixtekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
		{
			EpjJournalnotatHandler.GtalsaNixtekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
		}

		/// <summary>
		/// Forwards to the sub-handler's iterator; the result is false once there is no further
		/// journal text.
		/// </summary>
		public bool GetNextJournaltekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
		{
			return EpjJournalnotatHandler.GetNextJournaltekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
		}

		/// <summary>
		/// Metadata calls go through EpjMessageHandler, which is its own EPJLegemiddelHandler
		/// instance given the same TargetStack.
		/// </summary>
		public void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype, out informasjonskategori? informasjonskategori, out string komponentId, out string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.GetMetaInfo(out basiskomponenttype, out komponenttype, out informasjonskategori, out komponentId, out referanseViktigTilleggsinfo);
		}

		/// <summary>
		/// Overload that writes a component id together with the reference; the sub-handler decides
		/// where it is attached.
		/// </summary>
		public void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(komponentId, referanseViktigTilleggsinfo);
		}
		/// <summary>
		/// Overload without a component id; the call is forwarded unchanged.
		/// </summary>
		public void AddMetaInfo(string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(referanseViktigTilleggsinfo);
		}

		/// <summary>
		/// Cave calls are forwarded to the cave sub-handler; since it shares the stack, anything it
		/// pushes becomes the target for later calls here.
		/// </summary>
		public void TargetCave()
		{
			EpjCaveHandler.TargetCave();
		}

		public void TargetSakshodeCave()
		{
			EpjCaveHandler.TargetSakshodeCave();
		}

		/// <summary>
		/// Returns whatever string the cave sub-handler returns for the new heading target.
		/// </summary>
		public string AddSakshodeCaveTarget()
		{
			return EpjCaveHandler.AddSakshodeCaveTarget();
		}

		public string AddAllerginotatTarget()
		{
			return EpjCaveHandler.AddAllerginotatTarget();
		}

		/// <summary>
		/// Iteration over cave keywords is done entirely in the sub-handler; this method only
		/// forwards the out value and result.
		/// </summary>
		public bool GetNextStikkordCave(out string caveStikkord)
		{
			return EpjCaveHandler.GetNextStikkordCave(out caveStikkord);
		}

		public void AddStikkordCave(string caveStikkord)
		{
			EpjCaveHandler.AddStikkordCave(caveStikkord);
		}

		/// <summary>
		/// Forwards to the sub-handler's sibling walk over allergy notes.
		/// </summary>
		public bool TargetNextAllerginotat()
		{
			return EpjCaveHandler.TargetNextAllerginotat();
		}

		/// <summary>
		/// Forwards ten out values unchanged from the cave sub-handler's allergy reader.
		/// </summary>
		public void GetAllergi(out bool hensynVedForskrivning, out bool hensynMatDrikke, out bool kontaktallergi, out bool pollenInnsektstikk, out string allergiskMot, out string virkestoffLegemiddel, out string virkestoffLegemiddelKodeverk, out string kodeAnnetStoff, out string kodeAnnetStoffKodeverk, out string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.GetAllergi(out hensynVedForskrivning, out hensynMatDrikke, out kontaktallergi, out pollenInnsektstikk, out allergiskMot, out virkestoffLegemiddel, out virkestoffLegemiddelKodeverk, out kodeAnnetStoff, out kodeAnnetStoffKodeverk, out anafylaktiskeReaksjoner);
		}

		/// <summary>
		/// Takes one more argument than GetAllergi, virkestoffLegemiddelDN, and passes all eleven
		/// to the sub-handler in the same order.
		/// </summary>
		public void AddAllergi(bool hensynVedForskrivning, bool hensynMatDrikke, bool kontaktallergi, bool pollenInnsektstikk, string allergiskMot, string virkestoffLegemiddelKode, string virkestoffLegemiddelKodeverk, string virkestoffLegemiddelDN, string kodeAnnetStoff, string kodeAnnetStoffKodeverk, string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.AddAllergi(hensynVedForskrivning, hensynMatDrikke, kontaktallergi, pollenInnsektstikk, allergiskMot, virkestoffLegemiddelKode, virkestoffLegemiddelKodeverk, virkestoffLegemiddelDN, kodeAnnetStoff, kodeAnnetStoffKodeverk, anafylaktiskeReaksjoner);
		}

		/// <summary>
		/// Note navigation and creation are handled by the journalnotat sub-handler.
		/// </summary>
		public void TargetNotater()
		{
			EpjJournalnotatHandler.TargetNotater();
		}

		public string AddNotaterTarget()
		{
			// Returns the string produced by the sub-handler for the new notes target.
			return EpjJournalnotatHandler.AddNotaterTarget();
		}

		/// <summary>
		/// Forwards to the sub-handler's walk over general journal notes.
		/// </summary>
		public bool TargetNextGenereltJournalnotat()
		{
			return EpjJournalnotatHandler.TargetNextGenereltJournalnotat();
		}

		public string AddGenereltJournalnotatTarget()
		{
			return EpjJournalnotatHandler.AddGenereltJournalnotatTarget();
		}

		/// <summary>
		/// Steps out of the previous contact episode so the collection parent can be found again.
		/// </summary>
		public bool TargetNextInfoKontaktepisode()
		{
            StepOutIfCurrentTargetTypeOf<InfoKontaktepisode>();

			IInfoKontaktepisodeCollectionParent parent = GetTarget<IInfoKontaktepisodeCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoKontaktepisodeEnum;
			// The result is false when the parent has no more contact episodes.
			return TargetNext(parent.InfoKontaktepisodeCollection, ref enumerator);
		}

		/// <summary>
		/// Appends a new contact episode to the parent's collection and pushes it, so the
		/// Fellesinfo and Tilleggsinfo writers can reach it.
		/// </summary>
		public void AddInfoKontaktepisodeTarget()
		{
			IInfoKontaktepisodeCollectionParent parent = GetTarget<IInfoKontaktepisodeCollectionParent>();

			// Uses the typed InfoKontaktepisodeCollection, created on the first add.
			if (parent.InfoKontaktepisodeCollection == null)
			{
				parent.InfoKontaktepisodeCollection = new InfoKontaktepisodeCollection();
			}

			InfoKontaktepisode infoKontaktepisode = new InfoKontaktepisode();

			parent.InfoKontaktepisodeCollection.Add(infoKontaktepisode);

			PushTarget(infoKontaktepisode);
		}

		/// <summary>
		/// Reads the shared episode data of the contact episode on top; that block is expected to
		/// exist.
		/// </summary>
		public void GetFellesinfoKontaktepisode(out string kontaktType, out string konsultasjonsform, out DateTime? kontaktStartet, out DateTime? kontaktAvsluttet, out string merknad)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			FellesinfoKontaktepisode target = infoKontaktepisode.__FellesinfoKontaktepisode;
			kontaktType = GetCVValue(target.__Kontakttype);
			konsultasjonsform = GetCVValue(target.__Konsultasjonsform);
			// Both times are TS values unwrapped through GetTSValue into nullable dates.
			kontaktStartet = GetTSValue(target.__KontaktStartet);
			kontaktAvsluttet = GetTSValue(target.__KontaktAvsluttet);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Creates the shared episode data and assigns it to the contact episode on top, replacing
		/// any existing block; nothing is pushed.
		/// </summary>
		public void AddFellesinfoKontaktepisode(string kontaktType, DateTime? kontaktStartet, DateTime? kontaktAvsluttet, string merknad)
		{
			FellesinfoKontaktepisode target = new FellesinfoKontaktepisode();

			// Contact type uses code_8432 as a CV.
			target.__Kontakttype = GetCV(MessageCode.KithCode.code_8432_Kontakttype, kontaktType);
			// Start and end go through GetTS, which receives the nullable values as they are.
			target.__KontaktStartet = GetTS(kontaktStartet);
			target.__KontaktAvsluttet = GetTS(kontaktAvsluttet);
			target.__Merknad = merknad;

			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();
			infoKontaktepisode.__FellesinfoKontaktepisode = target;
		}

		/// <summary>
		/// Returns false with both outputs null when the episode has no supplementary block.
		/// </summary>
		public bool GetTilleggsinfoKontaktepisode(out string stedForKontaktepisode, out string stedForKontakt)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			stedForKontakt = null;
			stedForKontaktepisode = null;

			if (infoKontaktepisode.__TilleggsinfoKontaktepisode != null)
			{
				stedForKontakt = infoKontaktepisode.__TilleggsinfoKontaktepisode.__StedForKontakt;
				// The place of the episode is a CV returned as a bare code; the place of contact
				// is plain text.
				stedForKontaktepisode = GetCVValue(infoKontaktepisode.__TilleggsinfoKontaktepisode.__StedForKontaktepisode);
				return true;
			}

			return false;
		}

		/// <summary>
		/// Creates the supplementary block and assigns it to the contact episode on top; it is not
		/// pushed.
		/// </summary>
		public void AddTilleggsinfoKontaktepisode(string stedForKontakt, string stedForKontaktepisode)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			TilleggsinfoKontaktepisode target = new TilleggsinfoKontaktepisode();
			// Place of the episode uses code_8434 as a CV.
			target.__StedForKontaktepisode = GetCV(MessageCode.KithCode.code_8434_StedForAktivitet, stedForKontaktepisode);
			target.__StedForKontakt = stedForKontakt;

			infoKontaktepisode.__TilleggsinfoKontaktepisode = target;
		}

		public bool TargetNextMedisinskfagligeOpplysninger()
		{
            // Steps out of medical information if it is on top, so the
            // OverforingMedisinskeOpplysninger beneath becomes the lookup target.
            StepOutIfCurrentTargetTypeOf<MedisinskfagligeOpplysninger>();
			OverforingMedisinskeOpplysninger opplysningParent = GetTarget<OverforingMedisinskeOpplysninger>();

			// No enumerator is involved: the single MedisinskfagligeOpplysninger property of the
			// parent is pushed.
			MedisinskfagligeOpplysninger target = opplysningParent.__MedisinskfagligeOpplysninger;

			return (PushTarget(target));
		}

		/// <summary>
		/// Creates the block for other important information on the interface parent, replacing any
		/// existing one, and pushes it.
		/// </summary>
		public void AddInfoAndreViktigeOpplysningerTarget()
		{
			IInfoAndreViktigeOpplysningerParent parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();

			InfoAndreViktigeOpplysninger target = new InfoAndreViktigeOpplysninger();

			parent.InfoAndreViktigeOpplysninger = target;

			PushTarget(target);
		}

		/// <summary>
		/// Pushes the existing block from the interface parent; the result of PushTarget is
		/// returned.
		/// </summary>
		public bool TargetInfoAndreViktigeOpplysninger()
		{
			IInfoAndreViktigeOpplysningerParent parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();

			InfoAndreViktigeOpplysninger target = parent.InfoAndreViktigeOpplysninger;

			return (PushTarget(target));
		}

		/// <summary>
		/// Pushes the nursing documentation held by the interface parent; many of the following
		/// methods need it on top.
		/// </summary>
		public bool TargetSykepleierdokumentasjon()
		{
			ISykepleierdokumentasjonParent parent = GetTarget<ISykepleierdokumentasjonParent>();

			Sykepleierdokumentasjon target = parent.Sykepleierdokumentasjon;

			return (PushTarget(target));
		}

		/// <summary>
		/// Creates nursing documentation, replacing any existing one, and pushes it so child blocks
		/// can be added.
		/// </summary>
		public void AddSykepleierdokumentasjonTarget()
		{
			ISykepleierdokumentasjonParent parent = GetTarget<ISykepleierdokumentasjonParent>();

			Sykepleierdokumentasjon target = new Sykepleierdokumentasjon();

			parent.Sykepleierdokumentasjon = target;

			PushTarget(target);
		}

		/// <summary>
		/// Requires nursing documentation on top; the new information block replaces any previous
		/// one and is pushed.
		/// </summary>
		public void AddInfoFraSykepleierTarget()
		{
			Sykepleierdokumentasjon sykepleierdokumentasjon = GetTarget<Sykepleierdokumentasjon>();

			InfoFraSykepleier infoFraSykepleier = new InfoFraSykepleier();
			sykepleierdokumentasjon.__InfoFraSykepleier = infoFraSykepleier;

			PushTarget(infoFraSykepleier);
		}

		/// <summary>
		/// Pushes the existing information block of the nursing documentation on top.
		/// </summary>
		public bool TargetInfoFraSykepleier()
		{
			Sykepleierdokumentasjon sykepleierdokumentasjon = GetTarget<Sykepleierdokumentasjon>();

			InfoFraSykepleier target = sykepleierdokumentasjon.__InfoFraSykepleier;

			return (PushTarget(target));
		}

		/// <summary>
		/// Attaches the medication-administration agreement directly to the nursing documentation
		/// on top and pushes it.
		/// </summary>
		public void AddInfoAvtaleOmLegemiddeladmTarget()
		{
			Sykepleierdokumentasjon sykepleierdokumentasjon = GetTarget<Sykepleierdokumentasjon>();

			InfoAvtaleOmLegemiddeladm avtaleLegemiddel = new InfoAvtaleOmLegemiddeladm();
			sykepleierdokumentasjon.__InfoAvtaleOmLegemiddeladm = avtaleLegemiddel;

			PushTarget(avtaleLegemiddel);
		}

		/// <summary>
		/// Reads the follow-up block of the nurse information on top; false means the block is
		/// absent and all outputs are null.
		/// </summary>
		public bool GetOpplysningerRelevantOppfolging(out bool? bandasjemateriellEngangsutstyr, out bool? hjelpLegemiddeladm, out string endringFunksjonsnivaa)
		{
			InfoFraSykepleier target = GetTarget<InfoFraSykepleier>();

			endringFunksjonsnivaa = null;
			hjelpLegemiddeladm = null;
			bandasjemateriellEngangsutstyr = null;

			if (target.__OpplysningerRelevantOppfolging != null)
			{
				endringFunksjonsnivaa = target.__OpplysningerRelevantOppfolging.__EndringFunksjonsnivaa;
				// Each optional flag is returned only when marked specified, otherwise it stays
				// null.
				if (target.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladmSpecified)
				{
					hjelpLegemiddeladm = target.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladm;
				}
				if (target.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyrSpecified)
				{
					bandasjemateriellEngangsutstyr = target.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyr;
				}

				return true;
			}

			return false;
		}

		/// <summary>
		/// Builds the follow-up block before locating its parent; the block is assigned to the
		/// InfoFraSykepleier on top and is not pushed.
		/// </summary>
		public void AddOpplysningerRelevantOppfolging(bool? bandasjemateriellEngangsutstyr, bool? hjelpLegemiddeladm, string endringFunksjonsnivaa)
		{
			OpplysningerRelevantOppfolging target = new OpplysningerRelevantOppfolging();

			// Each nullable flag is written only when it has a value, so null leaves that element
			// out.
			if (bandasjemateriellEngangsutstyr != null)
			{
				target.__BandasjemateriellEngangsutstyr = bandasjemateriellEngangsutstyr.Value;
				target.__BandasjemateriellEngangsutstyrSpecified = true;
			}
			if (hjelpLegemiddeladm != null)
			{
				target.__HjelpLegemiddeladm = hjelpLegemiddeladm.Value;
				target.__HjelpLegemiddeladmSpecified = true;
			}
			target.__EndringFunksjonsnivaa = endringFunksjonsnivaa;

			InfoFraSykepleier info = GetTarget<InfoFraSykepleier>();
			info.__OpplysningerRelevantOppfolging = target;

		}

		public bool TargetLegemidlerAdministrertVedOverforing()
		{
			// Medication administered at transfer and all calls down to AddNextUtlevertLegemiddel
			// are forwarded to the legemiddel sub-handler.
			return EpjLegemiddelHandler.TargetLegemidlerAdministrertVedOverforing();
		}

		public bool TargetNextLegemidlerAdministrertVedOverforing()
		{
			return EpjLegemiddelHandler.TargetNextLegemidlerAdministrertVedOverforing();
		}

		/// <summary>
		/// The two out flags report which kinds of administration records the sub-handler found.
		/// </summary>
		public void GetLegemidlerAdministrertVedOverforing(out bool hasAdmAvHelsepersonell, out bool hasEgenadministrering)
		{
			EpjLegemiddelHandler.GetLegemidlerAdministrertVedOverforing(out hasAdmAvHelsepersonell, out hasEgenadministrering);
		}

		public bool TargetNextAdmAvHelsepersonell()
		{
			return EpjLegemiddelHandler.TargetNextAdmAvHelsepersonell();
		}

		public string AddLegemidlerAdministrertVedOverforingTarget()
		{
			// Returns the string produced by the sub-handler for the new administration target.
			return EpjLegemiddelHandler.AddLegemidlerAdministrertVedOverforingTarget();
		}

		public void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt, out string admStatus)
		{
			EpjLegemiddelHandler.GetAdmAvHelsepersonell(out admEnkeltdoseValue, out admEnkeltdoseUnit, out admStart, out admSlutt, out admStatus);
		}

		/// <summary>
		/// Despite the Target suffix, all dose, time and status arguments are handed to the
		/// sub-handler, which decides what to push.
		/// </summary>
		public void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt, string admStatus)
		{
			EpjLegemiddelHandler.AddAdmAvHelsepersonellTarget(admEnkeltdoseValue, admEnkeltdoseUnit, admStart, admSlutt, admStatus);
		}

		/// <summary>
		/// Forwards the quantity read and its presence result unchanged.
		/// </summary>
		public bool GetAdministrertLegemiddel(out string kvantum)
		{
			return EpjLegemiddelHandler.GetAdministrertLegemiddel(out kvantum);
		}

		public void AddAdministrertLegemiddel(string kvantum)
		{
			EpjLegemiddelHandler.AddAdministrertLegemiddel(kvantum);
		}

		public bool TargetNextEgenadministrering()
		{
			return EpjLegemiddelHandler.TargetNextEgenadministrering();
		}

		public void GetEgenadministrering(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt)
		{
			EpjLegemiddelHandler.GetEgenadministrering(out admEnkeltdoseValue, out admEnkeltdoseUnit, out admStart, out admSlutt);
		}

		public void AddEgenadministreringTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt)
		{
			EpjLegemiddelHandler.AddEgenadministreringTarget(admEnkeltdoseValue, admEnkeltdoseUnit, admStart, admSlutt);
		}

		/// <summary>
		/// Iterates dispensed medication in the sub-handler; the result is false when no further
		/// item exists.
		/// </summary>
		public bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser)
		{
			return EpjLegemiddelHandler.GetNextUtlevertLegemiddel(out AntEnkeltdoser);
		}

		public void AddNextUtlevertLegemiddel(string AntEnkeltdoser)
		{
			EpjLegemiddelHandler.AddNextUtlevertLegemiddel(AntEnkeltdoser);
		}


		public bool TargetInfoAvtaleOmLegemiddeladm()
		{
			// Reaches the agreement through the IInfoAvtaleOmLegemiddeladmParent interface rather
			// than through the Sykepleierdokumentasjon class used by the writer above.
			IInfoAvtaleOmLegemiddeladmParent parent = GetTarget<IInfoAvtaleOmLegemiddeladmParent>();

			InfoAvtaleOmLegemiddeladm target = parent.InfoAvtaleOmLegemiddeladm;

			return (PushTarget(target));
		}

		public void TargetAvtaleOmAdmLegemidler()
		{
			// Requires the agreement block on top and pushes its inner agreement even when it is
			// null; the push result is not returned.
			InfoAvtaleOmLegemiddeladm target = GetTarget<InfoAvtaleOmLegemiddeladm>();

			AvtaleOmAdmLegemidler avtalePasient = target.__AvtaleOmAdmLegemidler;
			PushTarget(avtalePasient);
		}

		/// <summary>
		/// Returns whether the inner agreement exists; when it does not, both flags are false and
		/// the note is null.
		/// </summary>
		public bool GetAvtaleOmAdmLegemidler(out bool avtaleAdmLegemidler, out bool avtaleAdmMultidose, out string merknad)
		{
			avtaleAdmMultidose = false;
			avtaleAdmLegemidler = false;
			merknad = null;

			// Reads from the agreement block on top, so this works without first calling
			// TargetAvtaleOmAdmLegemidler.
			InfoAvtaleOmLegemiddeladm info = GetTarget<InfoAvtaleOmLegemiddeladm>();

			AvtaleOmAdmLegemidler target = info.__AvtaleOmAdmLegemidler;

			if (target != null)
			{
				// Unflagged booleans stay false, as initialised above.
				if (target.__AvtaleAdmLegemidlerSpecified)
				{
					avtaleAdmLegemidler = target.__AvtaleAdmLegemidler;
				}
				if (target.__AvtaleAdmMultidoseSpecified)
				{
					avtaleAdmMultidose = target.__AvtaleAdmMultidose;
				}
				merknad = target.__Merknad;
			}

			return target != null;
		}

		/// <summary>
		/// Creates the inner agreement, attaches it to the block on top and pushes it so
		/// administration instructions can follow.
		/// </summary>
		public void AddAvtaleOmAdmLegemidlerTarget(bool avtaleAdmLegemidler, bool avtaleAdmMultidose, string merknad)
		{
			AvtaleOmAdmLegemidler target = new AvtaleOmAdmLegemidler();

			target.__AvtaleAdmLegemidler = avtaleAdmLegemidler;
			// Both flags are always marked specified because the arguments are plain bools.
			target.__AvtaleAdmLegemidlerSpecified = true;
			target.__AvtaleAdmMultidose = avtaleAdmMultidose;
			target.__AvtaleAdmMultidoseSpecified = true;
			target.__Merknad = merknad;

			InfoAvtaleOmLegemiddeladm info = GetTarget<InfoAvtaleOmLegemiddeladm>();
			info.__AvtaleOmAdmLegemidler = target;

			PushTarget(target);
		}


		// ------------------------
		// AdmInstrukser methods
		// ------------------------
		public bool TargetAdmInstrukser()
		{
			// Requires the inner agreement on top and pushes its instructions block, returning
			// PushTarget's result.
			AvtaleOmAdmLegemidler target = GetTarget<AvtaleOmAdmLegemidler>();

			AdmInstrukser admInstrukser = target.__AdmInstrukser;

			return PushTarget(admInstrukser);
		}

		/// <summary>
		/// Reads the dispensing form through the agreement on top, not through an instructions
		/// block on the stack; it returns null when there are no instructions.
		/// </summary>
		public void GetAdmInstrukser(out string utleveringsform)
		{
			utleveringsform = null;
			AvtaleOmAdmLegemidler target = GetTarget<AvtaleOmAdmLegemidler>();
			AdmInstrukser admInstrukser = target.__AdmInstrukser;
			if (admInstrukser != null)
			{
				utleveringsform = GetCSValue(admInstrukser.__Utleveringsform);
			}
		}

		/// <summary>
		/// Creates the instructions, attaches them to the agreement on top, replacing any previous
		/// instructions, and pushes them so special measures can be added.
		/// </summary>
		public void AddAdmInstrukserTarget(string utleveringsform)
		{
			AdmInstrukser addTarget = new AdmInstrukser();

			// Dispensing form uses code_9135 as a CS.
			addTarget.__Utleveringsform = GetCS(MessageCode.KithCode.code_9135_LegemiddelUtleveringsform, utleveringsform);

			AvtaleOmAdmLegemidler target = GetTarget<AvtaleOmAdmLegemidler>();
			target.__AdmInstrukser = addTarget;

			PushTarget(addTarget);
		}

		/// <summary>
		/// Walks special measures of the instructions on top; the result is based on the extracted
		/// code value, not on whether an entry was found.
		/// </summary>
		public bool GetNextSarskilteTiltak(out string sarskilTiltak)
		{
			AdmInstrukser target = GetTarget<AdmInstrukser>();
			System.Collections.IEnumerator enumerator = target.SarskilteTiltakEnum;
			// Entries are stored as CS values, and GetNext casts each item to CS.
			CS cs = GetNext<CS>(target.__SarskilteTiltakCollection, ref enumerator);
			sarskilTiltak = GetCSValue(cs);
			return sarskilTiltak != null;
		}

		/// <summary>
		/// Appends one special measure to the instructions on top; nothing is pushed.
		/// </summary>
		public void AddNextSarskilteTiltak(string sarskilTiltak)
		{
			// The code is wrapped as a CS from code_9136 before the parent is located.
			CS cs = GetCS(MessageCode.KithCode.code_9136_SarskilteTiltak, sarskilTiltak);

			AdmInstrukser target = GetTarget<AdmInstrukser>();
			if (target.__SarskilteTiltakCollection == null)
			{
				// A CSCollection is created on the first add.
				target.__SarskilteTiltakCollection = new CSCollection();
			}

			target.__SarskilteTiltakCollection.Add(cs);
		}

		public bool TargetTiltaksbeskrivelse()
		{
			// Pushes the single measure description held by the interface parent.
			ITiltaksbeskrivelseParent parent = GetTarget<ITiltaksbeskrivelseParent>();

			Tiltaksbeskrivelse target = parent.Tiltaksbeskrivelse;

			return (PushTarget(target));
		}

		public bool TargetNextTiltaksbeskrivelse()
		{
            // Steps out of the previous measure description so repeated calls move through the
            // siblings.
            StepOutIfCurrentTargetTypeOf<Tiltaksbeskrivelse>();
			ITiltaksbeskrivelseCollectionParent parent = GetTarget<ITiltaksbeskrivelseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.TiltaksbeskrivelseEnum;
			// The result is false once the collection is exhausted.
			return TargetNext(parent.TiltaksbeskrivelseCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the measure description on top; the evaluation time is null unless its Specified
		/// flag is set.
		/// </summary>
		public void GetTiltaksbeskrivelse(out string intervensjonTiltaksbeskrivelse, out string KategoriHelsepersonell, out DateTime? evalueringsTidspunkt, out string merknad)
		{
			evalueringsTidspunkt = null;
			Tiltaksbeskrivelse target = GetTarget<Tiltaksbeskrivelse>();
			merknad = target.__Merknad;
			if (target.__EvalueringTidspunktSpecified)
			{
				evalueringsTidspunkt = target.__EvalueringTidspunkt;
			}
			// Healthcare personnel category is a CS returned as a bare code.
			KategoriHelsepersonell = GetCSValue(target.__KategoriHelsepersonell);
			intervensjonTiltaksbeskrivelse = target.__IntervensjonTiltakBeskrivelse;
		}

		/// <summary>
		/// Fills the new description completely before attaching it, then puts it in a single slot
		/// or a collection depending on the current target.
		/// </summary>
		public void AddTiltaksbeskrivelseTarget(string intervensjonTiltaksbeskrivelse, string kategoriHelsepersonell, DateTime? evalueringsTidspunk, string merknad)
		{
			Tiltaksbeskrivelse addTarget = new Tiltaksbeskrivelse();
			addTarget.__IntervensjonTiltakBeskrivelse = intervensjonTiltaksbeskrivelse;
			// Personnel category uses code_9060, the same list used by the assessment and goal
			// writers.
			addTarget.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);
			// The evaluation time is flagged only when given; the parameter name differs from the
			// reader's.
			if (evalueringsTidspunk != null)
			{
				addTarget.__EvalueringTidspunkt = evalueringsTidspunk.Value;
				addTarget.__EvalueringTidspunktSpecified = true;
			}
			addTarget.__Merknad = merknad;

			object parent = GetTarget();

			// The single-slot parent is checked first; one that implements both interfaces gets
			// the description in its single slot.
			if (parent is ITiltaksbeskrivelseParent)
			{
				((ITiltaksbeskrivelseParent)parent).Tiltaksbeskrivelse = addTarget;
			}
			else if (parent is ITiltaksbeskrivelseCollectionParent)
			{
				ITiltaksbeskrivelseCollectionParent parentCollection = (ITiltaksbeskrivelseCollectionParent)parent;

				// A TiltaksbeskrivelseCollection is created on the first add to a collection
				// parent.
				if (parentCollection.TiltaksbeskrivelseCollection == null)
				{
					parentCollection.TiltaksbeskrivelseCollection = new TiltaksbeskrivelseCollection();
				}

				parentCollection.TiltaksbeskrivelseCollection.Add(addTarget);
			}
			else
			{
				// Any other target raises InvalidTargetException, and the description is neither
				// attached nor pushed.
				throw new InvalidTargetException(parent.GetType(), typeof(ITiltaksbeskrivelseParent), typeof(ITiltaksbeskrivelseCollectionParent));
			}

			// Pushed last, so codes, executions and plans added next attach to this description.
			PushTarget(addTarget);
		}

		/// <summary>
		/// Walks the intervention codes of the description on top; the result is true whenever an
		/// entry was found, even if its value is empty.
		/// </summary>
		public bool GetNextIntervensjonTiltakKode(out string intervensjonTiltakKode)
		{
			Tiltaksbeskrivelse target = GetTarget<Tiltaksbeskrivelse>();

			System.Collections.IEnumerator enumerator = target.IntervensjonTiltakKodeEnum;
			// Each entry is read as CS through GetNext.
			CS cs = GetNext<CS>(target.__IntervensjonTiltakKodeCollection, ref enumerator);
			intervensjonTiltakKode = GetCSValue(cs);
			return cs != null;
		}

		/// <summary>
		/// Wraps the code as a CV from code_9132 and appends it to the description on top.
		/// </summary>
		public void AddIntervensjonTiltakKode(string intervensjonTiltakKode)
		{
			CV target = GetCV(MessageCode.KithCode.code_9132_OppgaverVedLegemiddeladministrering, intervensjonTiltakKode);

			Tiltaksbeskrivelse parent = GetTarget<Tiltaksbeskrivelse>();

			if (parent.__IntervensjonTiltakKodeCollection == null)
			{
				// A CVCollection is created on the first add.
				parent.__IntervensjonTiltakKodeCollection = new CVCollection();
			}

			parent.__IntervensjonTiltakKodeCollection.Add(target);
		}

		/// <summary>
		/// Walks executions of the description on top; all outputs start as null and are filled
		/// only for a found entry.
		/// </summary>
		public bool GetNextGjennomforingAvTiltak(out DateTime? utforingsTidspunkt, out bool? tiltakKanTermineres, out string merknad)
		{
			tiltakKanTermineres = null;
			utforingsTidspunkt = null;
			merknad = null;

			Tiltaksbeskrivelse target = GetTarget<Tiltaksbeskrivelse>();

			System.Collections.IEnumerator enumerator = target.GjennomforingAvTiltakEnum;
			GjennomforingAvTiltak nextTarget = GetNext<GjennomforingAvTiltak>(target.__GjennomforingAvTiltakCollection, ref enumerator);
			if (nextTarget != null)
			{
				// Execution time and terminability are each returned only when their Specified
				// flag is set.
				if (nextTarget.__UtfortTidspunktSpecified)
				{
					utforingsTidspunkt = nextTarget.__UtfortTidspunkt;
				}
				if (nextTarget.__TiltakKanTermineresSpecified)
				{
					tiltakKanTermineres = nextTarget.__TiltakKanTermineres;
				}
				merknad = nextTarget.__Merknad;
			}

			return (nextTarget != null);
		}

		/// <summary>
		/// Builds an execution record and appends it to the description on top; nothing is pushed.
		/// </summary>
		public void AddGjennomforingAvTiltak(DateTime? utfortTidspunkt, bool? tiltakKanTermineres, string merknad)
		{
			GjennomforingAvTiltak target = new GjennomforingAvTiltak();

			// Each optional value is flagged only when supplied; for example, a time with
			// tiltakKanTermineres null writes only the time.
			if (utfortTidspunkt != null)
			{
				target.__UtfortTidspunkt = utfortTidspunkt.Value;
				target.__UtfortTidspunktSpecified = true;
			}

			if (tiltakKanTermineres != null)
			{
				target.__TiltakKanTermineres = tiltakKanTermineres.Value;
				target.__TiltakKanTermineresSpecified = true;
			}
			target.__Merknad = merknad;

			Tiltaksbeskrivelse parent = GetTarget<Tiltaksbeskrivelse>();

			if (parent.__GjennomforingAvTiltakCollection == null)
			{
				// A GjennomforingAvTiltakCollection is created on the first add.
				parent.__GjennomforingAvTiltakCollection = new GjennomforingAvTiltakCollection();
			}

			parent.__GjennomforingAvTiltakCollection.Add(target);
		}

		public bool TargetPlanlagtGjennomforingTiltak()
		{
			// Requires a measure description on top and pushes its planned-execution block, which
			// may be null.
			Tiltaksbeskrivelse target = GetTarget<Tiltaksbeskrivelse>();

			return PushTarget(target.__PlanlagtGjennomforingTiltak);
		}

		/// <summary>
		/// Reads the planned-execution block on top; it always returns true, so the result does not
		/// signal absence.
		/// </summary>
		public bool GetPlanlagtGjennomforingTiltak(out DateTime? planlagtStart, out DateTime? planlagtSlutt, out string gjentakelsesIntervall, out string gjentakelsesIntervallEnhet, out bool? etterBehov)
		{
			planlagtSlutt = null;
			planlagtStart = null;

			PlanlagtGjennomforingTiltak target = GetTarget<PlanlagtGjennomforingTiltak>();

			// The as-needed flag is copied as it is, without its Specified flag.
			etterBehov = target.__EtterBehov;
			// GetPQValue returns the interval amount as a string and hands back the unit through
			// its out argument.
			gjentakelsesIntervall = GetPQValue(target.__GjentagelseIntervall, out gjentakelsesIntervallEnhet);
			// Start and end are null unless their flags are set.
			if (target.__PlanlagtSluttSpecified)
			{
				planlagtSlutt = target.__PlanlagtSlutt;
			}
			if (target.__PlanlagtStartSpecified)
			{
				planlagtStart = target.__PlanlagtStart;
			}

			return true;
		}

		/// <summary>
		/// Builds the plan, attaches it to the description on top, replacing any previous plan, and
		/// pushes it so fixed weekdays can be added.
		/// </summary>
		public void AddPlanlagtGjennomforingTiltakTarget(DateTime? planlagtStart, DateTime? planlagtSlutt, string gjentakelsesIntervall, string gjentakelsesIntervallEnhet, bool? etterBehov)
		{
			PlanlagtGjennomforingTiltak target = new PlanlagtGjennomforingTiltak();

			if (planlagtStart != null)
			{
				target.__PlanlagtStart = planlagtStart.Value;
				target.__PlanlagtStartSpecified = true;
			}

			if (planlagtSlutt != null)
			{
				target.__PlanlagtSlutt = planlagtSlutt.Value;
				target.__PlanlagtSluttSpecified = true;
			}
			// The interval needs both parts: "2" with a unit gives a PQ coded against code_9081,
			// while "2" with a null unit writes no interval at all.
			if (gjentakelsesIntervall != null && gjentakelsesIntervallEnhet != null)
			{
				target.__GjentagelseIntervall = GetPQ(gjentakelsesIntervall, MessageCode.KithCode.code_9081_Tidsenhet, gjentakelsesIntervallEnhet);
			}
			// The as-needed flag is written only when supplied.
			if (etterBehov != null)
			{
				target.__EtterBehov = etterBehov.Value;
				target.__EtterBehovSpecified = true;
			}

			// The parent is fetched after the plan is built, while the description is still on
			// top.
			Tiltaksbeskrivelse parent = GetTarget<Tiltaksbeskrivelse>();

			parent.__PlanlagtGjennomforingTiltak = target;

			PushTarget(target);
		}

		/// <summary>
		/// Walks the fixed weekdays of the plan on top; an absent entry returns false with ukedag
		/// null.
		/// </summary>
		public bool GetNextFasteUkedager(out string ukedag)
		{
			ukedag = null;
			PlanlagtGjennomforingTiltak target = GetTarget<PlanlagtGjennomforingTiltak>();

			System.Collections.IEnumerator enumerator = target.FasteUkedagerEnum;
			// This collection is exposed without the double-underscore prefix used for most
			// fields.
			CS cs = GetNext<CS>(target.FasteUkedagerCollection, ref enumerator);
			if (cs == null)
			{
				return false;
			}

			ukedag = GetCSValue(cs);

			return true;
		}

		/// <summary>
		/// Appends one weekday, coded against code_9082, to the plan on top; nothing is pushed.
		/// </summary>
		public void AddNextFasteUkedager(string ukedag)
		{
			PlanlagtGjennomforingTiltak target = GetTarget<PlanlagtGjennomforingTiltak>();

			CS cs = GetCS(MessageCode.KithCode.code_9082_Ukedag, ukedag);

			if (target.FasteUkedagerCollection == null)
			{
				// A CSCollection is created on the first add.
				target.FasteUkedagerCollection = new CSCollection();
			}

			target.FasteUkedagerCollection.Add(cs);
		}

		/// <summary>
		/// Appends an empty assessment to the parent's collection and pushes it so its content can
		/// be added.
		/// </summary>
		public void AddInfoVurderingerTarget()
		{
			IInfoVurderingerCollectionParent parent = GetTarget<IInfoVurderingerCollectionParent>();

			InfoVurderinger target = new InfoVurderinger();

			if (parent.InfoVurderingerCollection == null)
			{
				// An InfoVurderingerCollection is created on the first add.
				parent.InfoVurderingerCollection = new InfoVurderingerCollection();
			}

			parent.InfoVurderingerCollection.Add(target);

			PushTarget(target);
		}

		public bool TargetNextInfoVurderinger()
		{
            // Steps out of the previous assessment so the collection parent is reachable again.
            StepOutIfCurrentTargetTypeOf<InfoVurderinger>();
			IInfoVurderingerCollectionParent parent = GetTarget<IInfoVurderingerCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoVurderingerEnum;
			// The result is false when no further assessment exists.
			return TargetNext(parent.InfoVurderingerCollection, ref enumerator);
		}

		public void TargetInnholdVurdering()
		{
			// Requires an assessment on top and pushes its content block, even when that is null;
			// nothing is returned.
			InfoVurderinger info = GetTarget<InfoVurderinger>();

			PushTarget(info.__InnholdVurdering);
		}

		/// <summary>
		/// Reads the assessment content on top; both dates start as null and are set only when
		/// flagged.
		/// </summary>
		public void GetInnholdVurdering(out string vurderingGjelder, out DateTime? fraDato, out DateTime? tilDato, out string kategoriHelsepersonell)
		{
			tilDato = null;
			fraDato = null;

			InnholdVurdering target = GetTarget<InnholdVurdering>();

			vurderingGjelder = target.__VurderingenGjelder;

			if (target.__FraDatoSpecified)
			{
				fraDato = target.__FraDato;
			}
			if (target.__TilDatoSpecified)
			{
				tilDato = target.__TilDato;
			}
			// Personnel category is returned as a bare CS code.
			kategoriHelsepersonell = GetCSValue(target.__KategoriHelsepersonell);
		}

		/// <summary>
		/// Creates the content, assigns it to the assessment on top, replacing any previous
		/// content, and pushes it so keywords and individual assessments can be added.
		/// </summary>
		public void AddInnholdVurderingTarget(string vurderingGjelder, DateTime? fraDato, DateTime? tilDato, string kategoriHelsepersonell)
		{
			InfoVurderinger info = GetTarget<InfoVurderinger>();

			InnholdVurdering target = new InnholdVurdering();

			// The subject text is stored as it is; only the dates are optional and carry flags.
			target.__VurderingenGjelder = vurderingGjelder;
			if (fraDato != null)
			{
				target.__FraDato = fraDato.Value;
				target.__FraDatoSpecified = true;
			}
			if (tilDato != null)
			{
				target.__TilDato = tilDato.Value;
				target.__TilDatoSpecified = true;
			}
			// Personnel category uses code_9060.
			target.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);

			info.__InnholdVurdering = target;

			PushTarget(target);
		}

		public bool GetNextStikkord(out string stikkord)
		{
			// Keywords are found through an interface, so any parent exposing a StikkordCollection
			// can be iterated.
			IStikkordCollectionParent parent = GetTarget<IStikkordCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.StikkordEnum;
			// Entries are plain strings; the result is false at the end of the collection and also
			// for a null entry.
			stikkord = GetNext<string>(parent.StikkordCollection, ref enumerator);
			return stikkord != null;
		}

		/// <summary>
		/// Appends a keyword string to the parent on top; nothing is pushed.
		/// </summary>
		public void AddStikkord(string stikkord)
		{
			IStikkordCollectionParent parent = GetTarget<IStikkordCollectionParent>();

			if (parent.StikkordCollection == null)
			{
				// A StikkordCollection is created on the first add.
				parent.StikkordCollection = new StikkordCollection();
			}

			parent.StikkordCollection.Add(stikkord);
		}

		/// <summary>
		/// Walks individual assessments of the content on top; outputs are cleared first and filled
		/// only for a found entry.
		/// </summary>
		public bool GetNextEnkeltvurdering(out string funksjonsomrade, out string funksjonsomradeKodeverk, out string kodetVurdering, out string kodetVurderingKodeverk, out string vurderingTekst)
		{
			funksjonsomrade = null;
			funksjonsomradeKodeverk = null;
			kodetVurdering = null;
			kodetVurderingKodeverk = null;
			vurderingTekst = null;

			InnholdVurdering target = GetTarget<InnholdVurdering>();

			System.Collections.IEnumerator enumerator = target.EnkeltvurderingEnum;
			Enkeltvurdering nextTarget = GetNext<Enkeltvurdering>(target.__EnkeltvurderingCollection, ref enumerator);
			if (nextTarget != null)
			{
				// Both coded fields return value and code system separately, matching the two-part
				// arguments of AddEnkeltvurdering.
				funksjonsomrade = GetCVValue(nextTarget.__Funksjonsomraade);
				funksjonsomradeKodeverk = GetCVKodeverk(nextTarget.__Funksjonsomraade);
				kodetVurdering = GetCVValue(nextTarget.__KodetVurdering);
				kodetVurderingKodeverk = GetCVKodeverk(nextTarget.__KodetVurdering);
				vurderingTekst = nextTarget.__VurderingTekst;
			}

			return nextTarget != null;
		}

		/// <summary>
		/// Builds an individual assessment and appends it to the content on top; nothing is pushed.
		/// </summary>
		public void AddEnkeltvurdering(string funksjonsomrade, string funksjonsomradeKodeverk, string kodetVurdering, string kodetVurderingKodeverk, string vurderingTekst)
		{
			Enkeltvurdering target = new Enkeltvurdering();

			// Both CVs take a caller-supplied code system, passed first to GetCV.
			target.__Funksjonsomraade = GetCV(funksjonsomradeKodeverk, funksjonsomrade);
			target.__KodetVurdering = GetCV(kodetVurderingKodeverk, kodetVurdering);
			target.__VurderingTekst = vurderingTekst;

			InnholdVurdering parent = GetTarget<InnholdVurdering>();

			if (parent.__EnkeltvurderingCollection == null)
			{
				// An EnkeltvurderingCollection is created on the first add.
				parent.__EnkeltvurderingCollection = new EnkeltvurderingCollection();
			}

			parent.__EnkeltvurderingCollection.Add(target);
		}


		// -----------------------
		// IverksatteTiltak methods
		// -----------------------
		public bool TargetNextIverksatteTiltak()
		{
			// Steps out of the previous measure so the Sykepleierdokumentasjon is back on top.
			StepOutIfCurrentTargetTypeOf<IverksatteTiltak>();
			// The collection is read from the nursing documentation class itself, not through an
			// interface.
			Sykepleierdokumentasjon target = GetTarget<Sykepleierdokumentasjon>();

			System.Collections.IEnumerator enumerator = target.IverksatteTiltakEnum;
			// GetNext returns the next measure or null, and the element is then pushed here
			// instead of through TargetNext.
			IverksatteTiltak tiltak = GetNext<IverksatteTiltak>(target.__IverksatteTiltakCollection, ref enumerator);

			// The method's result is whatever PushTarget reports for the measure, including for
			// the null returned at the end of the collection.
			return PushTarget(tiltak);
		}

		/// <summary>
		/// Appends a new implemented measure to the nursing documentation on top and pushes it.
		/// </summary>
		public void AddIverksatteTiltakTarget()
		{
            Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();

            // An IverksatteTiltakCollection is created on the first add.
            if (parent.__IverksatteTiltakCollection == null)
			{
				parent.__IverksatteTiltakCollection = new IverksatteTiltakCollection();
			}

			IverksatteTiltak target = new IverksatteTiltak();

			parent.__IverksatteTiltakCollection.Add(target);

			PushTarget(target);
		}


		// ------------------------------------
		// OpplysningerAndreFaggrupper methods
		// ------------------------------------
		public void AddOpplysningerAndreFaggrupperTarget()
		{
			// The new block is created before the parent's type is inspected, so every branch
			// attaches the same instance.
			OpplysningerAndreFaggrupper target = new OpplysningerAndreFaggrupper();

			object parent = GetTarget();

			// The single-slot parent is preferred over the collection parent when both interfaces
			// apply.
			if (parent is IOpplysningerAndreFaggrupperParent)
			{
				((IOpplysningerAndreFaggrupperParent)parent).OpplysningerAndreFaggrupper = target;
			}
			else if (parent is IOpplysningerAndreFaggrupperCollectionParent)
			{
				IOpplysningerAndreFaggrupperCollectionParent collectionParent = (IOpplysningerAndreFaggrupperCollectionParent)parent;

				if (collectionParent.OpplysningerAndreFaggrupperCollection == null)
				{
					// An OpplysningerAndreFaggrupperCollection is created on the first add.
					collectionParent.OpplysningerAndreFaggrupperCollection = new OpplysningerAndreFaggrupperCollection();
				}

				collectionParent.OpplysningerAndreFaggrupperCollection.Add(target);
			}
			else
			{
				// Any other target raises InvalidTargetException without attaching or pushing.
				throw new InvalidTargetException(parent.GetType(), typeof(IOpplysningerAndreFaggrupperParent), typeof(IOpplysningerAndreFaggrupperCollectionParent));
			}

			// Pushed so content for the other professional groups can be added beneath it.
			PushTarget(target);
		}


		// ----------------------------------
		// AnbefaltVidereTiltak methods
		// ----------------------------------
		public bool TargetNextAnbefaltVidereTiltak()
		{
            // Steps out of the previous recommended measure, then walks the collection through an
            // interface parent.
            StepOutIfCurrentTargetTypeOf<AnbefaltVidereTiltak>();
			IAnbefaltVidereTiltakCollectionParent parent = GetTarget<IAnbefaltVidereTiltakCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AnbefaltVidereTiltakEnum;
			// The result is false once the recommendations are exhausted.
			return TargetNext(parent.AnbefaltVidereTiltakCollection, ref enumerator);
		}

		/// <summary>
		/// Appends a recommended measure to the nursing documentation on top and pushes it.
		/// </summary>
		public void AddAnbefaltVidereTiltakTarget()
		{
            Sykepleierdokumentasjon sykepleierdokumentasjon = GetTarget<Sykepleierdokumentasjon>();

			if (sykepleierdokumentasjon.__AnbefaltVidereTiltakCollection == null)
			{
				// An AnbefaltVidereTiltakCollection is created on the first add.
				sykepleierdokumentasjon.__AnbefaltVidereTiltakCollection = new AnbefaltVidereTiltakCollection();
			}

			AnbefaltVidereTiltak target = new AnbefaltVidereTiltak();

			sykepleierdokumentasjon.__AnbefaltVidereTiltakCollection.Add(target);

			PushTarget(target);
		}

		/// <summary>
		/// Appends a goal element to the nursing documentation on top and pushes it so its goal
		/// document can be added.
		/// </summary>
		public void AddInfoMaalForventetResTarget()
		{
            Sykepleierdokumentasjon sykepleierdokumentasjon = GetTarget<Sykepleierdokumentasjon>();

			if (sykepleierdokumentasjon.__InfoMaalForventetResCollection == null)
			{
				// An InfoMaalForventetResCollection is created on the first add.
				sykepleierdokumentasjon.__InfoMaalForventetResCollection = new InfoMaalForventetResCollection();
			}

			InfoMaalForventetRes target = new InfoMaalForventetRes();

			sykepleierdokumentasjon.__InfoMaalForventetResCollection.Add(target);

			PushTarget(target);
		}

		public bool TargetNextInfoMaalForventetRes()
		{
            // Steps out of the previous goal so the nursing documentation is back in reach.
            StepOutIfCurrentTargetTypeOf<InfoMaalForventetRes>();
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();

			System.Collections.IEnumerator enumerator = parent.InfoMaalForventetResEnum;
			// The collection is read from the Sykepleierdokumentasjon class itself; the result is
			// false at the end.
			return TargetNext(parent.InfoMaalForventetResCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the goal document of the goal on top; the two coded fields come back as values
		/// only, without their code systems.
		/// </summary>
		public void GetInnholdMaaldokument(out string maalForventetResultat, out string forventetGradMaaloppnaaelse, out string beskrivelse, out string kategoriHelsepersonell, out DateTime? forventesOppnaadd, out DateTime? fraDato, out DateTime? tilDato)
		{
			InfoMaalForventetRes infoMaalForventetRes = GetTarget<InfoMaalForventetRes>();

			InnholdMaaldokument target = infoMaalForventetRes.__InnholdMaaldokument;

			// The three dates are copied from their fields into the nullable outputs.
			tilDato = target.__TilDato;
			fraDato = target.__FraDato;
			forventesOppnaadd = target.__ForventesOppnaadd;
			kategoriHelsepersonell = GetCSValue(target.__KategoriHelsepersonell);
			beskrivelse = target.__Beskrivelse;
			forventetGradMaaloppnaaelse = GetCVValue(target.__ForventetGradMaaloppnaaelse);
			maalForventetResultat = GetCVValue(target.__MaalForventetResultat);
		}

		/// <summary>
		/// Builds the goal document, assigns it to the goal on top, replacing any previous one, and
		/// pushes it.
		/// </summary>
		public void AddInnholdMaaldokumentTarget(string maalForventetResultat, string maalForventetResultatKodeverk, string forventetGradMaaloppnaaelse, string forventetGradMaaloppnaaelseKodeverk, string beskrivelse, string kategoriHelsepersonell, DateTime? forventesOppnaadd, DateTime? fraDato, DateTime? tilDato)
		{
			InnholdMaaldokument target = new InnholdMaaldokument();

			// Both coded goal fields take a caller-supplied code system, passed first to GetCV.
			target.__MaalForventetResultat = GetCV(maalForventetResultatKodeverk, maalForventetResultat);
			target.__ForventetGradMaaloppnaaelse = GetCV(forventetGradMaaloppnaaelseKodeverk, forventetGradMaaloppnaaelse);
			target.__Beskrivelse = beskrivelse;
			// Personnel category uses code_9060.
			target.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);

			// Each date is flagged only when supplied; fraDato alone passes through GetDateTime,
			// while the other two are stored as given.
			if (forventesOppnaadd != null)
			{
				target.__ForventesOppnaadd = forventesOppnaadd.Value;
				target.__ForventesOppnaaddSpecified = true;
			}

			if (fraDato != null)
			{
				target.__FraDato = GetDateTime(fraDato.Value);
				target.__FraDatoSpecified = true;
			}

			if (tilDato != null)
			{
				target.__TilDato = tilDato.Value;
				target.__TilDatoSpecified = true;
			}

			InfoMaalForventetRes infoMaalForventetRes = GetTarget<InfoMaalForventetRes>();

			infoMaalForventetRes.__InnholdMaaldokument = target;

			PushTarget(target);
		}


		// ------------------------
		// Ansvarlig
		// ------------------------
		public bool TargetAnsvarlig()
		{
			// Pushes the single responsible-party element held by the interface parent.
			IAnsvarligParent parent = GetTarget<IAnsvarligParent>();

			Ansvarlig target = parent.Ansvarlig;

			return (PushTarget(target));
		}

		public bool TargetNextAnsvarlig()
		{
            // Steps out of the previous responsible party so repeated calls move through the
            // siblings.
            StepOutIfCurrentTargetTypeOf<Ansvarlig>();
			IAnsvarligCollectionParent parent = GetTarget<IAnsvarligCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AnsvarligEnum;
			// The result is false when no further responsible party exists.
			return TargetNext(parent.AnsvarligCollection, ref enumerator);
		}

		public bool TargetInfoKartleggingFunksjonsniva()
		{
			// Pushes the functional-level survey of the interface parent; the result of PushTarget
			// is returned.
			IInfoKartleggingFunksjonsnivaParent parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();

			InfoKartleggingFunksjonsniva target = parent.InfoKartleggingFunksjonsniva;

			return (PushTarget(target));
		}

		/// <summary>
		/// Creates a survey on the interface parent, replacing any existing one, and pushes it so
		/// its assessment and functions can be added.
		/// </summary>
		public void AddInfoKartleggingFunksjonsnivaTarget()
		{
			IInfoKartleggingFunksjonsnivaParent parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();

			parent.InfoKartleggingFunksjonsniva = new InfoKartleggingFunksjonsniva();

			PushTarget(parent.InfoKartleggingFunksjonsniva);
		}

		/// <summary>
		/// Reads the overall assessment of the survey on top; the care burden is null unless its
		/// Specified flag is set.
		/// </summary>
		public void GetSamletVurderingFunksjonsniva(out string pleietyngde, out string vurderingPleietyngde, out string merkad)
		{
			pleietyngde = null;

			InfoKartleggingFunksjonsniva infoKartleggingFuksjonsniva = GetTarget<InfoKartleggingFunksjonsniva>();

			SamletVurderingFunksjonsniva target = infoKartleggingFuksjonsniva.__SamletVurderingFunksjonsniva;

			merkad = target.__Merknad;
			vurderingPleietyngde = target.__VurderingPleietyngde;

			if (target.__PleietyngdeSpecified)
			{
				// The care burden is stored as a decimal and returned as a string through
				// GetDecimal.
				pleietyngde = GetDecimal(target.__Pleietyngde);
			}
		}

		/// <summary>
		/// Creates the overall assessment and assigns it to the survey on top; nothing is pushed.
		/// </summary>
		public void AddSamletVurderingFunksjonsniva(string pleietyngde, string vurderingPleietyngde, string merknad)
		{
			SamletVurderingFunksjonsniva target = new SamletVurderingFunksjonsniva();

			// The care burden string is converted through GetDecimal and always flagged as
			// specified, whatever the argument is.
			target.__Pleietyngde = GetDecimal(pleietyngde);
			target.__PleietyngdeSpecified = true;
			target.__VurderingPleietyngde = vurderingPleietyngde;
			target.__Merknad = merknad;

			InfoKartleggingFunksjonsniva infoKartleggingFuksjonsniva = GetTarget<InfoKartleggingFunksjonsniva>();
			infoKartleggingFuksjonsniva.__SamletVurderingFunksjonsniva = target;
		}

		/// <summary>
		/// Walks mapped functions of the survey on top; the outputs are cleared, then filled only
		/// when an entry exists.
		/// </summary>
		public bool GetNextKartlagtFunksjon(out string funksjonsvariabel, out string vurdering, out string merknad)
		{
			InfoKartleggingFunksjonsniva parent = GetTarget<InfoKartleggingFunksjonsniva>();

			System.Collections.IEnumerator enumerator = parent.KartlagtFunksjonEnum;
			KartlagtFunksjon target = GetNext<KartlagtFunksjon>(parent.__KartlagtFunksjonCollection, ref enumerator);
			merknad = null;
			vurdering = null;
			funksjonsvariabel = null;
			if (target != null)
			{
				merknad = target.__Merknad;
				vurdering = target.__Vurdering;
				// The function variable is a CV returned as a bare code.
				funksjonsvariabel = GetCVValue(target.__Funksjonsvariabel);
			}

			return target != null;
		}

		/// <summary>
		/// Builds a mapped function and appends it to the survey on top; nothing is pushed.
		/// </summary>
		public void AddKartlagtFunksjon(string funksjonsvariabel, string vurdering, string merknad)
		{
			KartlagtFunksjon target = new KartlagtFunksjon();

			target.__Vurdering = vurdering;
			target.__Merknad = merknad;
			// The function variable uses code_9111.
			target.__Funksjonsvariabel = GetCV(MessageCode.KithCode.code_9111_iPLOSFunksjonsvariabel, funksjonsvariabel);

			InfoKartleggingFunksjonsniva parent = GetTarget<InfoKartleggingFunksjonsniva>();

			if (parent.__KartlagtFunksjonCollection == null)
			{
				// A KartlagtFunksjonCollection is created on the first add.
				parent.__KartlagtFunksjonCollection = new KartlagtFunksjonCollection();
			}

			parent.__KartlagtFunksjonCollection.Add(target);
		}

		/// <summary>
		/// Reads the responsible party through the single-slot interface parent on top, not from an
		/// Ansvarlig pushed by TargetAnsvarlig.
		/// </summary>
		public void GetAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			Ansvarlig target = GetTarget<IAnsvarligParent>().Ansvarlig;

			// Time and external flag are returned only when their Specified flags are set;
			// otherwise null and false.
			if (target.__TidspunktForHendelseSpecified)
			{
				tidspunktForHendelse = target.__TidspunktForHendelse;
			}
			typeHendelse = GetCVValue(target.__TypeHendelse);
			merknad = target.__Merknad;
			if (target.__EksternSpecified)
			{
				ekstern = target.__Ekstern;
			}
		}

		/// <summary>
		/// Iterates responsible parties without pushing and returns void, so the caller has to
		/// detect the end from the outputs.
		/// </summary>
		public void GetNextAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			IAnsvarligCollectionParent parent = GetTarget<IAnsvarligCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AnsvarligEnum;
			Ansvarlig target = GetNext<Ansvarlig>(parent.AnsvarligCollection, ref enumerator);

			// At the end, typeHendelse and merknad become null while the time stays null and
			// ekstern false.
			if (target == null) { typeHendelse = null; merknad = null; return; }

			if (target.__TidspunktForHendelseSpecified)
			{
				tidspunktForHendelse = target.__TidspunktForHendelse;
			}
			typeHendelse = GetCVValue(target.__TypeHendelse);
			merknad = target.__Merknad;
			if (target.__EksternSpecified)
			{
				ekstern = target.__Ekstern;
			}
		}

		/// <summary>
		/// Builds a responsible party, then puts it in a single slot or a collection depending on
		/// the current target.
		/// </summary>
		public void AddAnsvarligTarget(string typeHendelse, DateTime? tidspunktForHendelse, bool ekstern, string merknad)
		{
			Ansvarlig target = new Ansvarlig();

			// Event type uses code_9131, the same list that AddTidsfestetHendelse chooses for the
			// "9131" code system.
			target.__TypeHendelse = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, typeHendelse);
			if (tidspunktForHendelse != null)
			{
				// The event time goes through GetDateTime and is flagged only when supplied.
				target.__TidspunktForHendelse = GetDateTime(tidspunktForHendelse.Value);
				target.__TidspunktForHendelseSpecified = true;
			}
			target.__Ekstern = ekstern;
			// The external flag is always marked specified.
			target.__EksternSpecified = true;
			target.__Merknad = merknad;

			object parent = GetTarget();

			// The single-slot parent is preferred when a target implements both interfaces.
			if (parent is IAnsvarligParent)
			{
				((IAnsvarligParent)parent).Ansvarlig = target;
			}
			else if (parent is IAnsvarligCollectionParent)
			{
				IAnsvarligCollectionParent parentCollection = (IAnsvarligCollectionParent)parent;

				if (parentCollection.AnsvarligCollection == null)
				{
					// An AnsvarligCollection is created on the first add.
					parentCollection.AnsvarligCollection = new AnsvarligCollection();
				}

				parentCollection.AnsvarligCollection.Add(target);
			}
			else
			{
				// Any other target raises InvalidTargetException without attaching or pushing.
				throw new InvalidTargetException(parent.GetType(), typeof(IAnsvarligParent), typeof(IAnsvarligCollectionParent));
			}

			// Pushed last so nested data can be attached to this responsible party.
			PushTarget(target);
		}

		public bool TargetInfoInformasjonGitt()
		{
			// The interface property is named InformasjonGitt but holds the InfoInformasjonGitt
			// block, which is what is pushed.
			IInfoInformasjonGittParent parent = GetTarget<IInfoInformasjonGittParent>();

			return PushTarget(parent.InformasjonGitt);
		}

		/// <summary>
		/// The block is created first and then placed in a single slot or a collection depending on
		/// the current target.
		/// </summary>
		public void AddInfoInformasjonGittTarget()
		{
			InfoInformasjonGitt target = new InfoInformasjonGitt();

			object parent = GetTarget();

			// The single-slot interface is checked before the collection interface.
			if (parent is IInfoInformasjonGittParent)
			{
				((IInfoInformasjonGittParent)parent).InformasjonGitt = target;
			}
			else if (parent is IInfoInformasjonGittCollectionParent)
			{
				IInfoInformasjonGittCollectionParent collectionParent = (IInfoInformasjonGittCollectionParent)parent;

				if (collectionParent.InfoInformasjonGittCollection == null)
				{
					// The collection parent's ArrayList is created on the first add.
					collectionParent.InfoInformasjonGittCollection = new System.Collections.ArrayList();
				}

				collectionParent.InfoInformasjonGittCollection.Add(target);
			}
			else
			{
				// Any other target raises InvalidTargetException.
				throw new InvalidTargetException(parent.GetType(), typeof(IInfoInformasjonGittParent), typeof(IInfoInformasjonGittCollectionParent));
			}

			PushTarget(target);
		}

		public bool TargetNextInfoInformasjonGitt()
		{
            // Steps out of the previous block so the collection parent is reachable.
            StepOutIfCurrentTargetTypeOf<InfoInformasjonGitt>();
			IInfoInformasjonGittCollectionParent parent = GetTarget<IInfoInformasjonGittCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoInformasjonGittEnum;
			// The result is false when no further block exists.
			return TargetNext(parent.InfoInformasjonGittCollection, ref enumerator);
		}

		public bool TargetNextInformasjonGitt()
		{
            // Walks the individual information entries inside the block on top; steps out of the
            // previous entry first.
            StepOutIfCurrentTargetTypeOf<InformasjonGitt>();
			InfoInformasjonGitt target = GetTarget<InfoInformasjonGitt>();

			System.Collections.IEnumerator enumerator = target.InformasjonGittEnum;
			// This collection is read through a property without the double-underscore prefix,
			// unlike the __InformasjonGittCollection that the writer fills.
			return TargetNext(target.InformasjonGittCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the information entry on top; the type is returned as a bare CV code.
		/// </summary>
		public void GetInformasjonGitt(out string typeInformasjon, out string beskrivelseInformasjon, out bool muntligInformasjon, out DateTime? informasjonGittDato)
		{
			InformasjonGitt target = GetTarget<InformasjonGitt>();

			// The date and the oral flag are copied from their fields without checking Specified
			// flags.
			informasjonGittDato = target.__InformasjonGittDato;
			muntligInformasjon = target.__MuntligInformasjon;
			beskrivelseInformasjon = target.__BeskrivelseInformasjon;
			typeInformasjon = GetCVValue(target.__TypeInformasjon);

		}

		/// <summary>
		/// Builds an information entry, appends it to the block on top and pushes it.
		/// </summary>
		public void AddInformasjonGittTarget(string typeInformasjon, string beskrivelseInformasjon, bool muntligInformasjon, DateTime? informasjonGittDato)
		{
			InformasjonGitt target = new InformasjonGitt();

			// Information type uses code_9502.
			target.__TypeInformasjon = GetCV(MessageCode.KithCode.code_9502_TypeInformasjon, typeInformasjon);
			target.__BeskrivelseInformasjon = beskrivelseInformasjon;
			target.__MuntligInformasjon = muntligInformasjon;
			// The oral flag is always marked specified; the date is flagged only when supplied,
			// after passing through GetDateTime.
			target.__MuntligInformasjonSpecified = true;

			if (informasjonGittDato != null)
			{
				target.__InformasjonGittDato = GetDateTime(informasjonGittDato.Value);
				target.__InformasjonGittDatoSpecified = true;
			}


			InfoInformasjonGitt parent = GetTarget<InfoInformasjonGitt>();

			if (parent.__InformasjonGittCollection == null)
			{
				// An InformasjonGittCollection is created on the first add.
				parent.__InformasjonGittCollection = new InformasjonGittCollection();
			}

			parent.__InformasjonGittCollection.Add(target);

			PushTarget(target);
		}


		public bool TargetNextInfoAssistertKommunikasjon()
		{
            // Steps out of the previous assisted-communication block before looking up the
            // collection parent.
            StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoAssistertKommunikasjonCollectionEnum;
			// The result is false once the collection is exhausted.
			return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Appends an assisted-communication block to the parent's collection and pushes it.
		/// </summary>
		public void AddInfoAssistertKommunikasjonTarget()
		{
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();

			InfoAssistertKommunikasjon target = new InfoAssistertKommunikasjon();

			if (parent.InfoAssistertKommunikasjonCollection == null)
			{
				// The ArrayList is created on the first add.
				parent.InfoAssistertKommunikasjonCollection = new System.Collections.ArrayList();
			}

			parent.InfoAssistertKommunikasjonCollection.Add(target);

			PushTarget(target);
		}

		public void TargetAssistertKommunikasjon()
		{
			// Pushes the single assisted-communication element from its parent; the push result is
			// not returned.
			IAssistertKommunikasjonSingleParent parent = GetTarget<IAssistertKommunikasjonSingleParent>();
			AssistertKommunikasjon target = parent.AssistertKommunikasjon;

			PushTarget(target);
		}

		public bool TargetNextAssistertKommunikasjon()
		{
			// Steps out of the previous element so the collection parent can be found.
			StepOutIfCurrentTargetTypeOf<AssistertKommunikasjon>();
			IAssistertKommunikasjonCollectionParent parent = GetTarget<IAssistertKommunikasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AssistertKommunikasjonCollectionEnum;
			// The result is false when no further element exists.
			return TargetNext(parent.AssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Reads assisted communication from either of two positions on the stack.
		/// </summary>
		public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt, out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
		{
			AssistertKommunikasjon target = null;

			// GetNonMandatoryTarget allows the single-slot parent to be absent; when a parent is
			// found, its child is used.
			IAssistertKommunikasjonSingleParent parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();

			if (parent != null)
			{
				target = parent.AssistertKommunikasjon;
			}

			// Otherwise, including a parent with an empty slot, the element itself must be on top,
			// as after TargetAssistertKommunikasjon or TargetNextAssistertKommunikasjon.
			if (target == null)
			{
				target = GetTarget<AssistertKommunikasjon>();
			}

			// Unflagged impairments read as null.
			horselsvikt = target.__HorselsviktSpecified ? target.__Horselsvikt : null;
			synsvikt = target.__SynsviktSpecified ? target.__Synsvikt : null;
			// Interpreter language is a CS code; the end date is a TS unwrapped through
			// GetTSValue.
			behovTolkSprak = GetCSValue(target.__BehovTolkSprak);
			behovOpphortDato = GetTSValue(target.__BehovOpphortDato);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Builds the element fully, then places it in a single slot or a collection depending on
		/// the current target.
		/// </summary>
		public void AddAssistertKommunikasjonTarget(bool? horselsvikt, bool? synsvikt, string behovTolkSprak, DateTime? behovOpphortDato, string merknad)
		{
			AssistertKommunikasjon target = new AssistertKommunikasjon();

			target.__Merknad = merknad;
			// The end date goes through GetTS; the language uses code_3303, the same list as the
			// patient language.
			target.__BehovOpphortDato = GetTS(behovOpphortDato);
			target.__BehovTolkSprak = GetCS(MessageCode.KithCode.code_3303_Spraak, behovTolkSprak);
			// Each impairment flag is written only when supplied, so null leaves that element out.
			if (synsvikt != null)
			{
				target.__Synsvikt = synsvikt.Value;
				target.__SynsviktSpecified = true;
			}

			if (horselsvikt != null)
			{
				target.__Horselsvikt = horselsvikt.Value;
				target.__HorselsviktSpecified = true;
			}

			object parent = GetTarget();

			// The single-slot parent takes precedence when a target implements both interfaces.
			if (parent is IAssistertKommunikasjonSingleParent)
			{
				((IAssistertKommunikasjonSingleParent)parent).AssistertKommunikasjon = target;
			}
			else if (parent is IAssistertKommunikasjonCollectionParent)
			{
				IAssistertKommunikasjonCollectionParent parentCollection = (IAssistertKommunikasjonCollectionParent)parent;

				if (parentCollection.AssistertKommunikasjonCollection == null)
				{
					// The collection parent's ArrayList is created on the first add.
					parentCollection.AssistertKommunikasjonCollection = new System.Collections.ArrayList();
				}

				parentCollection.AssistertKommunikasjonCollection.Add(target);
			}
			else
			{
				// Any other target raises InvalidTargetException.
				throw new InvalidTargetException(parent.GetType(), typeof(IAssistertKommunikasjonSingleParent), typeof(IAssistertKommunikasjonCollectionParent));
			}

			// Pushed so the interpreter-need and preferred-interpreter targets can be reached
			// beneath it.
			PushTarget(target);
		}

		public bool TargetNextInfoReservasjon()
		{
            // Steps out of the previous reservation block before finding the collection parent.
            StepOutIfCurrentTargetTypeOf<InfoReservasjon>();
			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoReservasjonEnum;
			// On this interface the collection property itself is named InfoReservasjon.
			return TargetNext(parent.InfoReservasjon, ref enumerator);
		}

		/// <summary>
		/// Appends a reservation block to the parent's collection and pushes it so reservation
		/// wishes can be added.
		/// </summary>
		public void AddInfoReservasjonTarget()
		{
			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();

			InfoReservasjon target = new InfoReservasjon();

			if (parent.InfoReservasjon == null)
			{
				// The ArrayList is created on the first add.
				parent.InfoReservasjon = new System.Collections.ArrayList();
			}

			parent.InfoReservasjon.Add(target);

			// Add stack
			PushTarget(target);
		}

		public bool TargetNextReservasjonOnske()
		{
            // Walks the reservation wishes inside the block on top, stepping out of the previous
            // wish first.
            StepOutIfCurrentTargetTypeOf<ReservasjonOnske>();
			InfoReservasjon target = GetTarget<InfoReservasjon>();

			System.Collections.IEnumerator enumerator = target.ReservasjonOnskeEnum;
			// The result is false once the wishes are exhausted.
			return TargetNext(target.__ReservasjonOnskeCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the reservation wish on top; the withdrawal date is null unless flagged.
		/// </summary>
		public void GetReservasjonOnske(out string gjelder, out DateTime? framsattDato, out DateTime? trukketTilbakeDato, out string merknad)
		{
			ReservasjonOnske target = GetTarget<ReservasjonOnske>();

			merknad = target.__Merknad;
			// The proposal date is read without its Specified flag.
			trukketTilbakeDato = target.__TrukketTilbakeDatoSpecified ? target.__TrukketTilbakeDato : null;
			framsattDato = target.__FramsattDato;
			// The subject of the wish is plain text.
			gjelder = target.__Gjelder;
		}

		/// <summary>
		/// Builds a reservation wish, appends it to the block on top and pushes it so its proposer
		/// and withdrawer can be targeted.
		/// </summary>
		public void AddReservasjonOnskeTarget(string gjelder, DateTime? framsattDato, DateTime? trukketTilbakeDato, string merknad)
		{
			ReservasjonOnske target = new ReservasjonOnske();

			target.__Gjelder = gjelder;
			// Each date is flagged only when supplied; the proposal date passes through
			// GetDateTime, while the withdrawal date is stored as given.
			if (framsattDato != null)
			{
				target.__FramsattDato = GetDateTime(framsattDato.Value);
				target.__FramsattDatoSpecified = true;
			}
			if (trukketTilbakeDato != null)
			{
				target.__TrukketTilbakeDato = trukketTilbakeDato.Value;
				target.__TrukketTilbakeDatoSpecified = true;
			}

			target.__Merknad = merknad;

			InfoReservasjon info = GetTarget<InfoReservasjon>();

			if (info.__ReservasjonOnskeCollection == null)
			{
				// A ReservasjonOnskeCollection is created on the first add.
				info.__ReservasjonOnskeCollection = new ReservasjonOnskeCollection();
			}

			info.__ReservasjonOnskeCollection.Add(target);

			PushTarget(target);
		}


		// ------------------------------------
		// OpplysningerAndreFaggrupper methods
		// ------------------------------------
		public bool TargetOpplysningerAndreFaggrupper()
		{
			// Pushes the single other-groups block of the interface parent; the result of
			// PushTarget is returned.
			IOpplysningerAndreFaggrupperParent parent = GetTarget<IOpplysningerAndreFaggrupperParent>();

			OpplysningerAndreFaggrupper target = parent.OpplysningerAndreFaggrupper;

			return (PushTarget(target));
		}

		public bool TargetNextOpplysningerAndreFaggrupper()
		{
            // Steps out of the previous block so repeated calls walk the collection.
            StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();
			IOpplysningerAndreFaggrupperCollectionParent parent = GetTarget<IOpplysningerAndreFaggrupperCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.OpplysningerAndreFaggrupperEnum;
			// The result is false when no further block exists.
			return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumerator);
		}


		// ---------------------------
		// AndreFagrapporter methods
		// ---------------------------
		public bool TargetAndreFagrapporter()
		{
			// Pushes the other professional reports held by the interface parent.
			IAndreFagrapporterParent parent = GetTarget<IAndreFagrapporterParent>();

			AndreFagrapporter target = parent.AndreFagrapporter;

			return (PushTarget(target));
		}

		/// <summary>
		/// Reads the reports block on top; every field is copied directly, including the start
		/// date.
		/// </summary>
		public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse, out string statusBehandlingsstart, out string forventetStatusUtskrivning)
		{
			AndreFagrapporter target = GetTarget<AndreFagrapporter>();

			forventetStatusUtskrivning = target.__ForventetStatusUtskriving;
			statusBehandlingsstart = target.__StatusBehandlingsstart;
			statusInnleggelse = target.__StatusInnleggelse;
			behandlingStart = target.__BehandlingStart;
		}

		/// <summary>
		/// Creates the reports block on the interface parent, replacing any existing one, and
		/// pushes it.
		/// </summary>
		public void AddAndreFagrapporterTarget(DateTime? behandlingStart, string statusInnleggelse, string statusBehandlingsstart, string forventetStatusUtskrivning)
		{
			IAndreFagrapporterParent parent = GetTarget<IAndreFagrapporterParent>();

			AndreFagrapporter target = new AndreFagrapporter();

			// The block is filled through its non-prefixed properties; a null start date leaves
			// BehandlingStart unassigned.
			if (behandlingStart != null)
			{
				target.BehandlingStart = behandlingStart.Value;
			}
			target.StatusInnleggelse = statusInnleggelse;
			target.StatusBehandlingsstart = statusBehandlingsstart;
			target.ForventetStatusUtskriving = forventetStatusUtskrivning;

			parent.AndreFagrapporter = target;

			PushTarget(target);
		}


		// ---------------------------
		// OpplysningerOmHjelpemidler methods
		// ---------------------------
		public bool TargetOpplysningerOmHjelpemidler()
		{
			// Pushes the aids block held by the interface parent.
			IOpplysningerOmHjelpemidlerParent parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();

			OpplysningerOmHjelpemidler target = parent.OpplysningerOmHjelpemidler;

			return PushTarget(target);
		}

		/// <summary>
		/// Creates an aids block on the interface parent, replacing any existing one, and pushes it
		/// so fixed aids and aid statuses can be added.
		/// </summary>
		public void AddOpplysningerOmHjelpemidlerTarget()
		{
			IOpplysningerOmHjelpemidlerParent parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();

			OpplysningerOmHjelpemidler target = new OpplysningerOmHjelpemidler();

			parent.OpplysningerOmHjelpemidler = target;

			PushTarget(target);
		}

		/// <summary>
		/// Walks fixed aids of the block on top; outputs are cleared first, and the result tells
		/// whether an entry was found.
		/// </summary>
		public bool GetNextFasteHjelpemidler(out string briller, out string hjelpemiddelHorsel, out bool? paceMaker, out string merknad)
		{
			merknad = null;
			paceMaker = null;
			hjelpemiddelHorsel = null;
			briller = null;


			OpplysningerOmHjelpemidler info = GetTarget<OpplysningerOmHjelpemidler>();

			System.Collections.IEnumerator enumerator = info.FasteHjelpemidlerEnum;
			FasteHjelpemidler target = GetNext<FasteHjelpemidler>(info.__FasteHjelpemidlerCollection, ref enumerator);

			if (target != null)
			{
				merknad = target.__Merknad;
				// The pacemaker flag is copied into the nullable output without checking its
				// Specified flag.
				paceMaker = target.__Pacemaker;
				// Both aid fields are CS values returned as bare codes.
				hjelpemiddelHorsel = GetCSValue(target.__HjelpemiddelHorsel);
				briller = GetCSValue(target.__Briller);
			}

			return (target != null);
		}

		/// <summary>
		/// Builds a fixed-aid record and appends it to the block on top; nothing is pushed.
		/// </summary>
		public void AddFasteHjelpemidler(string briller, string hjelpemiddelHorsel, bool? paceMaker, string merknad)
		{
			FasteHjelpemidler target = new FasteHjelpemidler();

			// Glasses and hearing aid are coded against the same list, code_8151.
			target.__Briller = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, briller);
			target.__HjelpemiddelHorsel = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, hjelpemiddelHorsel);
			// The pacemaker flag is written only when supplied.
			if (paceMaker != null)
			{
				target.__Pacemaker = paceMaker.Value;
				target.__PacemakerSpecified = true;
			}

			target.__Merknad = merknad;

			OpplysningerOmHjelpemidler parent = GetTarget<OpplysningerOmHjelpemidler>();

			if (parent.__FasteHjelpemidlerCollection == null)
			{
				// A FasteHjelpemidlerCollection is created on the first add.
				parent.__FasteHjelpemidlerCollection = new FasteHjelpemidlerCollection();
			}

			parent.__FasteHjelpemidlerCollection.Add(target);

		}


		public bool TargetNextStatusHjelpemiddel()
		{
			// Steps out of the previous status so the aids block is back on top.
			StepOutIfCurrentTargetTypeOf<StatusHjelpemiddel>();
			OpplysningerOmHjelpemidler target = GetTarget<OpplysningerOmHjelpemidler>();

			System.Collections.IEnumerator enumerator = target.StatusHjelpemiddelEnum;
			// GetNext returns the next status or null, and that value is then pushed here rather
			// than through TargetNext.
			StatusHjelpemiddel statusHjelpemiddel = GetNext<StatusHjelpemiddel>(target.__StatusHjelpemiddelCollection, ref enumerator);

			// The result is what PushTarget reports, including for the null returned at the end of
			// the collection.
			return PushTarget(statusHjelpemiddel);
		}

		public void GetStatusHjelpemiddel(out string status)
		{
			// Reads the status code of the aid status on top as a bare CS value.
			StatusHjelpemiddel target = GetTarget<StatusHjelpemiddel>();

			status = GetCSValue(target.__Status);
		}

		/// <summary>
		/// Appends a new aid status to the aids block on top and pushes it so its description can
		/// be added.
		/// </summary>
		public void AddStatusHjelpemiddelTarget(string status)
		{
			OpplysningerOmHjelpemidler parent = GetTarget<OpplysningerOmHjelpemidler>();
			// InitCollection takes the field by reference and can store a new collection into it.
			CollectionHelper.InitCollection(ref parent.__StatusHjelpemiddelCollection);

			StatusHjelpemiddel target = new StatusHjelpemiddel();

			// Status uses code_8230.
			target.__Status = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);

			parent.__StatusHjelpemiddelCollection.Add(target);

			PushTarget(target);
		}

		public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
		{
			// Reads the description of the aid status on top; the description is expected to
			// exist.
			Hjelpemiddelbeskrivelse target = GetTarget<StatusHjelpemiddel>().__Hjelpemiddelbeskrivelse;

			betegnelseHjelpemiddel = target.__BetegnelseHjelpemiddel;
			hjelpemiddelkodeRTV = GetCVValue(target.__HjelpemiddelkodeRTV);
			// The sequence number is stored and returned as a string.
			sekvensnummer = target.__Sekvensnummer;
		}

		/// <summary>
		/// Creates the description and assigns it to the aid status on top; nothing is pushed.
		/// </summary>
		public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
		{
			StatusHjelpemiddel parent = GetTarget<StatusHjelpemiddel>();

			Hjelpemiddelbeskrivelse target = new Hjelpemiddelbeskrivelse();

			target.__Sekvensnummer = sekvensnummer;
			// The aid code is wrapped in a CV holding only __V, with no code system; a null code
			// leaves the element out.
			if (hjelpemiddelkodeRTV != null)
			{
				CV hjelpemiddelkodeCV = new CV();
				hjelpemiddelkodeCV.__V = hjelpemiddelkodeRTV;
				target.__HjelpemiddelkodeRTV = hjelpemiddelkodeCV;
			}
			target.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;

			parent.__Hjelpemiddelbeskrivelse = target;
		}
		// -------------------------
		// Fraversassistent methods
		// -------------------------
		public void TargetFraversassistent()
		{
			// Requires the absence message on top and pushes its assistant block, even when it is
			// null.
			Fraversassistent target = GetTarget<MeldingFravar>().__Fraversassistent;

			PushTarget(target);
		}

		/// <summary>
		/// Reads the absence assistant on top; optional values are copied into the nullable outputs
		/// without checking their flags.
		/// </summary>
		public void GetFraversassistent(out bool mottakerFravarende, out bool? meldingVideresendt, out DateTime? fravarendeFraDato, out DateTime? fravarendeTilDato, out string merknad)
		{
			Fraversassistent target = GetTarget<Fraversassistent>();

			merknad = target.__Merknad;
			fravarendeTilDato = target.__FravarendeTilDato;
			fravarendeFraDato = target.__FravarendeFraDato;
			meldingVideresendt = target.__MeldingVideresendt;
			mottakerFravarende = target.__MottakerFravarende;
		}

		/// <summary>
		/// Creates the absence assistant, assigns it to the absence message on top, replacing any
		/// previous one, and pushes it.
		/// </summary>
		public void AddFraversassistentTarget(bool mottakerFravarende, bool? meldingVideresendt, DateTime? fravarendeFraDato, DateTime? fravarendeTilDato, string merknad)
		{
			Fraversassistent target = new Fraversassistent();

			target.__MottakerFravarende = mottakerFravarende;
			// The recipient-absent flag is always specified; forwarding and both dates are flagged
			// only when supplied.
			target.__MottakerFravarendeSpecified = true;
			if (meldingVideresendt != null)
			{
				target.__MeldingVideresendt = meldingVideresendt.Value;
				target.__MeldingVideresendtSpecified = true;
			}
			if (fravarendeFraDato != null)
			{
				target.__FravarendeFraDato = fravarendeFraDato.Value;
				target.__FravarendeFraDatoSpecified = true;
			}
			if (fravarendeTilDato != null)
			{
				target.__FravarendeTilDato = fravarendeTilDato.Value;
				target.__FravarendeTilDatoSpecified = true;
			}
			target.__Merknad = merknad;

			MeldingFravar parent = GetTarget<MeldingFravar>();

			parent.__Fraversassistent = target;

			PushTarget(target);
		}

		/// <summary>
		/// Reads the single timed event through the single-slot parent; when there is no event, all
		/// outputs keep their defaults.
		/// </summary>
		public void GetTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse, out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
		{
			stedForHendelse = null;
			merknad = null;
			anslag = false;
			tidspunktForHendelse = null;
			beskrivelseAvHendelse = null;
			hendelsekode = null;

			TidsfestetHendelse target = GetTarget<ITidsfestetHendelseParent>().TidsfestetHendelse;

			if (target != null)
			{
				// The place is read only when the place element exists, so a missing one leaves
				// stedForHendelse null.
				if (target.__StedForHendelse != null)
					stedForHendelse = target.__StedForHendelse.__StedHendelse;
				merknad = target.__Merknad;
				anslag = target.__Anslag;
				// The event time is a TS unwrapped through GetTSValue.
				tidspunktForHendelse = GetTSValue(target.__TidspunktForHendelse);
				beskrivelseAvHendelse = target.__BeskrivelseAvHendelse;
				hendelsekode = GetCVValue(target.__Hendelsekode);
			}
		}

		/// <summary>
		/// Walks timed events of a collection parent without pushing; outputs are cleared first and
		/// filled for a found entry.
		/// </summary>
		public bool GetNextTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse, out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
		{
			stedForHendelse = null;
			merknad = null;
			anslag = false;
			tidspunktForHendelse = null;
			beskrivelseAvHendelse = null;
			hendelsekode = null;

			ITidsfestetHendelseCollectionParent parent = GetTarget<ITidsfestetHendelseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.TidsfestetHendelseEnum;
			TidsfestetHendelse target = GetNext<TidsfestetHendelse>(parent.TidsfestetHendelseCollection, ref enumerator);

			if (target != null)
			{
				// Same place handling as the single-event reader: null when there is no place
				// element.
				if (target.__StedForHendelse != null)
					stedForHendelse = target.__StedForHendelse.__StedHendelse;
				merknad = target.__Merknad;
				anslag = target.__Anslag;
				tidspunktForHendelse = GetTSValue(target.__TidspunktForHendelse);
				beskrivelseAvHendelse = target.__BeskrivelseAvHendelse;
				hendelsekode = GetCVValue(target.__Hendelsekode);
            }

			return target != null;
		}

		/// <summary>
		/// Builds a timed event and places it in a single slot or a collection depending on the
		/// current target; it is not pushed.
		/// </summary>
		public void AddTidsfestetHendelse(string hendelsekode, string hendelseskodeKodeverk, string beskrivelseAvHendelse, DateTime? tidspunktForHendelse, bool anslag, string merknad, string stedForHendelse)
		{
			TidsfestetHendelse target = new TidsfestetHendelse();

			CV c = null;

			// The code system string picks the code list: "9131" uses code_9131_TypeHendelse,
			// "9121" uses code_9121_Hendelseskode, and any other value leaves the event code null.
			if (hendelseskodeKodeverk == "9131")
			{
				c = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, hendelsekode);
			}
			else if (hendelseskodeKodeverk == "9121")
			{
				c = GetCV(MessageCode.KithCode.code_9121_Hendelseskode, hendelsekode);
			}

			target.__Hendelsekode = c;
			target.__BeskrivelseAvHendelse = beskrivelseAvHendelse;
			// The time goes through GetTS with the nullable value as it is.
			target.__TidspunktForHendelse = GetTS(tidspunktForHendelse);
			target.__Anslag = anslag;
			// The estimate flag is always specified.
			target.__AnslagSpecified = true;
			target.__Merknad = merknad;

			object parent = GetTarget();

			// The single-slot parent is preferred when a target implements both interfaces.
			if (parent is ITidsfestetHendelseParent)
			{
				((ITidsfestetHendelseParent)parent).TidsfestetHendelse = target;
			}
			else if (parent is ITidsfestetHendelseCollectionParent)
			{
				ITidsfestetHendelseCollectionParent parentCollection = (ITidsfestetHendelseCollectionParent)parent;

				if (parentCollection.TidsfestetHendelseCollection == null)
				{
					// A TidsfestetHendelseCollection is created on the first add.
					parentCollection.TidsfestetHendelseCollection = new TidsfestetHendelseCollection();
				}

				parentCollection.TidsfestetHendelseCollection.Add(target);
			}
			else
			{
				// Any other target raises InvalidTargetException.
				throw new InvalidTargetException(parent.GetType(), typeof(ITidsfestetHendelseParent), typeof(ITidsfestetHendelseCollectionParent));
			}
		}


		public bool TargetNextOpplysningOpphold()
		{
            // Steps out of the previous stay record so the epicrisis is back on top.
            StepOutIfCurrentTargetTypeOf<OpplysningOpphold>();
			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();

			System.Collections.IEnumerator enumerator = target.OpplysningOppholdEnum;
			// The result is false once the stay records are exhausted.
			return TargetNext(target.__OpplysningOppholdCollection, ref enumerator);
		}

		/// <summary>
		/// Walks service needs of the epicrisis on top without pushing; outputs start as null.
		/// </summary>
		public bool GetNextTjenesteBehov(out string iPlosTjenestetype, out string betegnelseTjeneste, out string vedInstitusjon, out string beskrivelseAvTjeneste, out string antallEnheterOnsket, out string enhet)
		{
			enhet = null;
			antallEnheterOnsket = null;
			beskrivelseAvTjeneste = null;
			vedInstitusjon = null;
			betegnelseTjeneste = null;
			iPlosTjenestetype = null;

			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();

			System.Collections.IEnumerator enumerator = target.TjenesteBehovEnum;
			TjenesteBehov nextTarget = GetNext<TjenesteBehov>(target.__TjenesteBehovCollection, ref enumerator);

			if (nextTarget != null)
			{
				enhet = nextTarget.__Enhet;
				// The wanted unit count is converted to a string through GetDouble.
				antallEnheterOnsket = GetDouble(nextTarget.__AntallEnheterOnsket);
				beskrivelseAvTjeneste = nextTarget.__BeskrivelseAvTjeneste;
				vedInstitusjon = nextTarget.__VedInstitusjon;
				betegnelseTjeneste = nextTarget.__BetegnelseTjeneste;
				// Service type is returned as a bare CV code.
				iPlosTjenestetype = GetCVValue(nextTarget.__IPLOStjenestetype);
			}

			return nextTarget != null;
		}

		public bool TargetNextInfoKontrolltime()
		{
            // Steps out of the previous follow-up appointment so the epicrisis is back on top.
            StepOutIfCurrentTargetTypeOf<InfoKontrolltime>();
			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();

			System.Collections.IEnumerator enumerator = target.InfoKontrolltimeEnum;
			// The result is false when no further appointment exists.
			return TargetNext(target.__InfoKontrolltimeCollection, ref enumerator);
		}

		/// <summary>
		/// Reads the same appointment collection through the same enumerator property as
		/// TargetNextInfoKontrolltime, but only reports which child blocks the next appointment
		/// has.
		/// </summary>
		public bool GetNextInfoKontrolltime(out bool hasInformasjonOmTime, out bool hasKontrolltimeBestilt)
		{
			hasKontrolltimeBestilt = false;
			hasInformasjonOmTime = false;

			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();

			System.Collections.IEnumerator enumerator = target.InfoKontrolltimeEnum;
			InfoKontrolltime nextTarget = GetNext<InfoKontrolltime>(target.__InfoKontrolltimeCollection, ref enumerator);

			if (nextTarget != null)
			{
				// Each output is true when the matching child element is present.
				hasKontrolltimeBestilt = (nextTarget.__KontrolltimeBestill != null);
				hasInformasjonOmTime = (nextTarget.__InformasjonOmTime != null);
			}

			return (nextTarget != null);
		}

		/// <summary>
		/// Reads appointment details through the appointment on top; the details block is expected
		/// to exist.
		/// </summary>
		public void GetInformasjonOmTime(out bool bestiltKontrolltime, out DateTime? tidspunktTime, out string varighet, out string stedTime, out bool pasientInformert, out bool parorendeInformert)
		{
			parorendeInformert = false;
			pasientInformert = false;

			InformasjonOmTime target = GetTarget<InfoKontrolltime>().__InformasjonOmTime;

			bestiltKontrolltime = target.__BestiltKontrolltime;
			tidspunktTime = target.__TidspunktTime;
			varighet = target.__Varighet;
			stedTime = target.__StedTime;

			// The informed-parties block is optional; when it is absent, both flags stay false.
			InformertOm informertOm = target.__InformertOm;

			if (informertOm != null)
			{
				pasientInformert = informertOm.__PasientInformert;
				parorendeInformert = informertOm.__ParorendeInformert;
			}
		}

		/// <summary>
		/// Builds appointment details with an informed-parties block and assigns them to the
		/// appointment on top; nothing is pushed.
		/// </summary>
		public void AddInformasjonOmTime(bool bestiltKontrolltime, DateTime? tidspunktTime, string varighet, string stedTime, bool pasientInformert, bool parorendeInformert)
		{
			InformasjonOmTime target = new InformasjonOmTime();

			target.__BestiltKontrolltime = bestiltKontrolltime;
			// The booked flag is always specified; the appointment time is flagged only when
			// supplied.
			target.__BestiltKontrolltimeSpecified = true;

			if (tidspunktTime != null)
			{
				target.__TidspunktTime = tidspunktTime.Value;
				target.__TidspunktTimeSpecified = true;
			}

			target.__Varighet = varighet;
			target.__StedTime = stedTime;

			// An InformertOm block is always created, with both flags specified, so both are
			// always serialized.
			InformertOm informertOm = new InformertOm();

			informertOm.__ParorendeInformert = parorendeInformert;
			informertOm.__ParorendeInformertSpecified = true;
			informertOm.__PasientInformert = pasientInformert;
			informertOm.__PasientInformertSpecified = true;

			target.__InformertOm = informertOm;

			InfoKontrolltime infoKontrolltime = GetTarget<InfoKontrolltime>();
			infoKontrolltime.__InformasjonOmTime = target;
		}


		// ------------------------------------
		// InfoIPLOSrelevantInformasjon methods
		// ------------------------------------
		public bool TargetInfoIPLOSrelevantInformasjon()
		{
			// Pushes the IPLOS-relevant information block of the OverforingMedisinskeOpplysninger
			// on top.
			OverforingMedisinskeOpplysninger opplysninger = GetTarget<OverforingMedisinskeOpplysninger>();

			InfoIPLOSrelevantInformasjon target = opplysninger.__InfoIPLOSrelevantInformasjon;

			return (PushTarget(target));
		}

		/// <summary>
		/// Creates the IPLOS-relevant block, replacing any existing one, and pushes it so
		/// time-period diagnoses can be added.
		/// </summary>
		public void AddInfoIPLOSrelevantInformasjonTarget()
		{
			OverforingMedisinskeOpplysninger target = GetTarget<OverforingMedisinskeOpplysninger>();

			target.__InfoIPLOSrelevantInformasjon = new InfoIPLOSrelevantInformasjon();

			// Add to stacktarget
			PushTarget(target.__InfoIPLOSrelevantInformasjon);
		}


		// ------------------------
		// TidsfestetHendelse methods
		// ------------------------
		public bool TargetTidsfestetHendelse()
		{
			// Pushes the single timed event of the interface parent.
			ITidsfestetHendelseParent parent = GetTarget<ITidsfestetHendelseParent>();

			TidsfestetHendelse target = parent.TidsfestetHendelse;

			return PushTarget(target);
		}

		public bool TargetNextTidsfestetHendelse()
		{
            // Steps out of the previous timed event so the collection parent can be found.
            StepOutIfCurrentTargetTypeOf<TidsfestetHendelse>();
			ITidsfestetHendelseCollectionParent parent = GetTarget<ITidsfestetHendelseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.TidsfestetHendelseEnum;
			// The result is false when no further event exists.
			return TargetNext(parent.TidsfestetHendelseCollection, ref enumerator);
		}

		/// <summary>
		/// Walks the diagnosis collection by pushing each entry; the result of TargetNext is
		/// discarded, so callers cannot tell from this call when the end is reached.
		/// </summary>
		public void TargetNextMedisinskDiagnose()
		{
            StepOutIfCurrentTargetTypeOf<MedisinskDiagnose>();
			IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.MedisinskDiagnoseEnum;
			TargetNext(parent.MedisinskDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Creates medical information on the interface parent, replacing any existing one, and
		/// pushes it.
		/// </summary>
		public void AddMedisinskfagligeOpplysningerTarget()
		{
			IMedisinskfagligeOpplysningerParent parent = GetTarget<IMedisinskfagligeOpplysningerParent>();

			MedisinskfagligeOpplysninger target = new MedisinskfagligeOpplysninger();

			parent.MedisinskfagligeOpplysninger = target;

			PushTarget(target); // to start setting data to medisinsk fagliga opplysninger
		}

		/// <summary>
		/// Returns the string produced by the cave sub-handler for the new cave target.
		/// </summary>
		public string AddCaveTarget()
		{
			return EpjCaveHandler.AddCaveTarget();
		}

		public void TargetLegemidler()
		{
			// Medication list navigation and creation through AddForskrivningsinfo are forwarded
			// to the legemiddel sub-handler.
			EpjLegemiddelHandler.TargetLegemidler();
		}

		public string AddLegemidlerTarget()
		{
			return EpjLegemiddelHandler.AddLegemidlerTarget();
		}

		public bool TargetLegemiddelinfo()
		{
			return EpjLegemiddelHandler.TargetLegemiddelinfo();
		}

		public bool TargetNextLegemiddelinfo()
		{
			return EpjLegemiddelHandler.TargetNextLegemiddelinfo();
		}

		public void TargetForenkletForskrivning()
		{
			EpjLegemiddelHandler.TargetForenkletForskrivning();
		}

		public string AddLegemiddelinfoTarget()
		{
			return EpjLegemiddelHandler.AddLegemiddelinfoTarget();
		}

		public void GetForenkletForskrivning(out string statusTilForskrivningen, out string inngaarIMultidose, out string reseptId, out string merknad)
		{
			EpjLegemiddelHandler.GetForenkletForskrivning(out statusTilForskrivningen, out inngaarIMultidose, out reseptId, out merknad);
		}

		public void AddForenkletForskrivningTarget(string statusTilForskrivningen, string inngaarIMultidose, string reseptId, string merknad)
		{
			EpjLegemiddelHandler.AddForenkletForskrivningTarget(statusTilForskrivningen, inngaarIMultidose, reseptId, merknad);
		}

		/// <summary>
		/// Forwards thirteen out values and the result from the sub-handler's prescription reader.
		/// </summary>
		public bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr, out string navn, out string generiskNavn, out string atc, out string legemiddelform, out string styrkeValue, out string styrkeUnit, out string bruk, out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			return EpjLegemiddelHandler.GetForskrivningsinfo(out bruksomradeTekst, out dosVeiledEnkel, out nr, out navn, out generiskNavn, out atc, out legemiddelform, out styrkeValue, out styrkeUnit, out bruk, out doseringStarttidspunkt, out doseringSluttidspunkt, out skalIkkeTasSammenMedAnnetLegemiddel);
		}

		/// <summary>
		/// The writer takes the ATC code and its display name separately, where the reader returns
		/// a single atc value.
		/// </summary>
		public void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr, string navn, string generiskNavn, string atcKode, string atcDN, string legemiddelform, string styrkeValue, string styrkeUnit, string bruk, DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt, bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			EpjLegemiddelHandler.AddForskrivningsinfo(bruksomradeTekst, dosVeiledEnkel, nr, navn, generiskNavn, atcKode, atcDN, legemiddelform, styrkeValue, styrkeUnit, bruk, doseringStarttidspunkt, doseringSluttidspunkt, skalIkkeTasSammenMedAnnetLegemiddel);
		}

		public bool TargetPersonTolkebehov()
		{
			// Requires assisted communication on top and pushes its interpreter-need element.
			AssistertKommunikasjon parent = GetTarget<AssistertKommunikasjon>();

			return PushTarget(parent.__PersonTolkebehov);
		}

		public bool TargetPreferertTolk()
		{
			// Pushes the preferred interpreter of the assisted-communication element on top.
			AssistertKommunikasjon parent = GetTarget<AssistertKommunikasjon>();

			return PushTarget(parent.__PreferertTolk);
		}

		public bool TargetFramsattAv()
		{
			// Requires a reservation wish on top and pushes the party who put it forward.
			ReservasjonOnske parent = GetTarget<ReservasjonOnske>();

			return PushTarget(parent.__FramsattAv);
		}

		public bool TargetTrukketTilbakeAv()
		{
			// Pushes the party who withdrew the reservation wish on top.
			ReservasjonOnske parent = GetTarget<ReservasjonOnske>();

			return PushTarget(parent.__TrukketTilbakeAv);
		}

		public bool TargetNextTidsperiodeDiagnose()
		{
			// Steps out of the previous diagnosis period so the IPLOS-relevant block is back on
			// top.
			StepOutIfCurrentTargetTypeOf<TidsperiodeDiagnose>();
			InfoIPLOSrelevantInformasjon target = GetTarget<InfoIPLOSrelevantInformasjon>();

			System.Collections.IEnumerator enumerator = target.TidsperiodeDiagnoseEnum;
			// The result is false when no further period exists.
			return TargetNext(target.__TidsperiodeDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Appends a diagnosis period to the IPLOS-relevant block on top and pushes it, so
		/// AddMedisinskDiagnose then writes into the period.
		/// </summary>
		public void AddTidsperiodeDiagnoseTarget(DateTime startdatoDiagnose, DateTime? sluttdatoDiagnose)
		{
			TidsperiodeDiagnose target = new TidsperiodeDiagnose();
			target.__StartdatoDiagnose = startdatoDiagnose;
			target.__StartdatoDiagnoseSpecified = true;
			// A missing end date stores default(DateTime) with the flag false, so it is not
			// serialized; a given end date is stored and flagged.
			target.__SluttdatoDiagnose = (sluttdatoDiagnose.HasValue ? sluttdatoDiagnose.Value : default(DateTime));
			target.__SluttdatoDiagnoseSpecified = (sluttdatoDiagnose.HasValue);

			InfoIPLOSrelevantInformasjon info = GetTarget<InfoIPLOSrelevantInformasjon>();

			// InitCollection can create the period collection through the field reference before
			// the add.
			CollectionHelper.InitCollection(ref info.__TidsperiodeDiagnoseCollection);

			info.__TidsperiodeDiagnoseCollection.Add(target);

			PushTarget(target); // legg til på stacken
		}

		public void GetTidsperiodeDiagnose(out DateTime startdatoDiagnose, out DateTime? sluttdatoDiagnose)
		{
			TidsperiodeDiagnose target = GetTarget<TidsperiodeDiagnose>();
			startdatoDiagnose = target.__StartdatoDiagnose;
			// An unflagged end date is returned as null; the start date is always returned.
			sluttdatoDiagnose = target.__SluttdatoDiagnoseSpecified ? target.__SluttdatoDiagnose : default(DateTime?);
		}

		public void GetInnholdKonsultasjon(out string typeInnholdKonsultasjon, out string merknad)
		{
			// Reads the consultation content through the Konsultasjon on top; the content block is
			// expected to exist.
			InnholdKonsultasjon target = GetTarget<Konsultasjon>().__InnholdKonsultasjon;

			typeInnholdKonsultasjon = GetCSValue(target.__TypeInnholdKonsultasjon);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Creates the consultation content, coded against code_9137, and assigns it to the
		/// Konsultasjon on top, replacing any previous one; nothing is pushed.
		/// </summary>
		public void AddInnholdKonsultasjon(string typeInnholdKonsultasjon, string merknad)
		{
			Konsultasjon info = GetTarget<Konsultasjon>();

			InnholdKonsultasjon target = new InnholdKonsultasjon();

			target.__TypeInnholdKonsultasjon = GetCS(MessageCode.KithCode.code_9137_TypeInnholdKonsultasjonsmelding, typeInnholdKonsultasjon);
			target.__Merknad = merknad;

			info.__InnholdKonsultasjon = target;
		}
	}
}
