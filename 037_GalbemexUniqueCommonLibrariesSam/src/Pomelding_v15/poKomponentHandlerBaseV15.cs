using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.QueryResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using System.Xml.Serialization;
using KithCode = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes.MessageCode.KithCode;
using basiskomponenttype = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.basiskomponenttype;
using informasjonskategori = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses.informasjonskategori;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15
{
	/// <summary>
	/// Den abstrakte basen for meldingene basert på PO-komponent versjon 1.5
	/// </summary>
	public abstract partial class poKomponentHandlerBaseV15 : MessageHandler, IPomeldingHandlerBase, IEPJLegemiddelMessage, IEPJJournalnotatMessage
	{
		//For støtte for PO-komponent versjon 1.4
		protected PoV14meldingHandlerBase _compability_v14;
		private EPJLegemiddelHandler _epjMessageHandler;
		private EPJLegemiddelHandler _epjLegemiddelHandler;
		private EPJCaveHandler _epjCaveHandler;
		private EPJJournalnotatHandler _epjJournalnotatHandler;

		public abstract MessageType MessageType
		{
			get;
		}

		public abstract MessageVersion MessageVersion
		{
			get;
		}

		public override string Preview()
		{
			// Preview belongs to the envelope message, so calling it on this content part always
			// throws.
			throw new Exception("The preview function should be called on MsgHead, not the PLO message");
		}


		public override MemoryStream PreviewStream()
		{
			throw new Exception("The preview function should be called on MsgHead, not the PLO message");
		}

		/// <summary>
		/// The lazily created sub-handlers share this handler's TargetStack instead of keeping
		/// their own, so a target pushed by the EPJ code is visible here and the reverse. This
		/// property and EpjLegemiddelHandler each create their own instance, so state held inside
		/// one is not seen by the other.
		/// </summary>
		private IEPJMessageHandler EpjMessageHandler
		{
			get
			{
				if (_epjMessageHandler == null)
				{
					_epjMessageHandler = new EPJLegemiddelHandler();
					// The stack is attached once, at creation. If TargetStack is later replaced
					// with a new object, this cached handler keeps the old stack.
					_epjMessageHandler.TargetStack = TargetStack;
				}

				return _epjMessageHandler;
			}
		}

		private EPJLegemiddelHandler EpjLegemiddelHandler
		{
			get
			{
				if (_epjLegemiddelHandler == null)
				{
					_epjLegemiddelHandler = new EPJLegemiddelHandler();
					_epjLegemiddelHandler.TargetStack = TargetStack;
				}

				return _epjLegemiddelHandler;
			}
		}

		private EPJCaveHandler EpjCaveHandler
		{
			get
			{
				if (_epjCaveHandler == null)
				{
					_epjCaveHandler = new EPJCaveHandler();
					_epjCaveHandler.TargetStack = TargetStack;
				}

				return _epjCaveHandler;
			}
		}

		private EPJJournalnotatHandler EpjJournalnotatHandler
		{
			get
			{
				if (_epjJournalnotatHandler == null)
				{
					_epjJournalnotatHandler = new EPJJournalnotatHandler();
					_epjJournalnotatHandler.TargetStack = TargetStack;
				}

				return _epjJournalnotatHandler;
			}
		}

		/// <summary>
		/// This overrides the method found in base
		/// It returns the xslt resource for the message
		/// 
		/// cobersion to 1.4. if compatability mode
		/// </summary>
		/// <returns></returns>
		protected override string XsltResourceName()
		{
			// In v1.4 compatibility mode the stylesheet comes from the v1.4 handler, so a 1.5
			// handler can render older content.
			if (_compability_v14 != null)
				return GetXsltResourceName(_compability_v14);

			return "PLO-v1.5-2html.xsl";
		}

		/// <summary>
		/// Overrides ExtraNamespaces from MessageHandler
		/// 
		/// This is for informing the added namespaces to the serializer
		/// </summary>
		/// <returns></returns>
		protected override List<KeyValuePair<string, string>> ExtraNamespaces()
		{
			// These prefixes are passed to the serializer so that output uses kith, fk1 and po
			// instead of generated prefixes.
			return new List<KeyValuePair<string, string>>(new KeyValuePair<string, string>[]
            {
                new KeyValuePair<string,string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string,string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"),                
                new KeyValuePair<string,string>("po", "http://www.kith.no/xmlstds/po/poKomponent/2009-06-30")
            });
		}

		public void Validate()
		{
			// Validation is done by serializing with validation on. Failures surface from
			// SerializeMessage.
			SerializeMessage(true);
		}

		#region Informasjon om forsendelsen



		#endregion
		#region Forespørsel




		#endregion
		#region TilleggsopplysningPasient


		#endregion
		#region ParorendeForesatt



		#endregion
		#region Kontaktperson helsepersonell



		#endregion
		#region AnsvarForRapport



		#endregion
		#region SendtDokument


		#endregion
		#region EksisterendeTjeneste


		#endregion
		#region OpplysningerTilSoknad


		#endregion
		#region InfoMedisinskDiagnose








		#endregion
		#region MedisinskfagligeOpplysninger

		#endregion
		#region RegistrertBlodtype


		#endregion
		#region InfoTidligereSykdommer




		#endregion
		#region InfoEpikrise

		/// <summary>
		/// Legger til journalnotat og overskrift i meldingen. 
		/// </summary>
		/// <param name="overskriftskode">OverskriftKode (jf. kodeverk)</param>
		/// <param name="overskriftskodeKodeverk">KodeverkOID (OID-verdi)</param>
		/// <param name="notat">Notat fra avsender</param>
		/// <param name="merknad">Merknad</param>
		public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk,
			string notat, string merknad)
		{
			// Journal text is delegated to the EPJ journal-note handler, which works on the shared
			// target stack.
			EpjJournalnotatHandler.AddJournaltekst(overskriftskode, overskriftskodeKodeverk,
				notat, merknad);
		}

		/// <summary>
		/// IMPORTANT: Bruk GetNextJournaltekst
		/// 
		/// Henter journalnotat og overskrift i meldingen. 
		/// </summary>
		/// <param name="overskriftskode">OverskriftKode (jf. kodeverk)</param>
		/// <param name="overskriftskodeKodeverk">KodeverkOID (OID-verdi)</param>
		/// <param name="notat">Notat fra avsender</param>
		/// <param name="merknad">Merknad</param>
		public void GtalsaNixtekst(out string overskriftskode, out string overskriftskodeKodeverk,
			out string notat, out string merknad)
		{
			EpjJournalnotatHandler.GtalsaNixtekst(out overskriftskode,
					out overskriftskodeKodeverk, out notat, out merknad);
		}

		/// <summary>
		/// Henter journalnotat og overskrift i meldingen. 
		/// </summary>
		/// <param name="overskriftskode">OverskriftKode (jf. kodeverk)</param>
		/// <param name="overskriftskodeKodeverk">KodeverkOID (OID-verdi)</param>
		/// <param name="notat">Notat fra avsender</param>
		/// <param name="merknad">Merknad</param>
		public bool GetNextJournaltekst(out string overskriftskode,
			out string overskriftskodeKodeverk, out string notat, out string merknad)
		{
			return EpjJournalnotatHandler.GetNextJournaltekst(out overskriftskode,
					out overskriftskodeKodeverk, out notat, out merknad);
		}
		#endregion
		#region MetaInfo

		/// <summary>
		/// Henter meta infoen til meldingen.
		/// </summary>
		/// <param name="basiskomponenttype">FHIR basiskomponenttype</param>
		/// <param name="komponenttype">Komponenttype i aktuell meldingsstandard</param>
		/// <param name="informasjonskategori">iPLOS-informasjonskategori/melding.</param>
		/// <param name="komponentId">Koble komponentene sammen i ett journalnotat (sammenslåingsnøkkel)</param>
		/// <param name="referanseViktigTilleggsinfo">Unik referanse til en informasjonsstruktur med viktig tilleggsinformasjon.</param>
		public void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype,
			out informasjonskategori? informasjonskategori, out string komponentId,
			out string referanseViktigTilleggsinfo)
		{
			// Meta info goes through the general EPJ handler instance, not the medication, cave or
			// journal-note instances.
			EpjMessageHandler.GetMetaInfo(out basiskomponenttype, out komponenttype, out informasjonskategori,
				out komponentId, out referanseViktigTilleggsinfo);
		}

		/// <summary>
		///  Legger til meta infoen til meldingen.
		/// </summary>
		/// <param name="komponentId">Koble komponentene sammen i ett journalnotat (sammenslåingsnøkkel)</param>
		/// <param name="referanseViktigTilleggsinfo">Unik referanse til en informasjonsstruktur med viktig tilleggsinformasjon</param>
		public void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(komponentId, referanseViktigTilleggsinfo);
		}

		/// <summary>
		/// Legger til nødvendig metainformasjon, t.eks. komponenttype, basiskomponenttype og KomponentId."
		/// </summary>
		/// <param name="referanseViktigTilleggsinfo"></param>
		public void AddMetaInfo(string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(referanseViktigTilleggsinfo);
		}
		#endregion

		#region EPJ-Cave

		/// <summary>
		/// Setter target til <Cave>
		/// </summary>
		public void TargetCave()
		{
			EpjCaveHandler.TargetCave();
		}

		/// <summary>
		/// Setter target til <SakshodeCave>
		/// </summary>
		public void TargetSakshodeCave()
		{
			EpjCaveHandler.TargetSakshodeCave();
		}

		/// <summary>
		/// Legger til <SakshodeCave>
		/// </summary>		
		public string AddSakshodeCaveTarget()
		{
			return EpjCaveHandler.AddSakshodeCaveTarget();
		}

		/// <summary>
		/// Legger til EPJ-Cave: 
		/// Allergi/intoleranse Allergjener <Allergitilstand/>
		/// </summary>
		public string AddAllerginotatTarget()
		{
			return EpjCaveHandler.AddAllerginotatTarget();
		}

		/// <summary>
		///  Henter neste stikkord i <SakshodeCave>
		/// </summary>
		/// <param name="caveStikkord">Innhold i tag <Stikkord/></param>
		public bool GetNextStikkordCave(out string caveStikkord)
		{
			return EpjCaveHandler.GetNextStikkordCave(out caveStikkord);
		}

		/// <summary>
		/// Legger til stikkord i <SakshodeCave>
		/// </summary>
		public void AddStikkordCave(string caveStikkord)
		{
			EpjCaveHandler.AddStikkordCave(caveStikkord);
		}

		/// <summary>
		/// Sett target til neste allergi i <Allergitilstand> - melding,
		/// </summary>
		public bool TargetNextAllerginotat()
		{
			return EpjCaveHandler.TargetNextAllerginotat();
		}

		/// <summary>
		/// Henter komponenter i <Allergi>
		/// </summary>
		/// <param name="hensynVedForskrivning">Er det hensyn ved forskrivning</param>
		/// <param name="hensynMatDrikke">Er det hensyn til mat og drikke</param>
		/// <param name="kontaktallergi">Er den kontaktallergi</param>
		/// <param name="pollenInnsektstikk">Er den pollen eller innsektstikk</param>
		/// <param name="allergiskMot">Opplysninger om allergi</param>
		/// <param name="virkestoffLegemiddel">Legemiddel pasienten ikke tål</param>
		/// <param name="virkestoffLegemiddelKodeverk">Legemiddel pasienten ikke tål - kodeverk</param>
		/// <param name="kodeAnnetStoff">Andre stoffer enn legemiddel pasienten ikke tål</param>
		/// <param name="kodeAnnetStoffKodeverk">Andre stoffer enn legemiddel pasienten ikke tål - kodeverk</param>
		/// <param name="anafylaktiskeReaksjoner">Har pasienten anafyllaktiske reaksjoner</param>
		public void GetAllergi(out bool hensynVedForskrivning, out bool hensynMatDrikke, out bool kontaktallergi,
			out bool pollenInnsektstikk, out string allergiskMot, out string virkestoffLegemiddel,
			out string virkestoffLegemiddelKodeverk, out string kodeAnnetStoff, out string kodeAnnetStoffKodeverk, out string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.GetAllergi(out hensynVedForskrivning, out hensynMatDrikke, out kontaktallergi, out pollenInnsektstikk,
				out allergiskMot, out virkestoffLegemiddel, out virkestoffLegemiddelKodeverk, out kodeAnnetStoff, out kodeAnnetStoffKodeverk, out anafylaktiskeReaksjoner);
		}

		/// <summary>
		/// Legger til komponenter i <Allergi>
		/// </summary>
		/// <param name="hensynVedForskrivning">Er det hensyn ved forskrivning</param>
		/// <param name="hensynMatDrikke">Er det hensyn til mat og drikke</param>
		/// <param name="kontaktallergi">Er den kontaktallergi</param>
		/// <param name="pollenInnsektstikk">Er den pollen eller innsektstikk</param>
		/// <param name="allergiskMot">Opplysninger om allergi</param>
		/// <param name="virkestoffLegemiddelKode">Legemiddel pasienten ikke tål</param>
		/// <param name="virkestoffLegemiddelKodeverk">Legemiddel pasienten ikke tål - kodeverk</param>
		/// <param name="virkestoffLegemiddelDN">Legemiddel pasienten ikke tål - visningsnavn</param>
		/// <param name="kodeAnnetStoff">Andre stoffer enn legemiddel pasienten ikke tål</param>
		/// <param name="kodeAnnetStoffKodeverk">Andre stoffer enn legemiddel pasienten ikke tål - kodeverk</param>
		/// <param name="anafylaktiskeReaksjoner">Har pasienten anafyllaktiske reaksjoner</param>
		public void AddAllergi(bool hensynVedForskrivning, bool hensynMatDrikke, bool kontaktallergi,
			bool pollenInnsektstikk, string allergiskMot, string virkestoffLegemiddelKode, string virkestoffLegemiddelKodeverk, string virkestoffLegemiddelDN,
			string kodeAnnetStoff, string kodeAnnetStoffKodeverk, string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.AddAllergi(hensynVedForskrivning, hensynMatDrikke, kontaktallergi, pollenInnsektstikk,
				allergiskMot, virkestoffLegemiddelKode, virkestoffLegemiddelKodeverk, virkestoffLegemiddelDN,
				kodeAnnetStoff, kodeAnnetStoffKodeverk, anafylaktiskeReaksjoner);
		}

		#endregion
		#region JournalNotat

		/// <summary>
		/// Setter target til <Notater></Notater>
		/// </summary>
		public void TargetNotater()
		{
			EpjJournalnotatHandler.TargetNotater();
		}

		/// <summary>
		/// Legger til <Notater></Notater>
		/// </summary>
		/// <returns></returns>
		public string AddNotaterTarget()
		{
			return EpjJournalnotatHandler.AddNotaterTarget();
		}

		/// <summary>
		/// Sett target til neste <GenereltJournalnotat></GenereltJournalnotat>
		/// </summary>
		/// <returns>false hvis det ikke finnes flere journalnotater</returns>
		public bool TargetNextGenereltJournalnotat()
		{
			return EpjJournalnotatHandler.TargetNextGenereltJournalnotat();
		}

		/// <summary>
		/// Legger til <GenereltJournalnotat></GenereltJournalnotat>
		/// </summary>
		/// <returns></returns>
		public string AddGenereltJournalnotatTarget()
		{
			return EpjJournalnotatHandler.AddGenereltJournalnotatTarget();
		}













		/// <summary>
		/// Setter target til LegemidlerAdministrertVedOverforing
		/// </summary>
		public bool TargetLegemidlerAdministrertVedOverforing()
		{
			return EpjLegemiddelHandler.TargetLegemidlerAdministrertVedOverforing();
		}

		/// <summary>
		/// Setter target til neste LegemidlerAdministrertVedOverforing
		/// </summary>
		/// <returns></returns>
		public bool TargetNextLegemidlerAdministrertVedOverforing()
		{
			return EpjLegemiddelHandler.TargetNextLegemidlerAdministrertVedOverforing();
		}

		/// <summary>
		/// Henter om admAvHelsepersonell og egenadministrering finnes
		/// </summary>
		public void GetLegemidlerAdministrertVedOverforing(out bool hasAdmAvHelsepersonell, out bool hasEgenadministrering)
		{
			EpjLegemiddelHandler.GetLegemidlerAdministrertVedOverforing(out hasAdmAvHelsepersonell, out hasEgenadministrering);
		}

		/// <summary>
		/// Push't en ny target til admAvHelsepersonell steget
		/// </summary>
		/// <returns>false hvis det ikke finne parent eller admAvHelsepersonell</returns>
		public bool TargetNextAdmAvHelsepersonell()
		{
			return EpjLegemiddelHandler.TargetNextAdmAvHelsepersonell();
		}

		/// <summary>
		/// Legger til LegemidlerAdministrertVedOverforing
		/// </summary>
		public string AddLegemidlerAdministrertVedOverforingTarget()
		{
			return EpjLegemiddelHandler.AddLegemidlerAdministrertVedOverforingTarget();
		}

		/// <summary>
		/// Henter AdmAvHelsepersonell
		/// </summary>
		/// <param name="admEnkeltdoseValue"></param>
		/// <param name="admEnkeltdoseUnit"></param>
		/// <param name="admStart"></param>
		/// <param name="admSlutt"></param>
		/// <param name="admStatus"></param>
		public void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit,
			out DateTime admStart, out DateTime? admSlutt, out string admStatus)
		{
			EpjLegemiddelHandler.GetAdmAvHelsepersonell(out admEnkeltdoseValue, out admEnkeltdoseUnit,
				out admStart, out admSlutt, out admStatus);

		}

		/// <summary>
		/// Legger til AdmAvHelsepersonell og setter target til denne 
		/// </summary>
		public void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit,
			DateTime admStart, DateTime? admSlutt, string admStatus)
		{
			EpjLegemiddelHandler.AddAdmAvHelsepersonellTarget(admEnkeltdoseValue, admEnkeltdoseUnit,
				admStart, admSlutt, admStatus);
		}

		/// <summary>
		/// Henter AdministrertLegemiddel
		/// </summary>
		/// <param name="kvantum"></param>
		/// <returns></returns>
		public bool GetAdministrertLegemiddel(out string kvantum)
		{
			return EpjLegemiddelHandler.GetAdministrertLegemiddel(out kvantum);
		}

		/// <summary>
		/// Legger til AdministrertLegemiddel
		/// </summary>
		/// <param name="kvantum"></param>
		public void AddAdministrertLegemiddel(string kvantum)
		{
			EpjLegemiddelHandler.AddAdministrertLegemiddel(kvantum);
		}

		/// <summary>
		/// Setter target til neste EgenadministreringLegemiddel
		/// </summary>
		/// <returns></returns>
		public bool TargetNextEgenadministrering()
		{
			return EpjLegemiddelHandler.TargetNextEgenadministrering();
		}

		/// <summary>
		/// Henter Egenadministrering
		/// </summary>
		/// <param name="admEnkeltdoseValue"></param>
		/// <param name="admEnkeltdoseUnit"></param>
		/// <param name="admStart"></param>
		/// <param name="admSlutt"></param>
		public void GetEgenadministrering(out string admEnkeltdoseValue, out string admEnkeltdoseUnit,
			out DateTime admStart, out DateTime? admSlutt)
		{
			EpjLegemiddelHandler.GetEgenadministrering(out admEnkeltdoseValue, out admEnkeltdoseUnit,
				out admStart, out admSlutt);
		}

		/// <summary>
		/// Legger til Egenadministrering
		/// </summary>
		/// <param name="admEnkeltdoseValue"></param>
		/// <param name="admEnkeltdoseUnit"></param>
		/// <param name="admStart"></param>
		/// <param name="admSlutt"></param>
		public void AddEgenadministreringTarget(
			string admEnkeltdoseValue, string admEnkeltdoseUnit,
			DateTime admStart, DateTime? admSlutt)
		{
			EpjLegemiddelHandler.AddEgenadministreringTarget(admEnkeltdoseValue, admEnkeltdoseUnit,
				admStart, admSlutt);
		}

		/// <summary>
		/// Henter neste UtlevertLegemiddel
		/// </summary>
		/// <param name="AntEnkeltdoser"></param>
		/// <returns></returns>
		public bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser)
		{
			return EpjLegemiddelHandler.GetNextUtlevertLegemiddel(out AntEnkeltdoser);
		}

		/// <summary>
		/// Legger til UtlevertLegemiddel
		/// </summary>
		/// <param name="AntEnkeltdoser"></param>
		public void AddNextUtlevertLegemiddel(string AntEnkeltdoser)
		{
			EpjLegemiddelHandler.AddNextUtlevertLegemiddel(AntEnkeltdoser);
		}










		#endregion
		#region Tiltaksbeskrivelse














		#endregion
		#region InfoVurderinger









		#endregion
		#region IverksatteTiltak


		#endregion
		#region OpplysningerAndreFaggrupper

		#endregion
		#region AnbefaltViderTiltak

		#endregion
		#region InfoMaalforventetRes




		#endregion
		#region Ansvarlig


		#endregion
		#region InfoKartleggingFunksjonsniva









		#endregion
		#region Ansvarlig



		#endregion
		#region informasjonGittInformasjonGitt






		#endregion
		#region InfoAssistertKommunikasjon






		#endregion
		#region infoReservasjon

		#endregion
		#region ReservasjonOnske



		#endregion
		#region OpplysningerAndreFaggrupper


		#endregion
		#region AndreFagrapporter



		#endregion
		#region Opplysninger om hjelpemidler









		#endregion
		#region Fraver




		#endregion
		#region Tidsfestet hendelse



		#endregion
		#region Venter på


		#endregion
		#region Helsefaglige oppgaver



		#endregion
		#region Kontrolltime




		#endregion
		#region Tilknyttet enhet



		#endregion
		#region Andre medisinskfaglige opplysninger









		#endregion

		#region EPJ-Cave

		/// <summary>
		/// Legger til EPJ-Cave: 
		/// Behandlingsrutiner
		/// </summary>
		public string AddCaveTarget()
		{
			return EpjCaveHandler.AddCaveTarget();
		}

		#endregion

		#region EPJ-LegemiddelInfo
		/// <summary>
		/// Targeter EPJ-LegemiddeInfo: 
		/// Utlevering av legemidler og Samordnet liste over bruk av legemidler
		/// </summary>
		public void TargetLegemidler()
		{
			EpjLegemiddelHandler.TargetLegemidler();
		}

		/// <summary>
		/// Legger til EPJ-LegemiddeInfo: 
		/// Utlevering av legemidler og Samordnet liste over bruk av legemidler
		/// </summary>
		public string AddLegemidlerTarget()
		{
			return EpjLegemiddelHandler.AddLegemidlerTarget();
		}

		/// <summary>
		/// Setter target til det som finnes i Legemiddelinfo
		/// </summary>
		public bool TargetLegemiddelinfo()
		{
			return EpjLegemiddelHandler.TargetLegemiddelinfo();
		}

		/// <summary>
		/// SetTarget til neste Legemiddelinformasjon
		/// </summary>
		/// <returns></returns>
		public bool TargetNextLegemiddelinfo()
		{
			return EpjLegemiddelHandler.TargetNextLegemiddelinfo();
		}

		/// <summary>
		/// Targeter ForenkletForskrivn
		/// </summary>
		public void TargetForenkletForskrivning()
		{
			EpjLegemiddelHandler.TargetForenkletForskrivning();
		}

		/// <summary>
		/// Legger til EPJ-LegemiddeInfo:
		/// Legemiddelinformasjon
		/// </summary>
		public string AddLegemiddelinfoTarget()
		{
			return EpjLegemiddelHandler.AddLegemiddelinfoTarget();
		}

		/// <summary>
		/// Henter innhold i Forenklet Forskrivning
		/// </summary>
		/// <param name="statusTilForskrivningen"></param>
		/// <param name="inngaarIMultidose"></param>
		/// <param name="reseptId"></param>
		/// <param name="merknad"></param>
		public void GetForenkletForskrivning(out string statusTilForskrivningen, out string inngaarIMultidose,
			out string reseptId, out string merknad)
		{
			EpjLegemiddelHandler.GetForenkletForskrivning(out statusTilForskrivningen, out inngaarIMultidose, out reseptId, out merknad);
		}

		public void AddForenkletForskrivningTarget(string statusTilForskrivningen, string inngaarIMultidose,
			string reseptId, string merknad)
		{
			EpjLegemiddelHandler.AddForenkletForskrivningTarget(statusTilForskrivningen, inngaarIMultidose, reseptId, merknad);
		}

		/// <summary>
		/// Henter Forskrivningsinfo som ligger under legemiddelinfo
		/// </summary>
		/// <param name="bruksomradeTekst"></param>
		/// <param name="dosVeiledEnkel"></param>
		/// <param name="nr"></param>
		/// <param name="navn"></param>
		/// <param name="generiskNavn"></param>
		/// <param name="atc"></param>
		/// <param name="legemiddelform"></param>
		/// <param name="styrkeValue"></param>
		/// <param name="styrkeUnit"></param>
		/// <param name="bruk"></param>
		/// <param name="doseringStarttidspunkt"></param>
		/// <param name="doseringSluttidspunkt"></param>
		/// <param name="skalIkkeTasSammenMedAnnetLegemiddel"></param>
		public bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr,
			out string navn, out string generiskNavn, out string atc, out string legemiddelform,
			out string styrkeValue, out string styrkeUnit, out string bruk,
			out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			return EpjLegemiddelHandler.GetForskrivningsinfo(out bruksomradeTekst, out dosVeiledEnkel, out nr,
			out navn, out generiskNavn, out atc, out legemiddelform, out styrkeValue, out styrkeUnit,
			out bruk, out doseringStarttidspunkt, out doseringSluttidspunkt, out skalIkkeTasSammenMedAnnetLegemiddel);
		}

		/// <summary>
		/// Legger til Forskrivningsinfo, settes under Legemideinfo
		/// </summary>
		/// <param name="bruksomradeTekst"></param>
		/// <param name="dosVeiledEnkel"></param>
		/// <param name="nr"></param>
		/// <param name="navn"></param>
		/// <param name="generiskNavn"></param>
		/// <param name="atcKode"></param>
		/// <param name="atcDN"></param>
		/// <param name="legemiddelform"></param>
		/// <param name="styrkeValue"></param>
		/// <param name="styrkeUnit"></param>
		/// <param name="bruk"></param>
		/// <param name="doseringStarttidspunkt"></param>
		/// <param name="doseringSluttidspunkt"></param>
		/// <param name="skalIkkeTasSammenMedAnnetLegemiddel"></param>        
		public void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr,
			string navn, string generiskNavn, string atcKode, string atcDN, string legemiddelform,
			string styrkeValue, string styrkeUnit, string bruk,
			DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt, bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			EpjLegemiddelHandler.AddForskrivningsinfo(bruksomradeTekst, dosVeiledEnkel, nr, navn, generiskNavn, atcKode, atcDN, legemiddelform, styrkeValue, styrkeUnit
				, bruk, doseringStarttidspunkt, doseringSluttidspunkt, skalIkkeTasSammenMedAnnetLegemiddel);
		}
		#endregion

		#region IPLOS person språk



		#endregion

		#region Reservasjon



		#endregion

		#region IPlos tidsperiode diagnose




		#endregion

		#region Konsultasjon



		#endregion
	}
}
