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
		/// Replaces any existing InfoAndreViktigeOpplysninger and pushes the new one.
		/// </summary>
		public void AddInfoAndreViktigeOpplysningerTarget()
		{
			IInfoAndreViktigeOpplysningerParent parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();

			InfoAndreViktigeOpplysninger target = new InfoAndreViktigeOpplysninger();

			parent.InfoAndreViktigeOpplysninger = target;

			PushTarget(target);
		}

		public bool TargetInfoAndreViktigeOpplysninger()
		{
			IInfoAndreViktigeOpplysningerParent parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();

			InfoAndreViktigeOpplysninger target = parent.InfoAndreViktigeOpplysninger;

			return (PushTarget(target));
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

		// ------------------------------------
		// OpplysningerAndreFaggrupper methods
		// ------------------------------------
		public void AddOpplysningerAndreFaggrupperTarget()
		{
			// Added under whichever kind of parent is current: a single child replaces, a
			// collection appends. Other targets throw.
			OpplysningerAndreFaggrupper target = new OpplysningerAndreFaggrupper();

			object parent = GetTarget();

			if (parent is IOpplysningerAndreFaggrupperParent)
			{
				((IOpplysningerAndreFaggrupperParent)parent).OpplysningerAndreFaggrupper = target;
			}
			else if (parent is IOpplysningerAndreFaggrupperCollectionParent)
			{
				IOpplysningerAndreFaggrupperCollectionParent collectionParent = (IOpplysningerAndreFaggrupperCollectionParent)parent;

				if (collectionParent.OpplysningerAndreFaggrupperCollection == null)
				{
					collectionParent.OpplysningerAndreFaggrupperCollection = new OpplysningerAndreFaggrupperCollection();
				}

				collectionParent.OpplysningerAndreFaggrupperCollection.Add(target);
			}
			else
			{
				throw new InvalidTargetException(parent.GetType(), typeof(IOpplysningerAndreFaggrupperParent), typeof(IOpplysningerAndreFaggrupperCollectionParent));
			}

			PushTarget(target);
		}

		// ------------------------
		// Ansvarlig
		// ------------------------
		public bool TargetAnsvarlig()
		{
			IAnsvarligParent parent = GetTarget<IAnsvarligParent>();

			Ansvarlig target = parent.Ansvarlig;

			return (PushTarget(target));
		}

		/// <summary>
		/// Steps out of the previous responsible entry before finding the collection parent.
		/// </summary>
		public bool TargetNextAnsvarlig()
		{
            StepOutIfCurrentTargetTypeOf<Ansvarlig>();
			IAnsvarligCollectionParent parent = GetTarget<IAnsvarligCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AnsvarligEnum;
			return TargetNext(parent.AnsvarligCollection, ref enumerator);
		}

		public bool TargetInfoKartleggingFunksjonsniva()
		{
			IInfoKartleggingFunksjonsnivaParent parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();

			InfoKartleggingFunksjonsniva target = parent.InfoKartleggingFunksjonsniva;

			return (PushTarget(target));
		}

		/// <summary>
		/// Replaces any existing mapping block on the parent and pushes the new one.
		/// </summary>
		public void AddInfoKartleggingFunksjonsnivaTarget()
		{
			IInfoKartleggingFunksjonsnivaParent parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();

			parent.InfoKartleggingFunksjonsniva = new InfoKartleggingFunksjonsniva();

			PushTarget(parent.InfoKartleggingFunksjonsniva);
		}

		public void GetSamletVurderingFunksjonsniva(out string pleietyngde, out string vurderingPleietyngde, out string merkad)
		{
			pleietyngde = null;

			InfoKartleggingFunksjonsniva infoKartleggingFuksjonsniva = GetTarget<InfoKartleggingFunksjonsniva>();

			SamletVurderingFunksjonsniva target = infoKartleggingFuksjonsniva.__SamletVurderingFunksjonsniva;

			merkad = target.__Merknad;
			vurderingPleietyngde = target.__VurderingPleietyngde;

			// pleietyngde stays null unless flagged. The decimal is returned as a string.
			if (target.__PleietyngdeSpecified)
			{
				pleietyngde = GetDecimal(target.__Pleietyngde);
			}
		}

		public void AddSamletVurderingFunksjonsniva(string pleietyngde, string vurderingPleietyngde, string merknad)
		{
			SamletVurderingFunksjonsniva target = new SamletVurderingFunksjonsniva();

			// The care load is always marked as specified, whatever string was given.
			target.__Pleietyngde = GetDecimal(pleietyngde);
			target.__PleietyngdeSpecified = true;
			target.__VurderingPleietyngde = vurderingPleietyngde;
			target.__Merknad = merknad;

			InfoKartleggingFunksjonsniva infoKartleggingFuksjonsniva = GetTarget<InfoKartleggingFunksjonsniva>();
			infoKartleggingFuksjonsniva.__SamletVurderingFunksjonsniva = target;
		}

		/// <summary>
		/// Reads the next mapped function without pushing it. All outputs stay null at the end of
		/// the list.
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
				funksjonsvariabel = GetCVValue(target.__Funksjonsvariabel);
			}

			return target != null;
		}

		public void AddKartlagtFunksjon(string funksjonsvariabel, string vurdering, string merknad)
		{
			KartlagtFunksjon target = new KartlagtFunksjon();

			target.__Vurdering = vurdering;
			target.__Merknad = merknad;
			target.__Funksjonsvariabel = GetCV(MessageCode.KithCode.code_9111_iPLOSFunksjonsvariabel, funksjonsvariabel);

			InfoKartleggingFunksjonsniva parent = GetTarget<InfoKartleggingFunksjonsniva>();

			if (parent.__KartlagtFunksjonCollection == null)
			{
				parent.__KartlagtFunksjonCollection = new KartlagtFunksjonCollection();
			}

			parent.__KartlagtFunksjonCollection.Add(target);
		}

		/// <summary>
		/// Reads the single Ansvarlig of the parent on top, not the current target itself. ekstern
		/// is false unless flagged.
		/// </summary>
		public void GetAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			Ansvarlig target = GetTarget<IAnsvarligParent>().Ansvarlig;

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
		/// Advances the parent's stored enumerator and reads the element it returns.
		/// </summary>
		public void GetNextAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			IAnsvarligCollectionParent parent = GetTarget<IAnsvarligCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AnsvarligEnum;
			Ansvarlig target = GetNext<Ansvarlig>(parent.AnsvarligCollection, ref enumerator);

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
		/// ekstern is always flagged. The entry goes to a single or a collection parent, whichever
		/// is current, and is then pushed.
		/// </summary>
		public void AddAnsvarligTarget(string typeHendelse, DateTime? tidspunktForHendelse, bool ekstern, string merknad)
		{
			Ansvarlig target = new Ansvarlig();

			target.__TypeHendelse = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, typeHendelse);
			if (tidspunktForHendelse != null)
			{
				target.__TidspunktForHendelse = GetDateTime(tidspunktForHendelse.Value);
				target.__TidspunktForHendelseSpecified = true;
			}
			target.__Ekstern = ekstern;
			target.__EksternSpecified = true;
			target.__Merknad = merknad;

			object parent = GetTarget();

			if (parent is IAnsvarligParent)
			{
				((IAnsvarligParent)parent).Ansvarlig = target;
			}
			else if (parent is IAnsvarligCollectionParent)
			{
				IAnsvarligCollectionParent parentCollection = (IAnsvarligCollectionParent)parent;

				if (parentCollection.AnsvarligCollection == null)
				{
					parentCollection.AnsvarligCollection = new AnsvarligCollection();
				}

				parentCollection.AnsvarligCollection.Add(target);
			}
			else
			{
				throw new InvalidTargetException(parent.GetType(), typeof(IAnsvarligParent), typeof(IAnsvarligCollectionParent));
			}

			PushTarget(target);
		}

		public bool TargetInfoInformasjonGitt()
		{
			IInfoInformasjonGittParent parent = GetTarget<IInfoInformasjonGittParent>();

			// The single child is reached through the InformasjonGitt property of the parent.
			return PushTarget(parent.InformasjonGitt);
		}

		/// <summary>
		/// Same dual-parent rule as the other Add...Target methods: replace under a single parent,
		/// append under a collection parent, throw otherwise.
		/// </summary>
		public void AddInfoInformasjonGittTarget()
		{
			InfoInformasjonGitt target = new InfoInformasjonGitt();

			object parent = GetTarget();

			if (parent is IInfoInformasjonGittParent)
			{
				((IInfoInformasjonGittParent)parent).InformasjonGitt = target;
			}
			else if (parent is IInfoInformasjonGittCollectionParent)
			{
				IInfoInformasjonGittCollectionParent collectionParent = (IInfoInformasjonGittCollectionParent)parent;

				if (collectionParent.InfoInformasjonGittCollection == null)
				{
					collectionParent.InfoInformasjonGittCollection = new System.Collections.ArrayList();
				}

				collectionParent.InfoInformasjonGittCollection.Add(target);
			}
			else
			{
				throw new InvalidTargetException(parent.GetType(), typeof(IInfoInformasjonGittParent), typeof(IInfoInformasjonGittCollectionParent));
			}

			PushTarget(target);
		}

		public bool TargetNextInfoInformasjonGitt()
		{
            StepOutIfCurrentTargetTypeOf<InfoInformasjonGitt>();
			IInfoInformasjonGittCollectionParent parent = GetTarget<IInfoInformasjonGittCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoInformasjonGittEnum;
			return TargetNext(parent.InfoInformasjonGittCollection, ref enumerator);
		}

		public bool TargetNextInformasjonGitt()
		{
            // Steps out of the previous InformasjonGitt so the enclosing InfoInformasjonGitt is
            // back on top.
            StepOutIfCurrentTargetTypeOf<InformasjonGitt>();
			InfoInformasjonGitt target = GetTarget<InfoInformasjonGitt>();

			System.Collections.IEnumerator enumerator = target.InformasjonGittEnum;
			return TargetNext(target.InformasjonGittCollection, ref enumerator);
		}

		public void GetInformasjonGitt(out string typeInformasjon, out string beskrivelseInformasjon, out bool muntligInformasjon, out DateTime? informasjonGittDato)
		{
			InformasjonGitt target = GetTarget<InformasjonGitt>();

			// The date and the bool are read without their Specified flags.
			informasjonGittDato = target.__InformasjonGittDato;
			muntligInformasjon = target.__MuntligInformasjon;
			beskrivelseInformasjon = target.__BeskrivelseInformasjon;
			typeInformasjon = GetCVValue(target.__TypeInformasjon);

		}

		/// <summary>
		/// The item is appended under the InfoInformasjonGitt on top and then pushed.
		/// </summary>
		public void AddInformasjonGittTarget(string typeInformasjon, string beskrivelseInformasjon, bool muntligInformasjon, DateTime? informasjonGittDato)
		{
			InformasjonGitt target = new InformasjonGitt();

			target.__TypeInformasjon = GetCV(MessageCode.KithCode.code_9502_TypeInformasjon, typeInformasjon);
			target.__BeskrivelseInformasjon = beskrivelseInformasjon;
			target.__MuntligInformasjon = muntligInformasjon;
			target.__MuntligInformasjonSpecified = true;

			if (informasjonGittDato != null)
			{
				target.__InformasjonGittDato = GetDateTime(informasjonGittDato.Value);
				target.__InformasjonGittDatoSpecified = true;
			}


			InfoInformasjonGitt parent = GetTarget<InfoInformasjonGitt>();

			if (parent.__InformasjonGittCollection == null)
			{
				parent.__InformasjonGittCollection = new InformasjonGittCollection();
			}

			parent.__InformasjonGittCollection.Add(target);

			PushTarget(target);
		}

		public bool TargetNextInfoAssistertKommunikasjon()
		{
            // Steps out of the previous block before finding the collection parent.
            StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoAssistertKommunikasjonCollectionEnum;
			return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumerator);
		}

		public void AddInfoAssistertKommunikasjonTarget()
		{
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();

			InfoAssistertKommunikasjon target = new InfoAssistertKommunikasjon();

			if (parent.InfoAssistertKommunikasjonCollection == null)
			{
				parent.InfoAssistertKommunikasjonCollection = new System.Collections.ArrayList();
			}

			parent.InfoAssistertKommunikasjonCollection.Add(target);

			PushTarget(target);
		}

		public void TargetAssistertKommunikasjon()
		{
			IAssistertKommunikasjonSingleParent parent = GetTarget<IAssistertKommunikasjonSingleParent>();
			AssistertKommunikasjon target = parent.AssistertKommunikasjon;

			PushTarget(target);
		}

		public bool TargetNextAssistertKommunikasjon()
		{
			IAssistertKommunikasjonCollectionParent parent = GetTarget<IAssistertKommunikasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.AssistertKommunikasjonCollectionEnum;
			return TargetNext(parent.AssistertKommunikasjonCollection, ref enumerator);
		}

		public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt, out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
		{
			AssistertKommunikasjon target = null;

			// Prefers the child of a single-child parent if one is on the stack. Otherwise the
			// current target itself must be an AssistertKommunikasjon.
			IAssistertKommunikasjonSingleParent parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();

			if (parent != null)
			{
				target = parent.AssistertKommunikasjon;
			}

			if (target == null)
			{
				target = GetTarget<AssistertKommunikasjon>();
			}

			// Unflagged impairments read as false, not null, although the outputs are nullable.
			horselsvikt = target.__HorselsviktSpecified ? target.__Horselsvikt : false;
			synsvikt = target.__SynsviktSpecified ? target.__Synsvikt : false;
			behovTolkSprak = GetCSValue(target.__BehovTolkSprak);
			behovOpphortDato = GetTSValue(target.__BehovOpphortDato);
			merknad = target.__Merknad;
		}

		/// <summary>
		/// The bools are flagged only when given. The node goes under a single or a collection
		/// parent, whichever is current, and is then pushed.
		/// </summary>
		public void AddAssistertKommunikasjonTarget(bool? horselsvikt, bool? synsvikt, string behovTolkSprak, DateTime? behovOpphortDato, string merknad)
		{
			AssistertKommunikasjon target = new AssistertKommunikasjon();

			target.__Merknad = merknad;
			target.__BehovOpphortDato = GetTS(behovOpphortDato);
			target.__BehovTolkSprak = GetCS(MessageCode.KithCode.code_3303_Spraak, behovTolkSprak);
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

			if (parent is IAssistertKommunikasjonSingleParent)
			{
				((IAssistertKommunikasjonSingleParent)parent).AssistertKommunikasjon = target;
			}
			else if (parent is IAssistertKommunikasjonCollectionParent)
			{
				IAssistertKommunikasjonCollectionParent parentCollection = (IAssistertKommunikasjonCollectionParent)parent;

				if (parentCollection.AssistertKommunikasjonCollection == null)
				{
					parentCollection.AssistertKommunikasjonCollection = new System.Collections.ArrayList();
				}

				parentCollection.AssistertKommunikasjonCollection.Add(target);
			}
			else
			{
				throw new InvalidTargetException(parent.GetType(), typeof(IAssistertKommunikasjonSingleParent), typeof(IAssistertKommunikasjonCollectionParent));
			}

			PushTarget(target);
		}

		public bool TargetNextInfoReservasjon()
		{
            // Steps out of the previous reservation before finding the collection parent.
            StepOutIfCurrentTargetTypeOf<InfoReservasjon>();
			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.InfoReservasjonEnum;
			// On this parent the collection itself is named InfoReservasjon.
			return TargetNext(parent.InfoReservasjon, ref enumerator);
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

		public bool TargetNextReservasjonOnske()
		{
            // Steps out of the previous wish so the InfoReservasjon is back on top.
            StepOutIfCurrentTargetTypeOf<ReservasjonOnske>();
			InfoReservasjon target = GetTarget<InfoReservasjon>();

			System.Collections.IEnumerator enumerator = target.ReservasjonOnskeEnum;
			return TargetNext(target.__ReservasjonOnskeCollection, ref enumerator);
		}

		public void GetReservasjonOnske(out string gjelder, out DateTime? framsattDato, out DateTime? trukketTilbakeDato, out string merknad)
		{
			ReservasjonOnske target = GetTarget<ReservasjonOnske>();

			merknad = target.__Merknad;
			// The dates are read without their Specified flags.
			trukketTilbakeDato = target.__TrukketTilbakeDato;
			framsattDato = target.__FramsattDato;
			gjelder = target.__Gjelder;
		}

		/// <summary>
		/// The wish is appended under the InfoReservasjon on top and pushed. TargetFramsattAv and
		/// TargetTrukketTilbakeAv then act on it.
		/// </summary>
		public void AddReservasjonOnskeTarget(string gjelder, DateTime? framsattDato, DateTime? trukketTilbakeDato, string merknad)
		{
			ReservasjonOnske target = new ReservasjonOnske();

			target.__Gjelder = gjelder;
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
			IOpplysningerAndreFaggrupperParent parent = GetTarget<IOpplysningerAndreFaggrupperParent>();

			OpplysningerAndreFaggrupper target = parent.OpplysningerAndreFaggrupper;

			return (PushTarget(target));
		}

		public bool TargetNextOpplysningerAndreFaggrupper()
		{
            // Steps out of the previous block before finding the collection parent.
            StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();
			IOpplysningerAndreFaggrupperCollectionParent parent = GetTarget<IOpplysningerAndreFaggrupperCollectionParent>();

			System.Collections.IEnumerator enumerator = parent.OpplysningerAndreFaggrupperEnum;
			return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumerator);
		}

		// ---------------------------
		// AndreFagrapporter methods
		// ---------------------------
		public bool TargetAndreFagrapporter()
		{
			IAndreFagrapporterParent parent = GetTarget<IAndreFagrapporterParent>();

			AndreFagrapporter target = parent.AndreFagrapporter;

			return (PushTarget(target));
		}

		public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse, out string statusBehandlingsstart, out string forventetStatusUtskrivning)
		{
			AndreFagrapporter target = GetTarget<AndreFagrapporter>();

			forventetStatusUtskrivning = target.__ForventetStatusUtskriving;
			statusBehandlingsstart = target.__StatusBehandlingsstart;
			statusInnleggelse = target.__StatusInnleggelse;
			behandlingStart = target.__BehandlingStart;
		}

		/// <summary>
		/// Sets the public properties rather than the double-underscore fields used elsewhere. The
		/// start time is set only when given.
		/// </summary>
		public void AddAndreFagrapporterTarget(DateTime? behandlingStart, string statusInnleggelse, string statusBehandlingsstart, string forventetStatusUtskrivning)
		{
			IAndreFagrapporterParent parent = GetTarget<IAndreFagrapporterParent>();

			AndreFagrapporter target = new AndreFagrapporter();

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
			IOpplysningerOmHjelpemidlerParent parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();

			OpplysningerOmHjelpemidler target = parent.OpplysningerOmHjelpemidler;

			return PushTarget(target);
		}

		/// <summary>
		/// Replaces any aids block on the parent and pushes the new one.
		/// </summary>
		public void AddOpplysningerOmHjelpemidlerTarget()
		{
			IOpplysningerOmHjelpemidlerParent parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();

			OpplysningerOmHjelpemidler target = new OpplysningerOmHjelpemidler();

			parent.OpplysningerOmHjelpemidler = target;

			PushTarget(target);
		}

		/// <summary>
		/// All outputs default to null. At the end of the list false is returned with those nulls.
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
				paceMaker = target.__Pacemaker;
				hjelpemiddelHorsel = GetCSValue(target.__HjelpemiddelHorsel);
				briller = GetCSValue(target.__Briller);
			}

			return (target != null);
		}

		public void AddFasteHjelpemidler(string briller, string hjelpemiddelHorsel, bool? paceMaker, string merknad)
		{
			FasteHjelpemidler target = new FasteHjelpemidler();

			// Glasses and hearing aid are both coded against the same aids list.
			target.__Briller = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, briller);
			target.__HjelpemiddelHorsel = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, hjelpemiddelHorsel);
			if (paceMaker != null)
			{
				target.__Pacemaker = paceMaker.Value;
				target.__PacemakerSpecified = true;
			}

			target.__Merknad = merknad;

			OpplysningerOmHjelpemidler parent = GetTarget<OpplysningerOmHjelpemidler>();

			if (parent.__FasteHjelpemidlerCollection == null)
			{
				parent.__FasteHjelpemidlerCollection = new FasteHjelpemidlerCollection();
			}

			parent.__FasteHjelpemidlerCollection.Add(target);

		}

		public bool TargetNextStatusHjelpemiddel()
		{
			OpplysningerOmHjelpemidler target = GetTarget<OpplysningerOmHjelpemidler>();

			System.Collections.IEnumerator enumerator = target.StatusHjelpemiddelEnum;
			StatusHjelpemiddel statusHjelpemiddel = GetNext<StatusHjelpemiddel>(target.__StatusHjelpemiddelCollection, ref enumerator);

			// No step out here: the caller must pop the previous status before calling again, so
			// that OpplysningerOmHjelpemidler is on top.
			return PushTarget(statusHjelpemiddel);
		}

		public void GetStatusHjelpemiddel(out string status)
		{
			StatusHjelpemiddel target = GetTarget<StatusHjelpemiddel>();

			status = GetCSValue(target.__Status);
		}

		public void AddStatusHjelpemiddelTarget(string status)
		{
			OpplysningerOmHjelpemidler parent = GetTarget<OpplysningerOmHjelpemidler>();
			// The collection is created only if it is null, so earlier statuses are kept.
			CollectionHelper.InitCollection(ref parent.__StatusHjelpemiddelCollection);

			StatusHjelpemiddel target = new StatusHjelpemiddel();

			target.__Status = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);

			parent.__StatusHjelpemiddelCollection.Add(target);

			PushTarget(target);
		}

		public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
		{
			Hjelpemiddelbeskrivelse target = GetTarget<StatusHjelpemiddel>().__Hjelpemiddelbeskrivelse;

			betegnelseHjelpemiddel = target.__BetegnelseHjelpemiddel;
			hjelpemiddelkodeRTV = GetCVValue(target.__HjelpemiddelkodeRTV);
			sekvensnummer = target.__Sekvensnummer;
		}

		/// <summary>
		/// The description replaces any earlier one on the status on top. Nothing is pushed.
		/// </summary>
		public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
		{
			StatusHjelpemiddel parent = GetTarget<StatusHjelpemiddel>();

			Hjelpemiddelbeskrivelse target = new Hjelpemiddelbeskrivelse();

			target.__Sekvensnummer = sekvensnummer;
			target.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;

			parent.__Hjelpemiddelbeskrivelse = target;
		}

		// -------------------------
		// Fraversassistent methods
		// -------------------------
		public void TargetFraversassistent()
		{
			// Reads the child of MeldingFravar on top and pushes it, even when absent.
			Fraversassistent target = GetTarget<MeldingFravar>().__Fraversassistent;

			PushTarget(target);
		}

		/// <summary>
		/// The dates and the forwarded flag are read without checking their Specified flags.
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
		/// mottakerFravarende is always flagged as specified. The optional values are flagged only
		/// when given.
		/// </summary>
		public void AddFraversassistentTarget(bool mottakerFravarende, bool? meldingVideresendt, DateTime? fravarendeFraDato, DateTime? fravarendeTilDato, string merknad)
		{
			Fraversassistent target = new Fraversassistent();

			target.__MottakerFravarende = mottakerFravarende;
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

		public bool TargetPersonTolkebehov()
		{
			AssistertKommunikasjon parent = GetTarget<AssistertKommunikasjon>();

			// Pushes the person needing an interpreter for the AssistertKommunikasjon on top.
			// False means absent.
			return PushTarget(parent.__PersonTolkebehov);
		}

		public bool TargetPreferertTolk()
		{
			AssistertKommunikasjon parent = GetTarget<AssistertKommunikasjon>();

			return PushTarget(parent.__PreferertTolk);
		}

		public bool TargetFramsattAv()
		{
			ReservasjonOnske parent = GetTarget<ReservasjonOnske>();

			// Pushes the person who made the reservation wish on top. False means absent.
			return PushTarget(parent.__FramsattAv);
		}

		public bool TargetTrukketTilbakeAv()
		{
			ReservasjonOnske parent = GetTarget<ReservasjonOnske>();

			return PushTarget(parent.__TrukketTilbakeAv);
		}

	}
}
