// Waiting piece of PoV14meldingHandlerBase: its members that read and write the PO component's content classes (absent from the
// first commit; only the roots and Pasientlogistikk's notices are written). Moved unchanged; left out (README).
// waits for: The type or namespace name 'IInformasjonOmForsendelsenParent' could not be found (and about 130 more content classes and parent interfaces of the PO component)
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
	public abstract partial class PoV14meldingHandlerBase
	{
		// --------------------
		// Foresporsel methods
		// --------------------
		public void GetForesporsel(out string typeForesp, out string formaal, out string formaalKodeverk, out string hastegrad, out string typeJournalinfo, out string sporsmal, out string begrunnelse, out DateTime? fraDato, out DateTime? tilDato, out string refDokIdForesp)
		{
			// The current target must be InformasjonOmForsendelsen, not the Foresporsel itself;
			// that child is not pushed.
			InformasjonOmForsendelsen info = GetTarget<InformasjonOmForsendelsen>();

			Foresporsel target = info.__Foresporsel;
			// Foresporsel is mandatory here. A missing one is reported as an exception rather than
			// as null outputs.
			if (target == null)
				throw new MandatoryTagMissingException("Forsendelsen");

			typeForesp = GetCVValue(target.__TypeForesp);
			formaal = GetCVValue(target.__Formaal);
			// The code and its code system come from the same CV. This keeps a free code list such
			// as formaalKodeverk together with its value.
			formaalKodeverk = GetCVKodeverk(target.__Formaal);
			hastegrad = GetCSValue(target.__Hastegrad);
			typeJournalinfo = GetCVValue(target.__TypeJournalinfo);
			sporsmal = target.Sporsmal;
			begrunnelse = target.Begrunnelse;
			fraDato = target.__FraDatoSpecified ? (DateTime?)target.__FraDato : null;
			tilDato = target.__TilDatoSpecified ? (DateTime?)target.__TilDato : null;
			refDokIdForesp = target.RefDokIdForesp;
		}

		public void AddForesporsel(string typeForesp, string formaal, string formaalKodeverk, string hastegrad, string typeJournalinfo, string sporsmal, string begrunnelse, DateTime? fraDato, DateTime? tilDato, string refDokIdForesp)
		{
			InformasjonOmForsendelsen info = GetTarget<InformasjonOmForsendelsen>();

			Foresporsel addTarget = new Foresporsel();

			// The code is checked against a fixed KITH list. Formaal below takes its code system
			// from the caller instead.
			addTarget.__TypeForesp = GetCV(MessageCode.KithCode.code_9152_StandardiserteSporsmalVedrorendePasientsamhandling, typeForesp);

			// Formaal is built by hand because its code system is supplied by the caller rather
			// than fixed.
			CV formaalCV = new CV();
			formaalCV.__V = formaal;
			formaalCV.__S = formaalKodeverk;
			addTarget.__Formaal = formaalCV;

			addTarget.__Hastegrad = GetCS(MessageCode.KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);
			addTarget.__TypeJournalinfo = GetCV(MessageCode.KithCode.code_9066_KategoriIJournalInformasjon, typeJournalinfo);
			addTarget.Sporsmal = sporsmal;
			addTarget.Begrunnelse = begrunnelse;
			// The dates are marked as present only when given. Otherwise the serializer omits them
			// and they read back as null.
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


			// Replaces any earlier Foresporsel. Nothing is pushed, so the
			// InformasjonOmForsendelsen stays the current target.
			info.__Foresporsel = addTarget;

		}

		// ------------------------------
		// OpplysningerTilSoknad methods
		// ------------------------------
		public void GetOpplysningerTilSoknad(out bool legemiddellisteVedlagt, out bool egensoknadSendt, out bool? legemiddlerMedPasient, out string merknad)
		{
			// Requires OverforingMedisinskeOpplysninger on top. The child is read without a null
			// check, so it must have been added.
			OverforingMedisinskeOpplysninger info = GetTarget<OverforingMedisinskeOpplysninger>();

			OpplysningerTilSoknad target = info.__OpplysningerTilSoknad;
			legemiddellisteVedlagt = target.__LegemiddellisteVedlagt;
			egensoknadSendt = target.__EgensoknadSendt;
			legemiddlerMedPasient = target.__LegemidlerMedPasientenSpecified ? (bool?)target.__LegemidlerMedPasienten : null;
			merknad = target.__Merknad;
		}

		public void AddOpplysningerTilSoknad(bool legemiddellisteVedlagt, bool egensoknadSendt, bool? legemiddlerMedPasient, string merknad)
		{
			OverforingMedisinskeOpplysninger info = GetTarget<OverforingMedisinskeOpplysninger>();

			// The two plain bools are always flagged as specified. The nullable one is flagged
			// only when it has a value.
			OpplysningerTilSoknad addTarget = new OpplysningerTilSoknad();

			addTarget.__LegemiddellisteVedlagt = legemiddellisteVedlagt;
			addTarget.__LegemiddellisteVedlagtSpecified = true;
			addTarget.__EgensoknadSendt = egensoknadSendt;
			addTarget.__EgensoknadSendtSpecified = true;
			if (legemiddlerMedPasient != null)
			{
				addTarget.__LegemidlerMedPasienten = legemiddlerMedPasient.Value;
				addTarget.__LegemidlerMedPasientenSpecified = true;
			}
			addTarget.__Merknad = merknad;

			// Replaces any previous child. Nothing is pushed.
			info.__OpplysningerTilSoknad = addTarget;
		}

		public bool TargetNextInfoKontaktepisode()
		{
            // Steps out of the previous contact episode before locating its collection parent.
            StepOutIfCurrentTargetTypeOf<InfoKontaktepisode>();

			IInfoKontaktepisodeCollectionParent parent = GetTarget<IInfoKontaktepisodeCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoKontaktepisodeEnum;
			return TargetNext(parent.InfoKontaktepisodeCollection, ref enumerator);
		}

		/// <summary>
		/// Always appends a new episode to the collection, creating the collection on first use,
		/// and pushes the new episode.
		/// </summary>
		public void AddInfoKontaktepisodeTarget()
		{
			IInfoKontaktepisodeCollectionParent parent = GetTarget<IInfoKontaktepisodeCollectionParent>();

			if (parent.InfoKontaktepisodeCollection == null)
			{
				parent.InfoKontaktepisodeCollection = new InfoKontaktepisodeCollection();
			}

			InfoKontaktepisode infoKontaktepisode = new InfoKontaktepisode();

			parent.InfoKontaktepisodeCollection.Add(infoKontaktepisode);

			PushTarget(infoKontaktepisode);
		}

		public void GetFellesinfoKontaktepisode(out string kontaktType, out string konsultasjonsform, out DateTime? kontaktStartet, out DateTime? kontaktAvsluttet, out string merknad)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			// The shared episode part is used without a null check, so AddFellesinfoKontaktepisode
			// must have run for this episode.
			FellesinfoKontaktepisode target = infoKontaktepisode.__FellesinfoKontaktepisode;
			kontaktType = GetCVValue(target.__Kontakttype);
			konsultasjonsform = GetCVValue(target.__Konsultasjonsform);
			kontaktStartet = GetTSValue(target.__KontaktStartet);
			kontaktAvsluttet = GetTSValue(target.__KontaktAvsluttet);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// Konsultasjonsform is not written here, although GetFellesinfoKontaktepisode reads it.
		/// </summary>
		public void AddFellesinfoKontaktepisode(string kontaktType, DateTime? kontaktStartet, DateTime? kontaktAvsluttet, string merknad)
		{
			FellesinfoKontaktepisode target = new FellesinfoKontaktepisode();

			target.__Kontakttype = GetCV(MessageCode.KithCode.code_8432_Kontakttype, kontaktType);
			// Nullable times are wrapped by GetTS, which receives the null too.
			target.__KontaktStartet = GetTS(kontaktStartet);
			target.__KontaktAvsluttet = GetTS(kontaktAvsluttet);
			target.__Merknad = merknad;

			// The episode is fetched after the child is built. Only the assignment depends on the
			// current target.
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();
			infoKontaktepisode.__FellesinfoKontaktepisode = target;
		}

		/// <summary>
		/// Returns false with null outputs when the episode carries no extra information.
		/// </summary>
		public bool GetTilleggsinfoKontaktepisode(out string stedForKontaktepisode, out string stedForKontakt)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			stedForKontakt = null;
			stedForKontaktepisode = null;

			if (infoKontaktepisode.__TilleggsinfoKontaktepisode != null)
			{
				stedForKontakt = infoKontaktepisode.__TilleggsinfoKontaktepisode.__StedForKontakt;
				stedForKontaktepisode = GetCVValue(infoKontaktepisode.__TilleggsinfoKontaktepisode.__StedForKontaktepisode);
				return true;
			}

			return false;
		}

		public void AddTilleggsinfoKontaktepisode(string stedForKontakt, string stedForKontaktepisode)
		{
			InfoKontaktepisode infoKontaktepisode = GetTarget<InfoKontaktepisode>();

			TilleggsinfoKontaktepisode target = new TilleggsinfoKontaktepisode();
			// Place of the episode is coded against a fixed list. The free-text place is stored as
			// given.
			target.__StedForKontaktepisode = GetCV(MessageCode.KithCode.code_8434_StedForAktivitet, stedForKontaktepisode);
			target.__StedForKontakt = stedForKontakt;

			infoKontaktepisode.__TilleggsinfoKontaktepisode = target;
		}

		/// <summary>
		/// All outputs start as null, so at the end of the list the caller gets nulls and false.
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
				funksjonsomrade = GetCVValue(nextTarget.__Funksjonsomraade);
				funksjonsomradeKodeverk = GetCVKodeverk(nextTarget.__Funksjonsomraade);
				kodetVurdering = GetCVValue(nextTarget.__KodetVurdering);
				kodetVurderingKodeverk = GetCVKodeverk(nextTarget.__KodetVurdering);
				vurderingTekst = nextTarget.__VurderingTekst;
			}

			return nextTarget != null;
		}

		public void AddEnkeltvurdering(string funksjonsomrade, string funksjonsomradeKodeverk, string kodetVurdering, string kodetVurderingKodeverk, string vurderingTekst)
		{
			Enkeltvurdering target = new Enkeltvurdering();

			// Both codes take their code system from the caller.
			target.__Funksjonsomraade = GetCV(funksjonsomradeKodeverk, funksjonsomrade);
			target.__KodetVurdering = GetCV(kodetVurderingKodeverk, kodetVurdering);
			target.__VurderingTekst = vurderingTekst;

			InnholdVurdering parent = GetTarget<InnholdVurdering>();

			if (parent.__EnkeltvurderingCollection == null)
			{
				parent.__EnkeltvurderingCollection = new EnkeltvurderingCollection();
			}

			parent.__EnkeltvurderingCollection.Add(target);
		}

		public void AddInfoReservasjonTarget()
		{
			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();

			InfoReservasjon target = new InfoReservasjon();

			if (parent.InfoReservasjon == null)
			{
				parent.InfoReservasjon = new System.Collections.ArrayList();
			}

			parent.InfoReservasjon.Add(target);

			// Add stack
			PushTarget(target);
		}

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
			// Reads the next service need without pushing it. All outputs stay null at the end of
			// the list.
			TjenesteBehov nextTarget = GetNext<TjenesteBehov>(target.__TjenesteBehovCollection, ref enumerator);

			if (nextTarget != null)
			{
				enhet = nextTarget.__Enhet;
				// The wished-for count is returned as a string through GetDouble.
				antallEnheterOnsket = GetDouble(nextTarget.__AntallEnheterOnsket);
				beskrivelseAvTjeneste = nextTarget.__BeskrivelseAvTjeneste;
				vedInstitusjon = nextTarget.__VedInstitusjon;
				betegnelseTjeneste = nextTarget.__BetegnelseTjeneste;
				iPlosTjenestetype = GetCVValue(nextTarget.__IPLOStjenestetype);
			}

			return nextTarget != null;
		}

	}
}
