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
	/// Base for the handlers of one version of this message family. All reads and writes go through
	/// a stack of current targets. Target and Add...Target methods push a node onto it. Get and Add
	/// methods act on whatever node is on top, so callers must keep the order of pushes and pops.
	/// </summary>
	public abstract partial class PoV14meldingHandlerBase : MessageHandler, IPomeldingHandlerBase
	{
		public abstract MessageType MessageType { get; }
		public abstract MessageVersion MessageVersion { get; }

		private EPJLegemiddelHandler _epjMessageHandler = null;
		private EPJLegemiddelHandler _epjLegemiddelHandler = null;
		private EPJCaveHandler _epjCaveHandler = null;
		private EPJJournalnotatHandler _epjJournalnotatHandler = null;

		/// <summary>
		/// Created on first use and bound to this handler's own TargetStack, so nodes it pushes or
		/// reads are the same ones this class sees. Without that assignment the delegated calls
		/// would act on a separate, empty stack.
		/// </summary>
		private IEPJMessageHandler EpjMessageHandler
		{
			get
			{
				if (_epjMessageHandler == null)
				{
					_epjMessageHandler = new EPJLegemiddelHandler();
					_epjMessageHandler.TargetStack = TargetStack;
				}

				return _epjMessageHandler;
			}
		}

		/// <summary>
		/// Created lazily for the same reason as above: it shares TargetStack, so medication nodes
		/// it pushes become the current target here too.
		/// </summary>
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

		/// <summary>
		/// Shares TargetStack with this handler, so cave and allergy targets pushed through it stay
		/// visible to later calls on this class.
		/// </summary>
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

		/// <summary>
		/// Shares TargetStack with this handler. Journal note targets added through it are
		/// therefore the current target for the next call made here.
		/// </summary>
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
		/// Name of the embedded stylesheet used to render this message version as HTML.
		/// </summary>
		protected override string XsltResourceName()
		{
			return "v1._4.PLO2html.xsl";
		}

		/// <summary>
		/// Namespace prefixes this message version needs on top of the base ones. The kith, fk1 and
		/// po prefixes must match the namespaces used by the XML classes, or the written elements
		/// end up under generated prefixes.
		/// </summary>
		protected override List<KeyValuePair<string, string>> ExtraNamespaces()
		{
			return new List<KeyValuePair<string, string>>() { new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"), new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"), new KeyValuePair<string, string>("po", "http://www.kith.no/xmlstds/po/poKomponent/2007-05-31") };
		}

		// Validates the message
		public void Validate()
		{
			// Serializes the current tree with validation switched on. The serialized output is
			// discarded; only the failure raised by validation matters.
			SerializeMessage(true);
		}



















































		/// <summary>
		/// These members forward to the shared journal note handler. They act on the same target
		/// stack as this class.
		/// </summary>
		public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
		{
			EpjJournalnotatHandler.AddJournaltekst(overskriftskode, overskriftskodeKodeverk, notat, merknad);
		}

		public void GtalsaNixtekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
		{
			EpjJournalnotatHandler.GtalsaNixtekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
		}

		public bool GetNextJournaltekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
		{
			return EpjJournalnotatHandler.GetNextJournaltekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
		}

		/// <summary>
		/// Meta information is read and written through a separate EPJ handler that shares this
		/// handler's target stack.
		/// </summary>
		public void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype, out informasjonskategori? informasjonskategori, out string komponentId, out string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.GetMetaInfo(out basiskomponenttype, out komponenttype, out informasjonskategori, out komponentId, out referanseViktigTilleggsinfo);
		}

		public void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(komponentId, referanseViktigTilleggsinfo);
		}
		public void AddMetaInfo(string referanseViktigTilleggsinfo)
		{
			EpjMessageHandler.AddMetaInfo(referanseViktigTilleggsinfo);
		}

		/// <summary>
		/// Cave and allergy calls are forwarded to the cave handler. Targets it pushes stay on the
		/// shared stack.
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
		/// Returns the value given back by the cave handler and passes it on unchanged.
		/// </summary>
		public string AddSakshodeCaveTarget()
		{
			return EpjCaveHandler.AddSakshodeCaveTarget();
		}

		public string AddAllerginotatTarget()
		{
			return EpjCaveHandler.AddAllerginotatTarget();
		}

		public bool GetNextStikkordCave(out string caveStikkord)
		{
			return EpjCaveHandler.GetNextStikkordCave(out caveStikkord);
		}

		public void AddStikkordCave(string caveStikkord)
		{
			EpjCaveHandler.AddStikkordCave(caveStikkord);
		}

		public bool TargetNextAllerginotat()
		{
			return EpjCaveHandler.TargetNextAllerginotat();
		}

		public void GetAllergi(out bool hensynVedForskrivning, out bool hensynMatDrikke, out bool kontaktallergi, out bool pollenInnsektstikk, out string allergiskMot, out string virkestoffLegemiddel, out string virkestoffLegemiddelKodeverk, out string kodeAnnetStoff, out string kodeAnnetStoffKodeverk, out string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.GetAllergi(out hensynVedForskrivning, out hensynMatDrikke, out kontaktallergi, out pollenInnsektstikk, out allergiskMot, out virkestoffLegemiddel, out virkestoffLegemiddelKodeverk, out kodeAnnetStoff, out kodeAnnetStoffKodeverk, out anafylaktiskeReaksjoner);
		}

		public void AddAllergi(bool hensynVedForskrivning, bool hensynMatDrikke, bool kontaktallergi, bool pollenInnsektstikk, string allergiskMot, string virkestoffLegemiddelKode, string virkestoffLegemiddelKodeverk, string virkestoffLegemiddelDN, string kodeAnnetStoff, string kodeAnnetStoffKodeverk, string anafylaktiskeReaksjoner)
		{
			EpjCaveHandler.AddAllergi(hensynVedForskrivning, hensynMatDrikke, kontaktallergi, pollenInnsektstikk, allergiskMot, virkestoffLegemiddelKode, virkestoffLegemiddelKodeverk, virkestoffLegemiddelDN, kodeAnnetStoff, kodeAnnetStoffKodeverk, anafylaktiskeReaksjoner);
		}

		/// <summary>
		/// Journal note targets are managed by the journal note handler on the shared stack.
		/// </summary>
		public void TargetNotater()
		{
			EpjJournalnotatHandler.TargetNotater();
		}

		public string AddNotaterTarget()
		{
			return EpjJournalnotatHandler.AddNotaterTarget();
		}

		public bool TargetNextGenereltJournalnotat()
		{
			return EpjJournalnotatHandler.TargetNextGenereltJournalnotat();
		}

		public string AddGenereltJournalnotatTarget()
		{
			return EpjJournalnotatHandler.AddGenereltJournalnotatTarget();
		}

















		/// <summary>
		/// Medication calls are forwarded to the medication handler, which shares this handler's
		/// target stack.
		/// </summary>
		public bool TargetLegemidlerAdministrertVedOverforing()
		{
			return EpjLegemiddelHandler.TargetLegemidlerAdministrertVedOverforing();
		}

		public bool TargetNextLegemidlerAdministrertVedOverforing()
		{
			return EpjLegemiddelHandler.TargetNextLegemidlerAdministrertVedOverforing();
		}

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
			return EpjLegemiddelHandler.AddLegemidlerAdministrertVedOverforingTarget();
		}

		/// <summary>
		/// admStart is a plain DateTime in both directions, so it is always expected to be present.
		/// </summary>
		public void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt, out string admStatus)
		{
			EpjLegemiddelHandler.GetAdmAvHelsepersonell(out admEnkeltdoseValue, out admEnkeltdoseUnit, out admStart, out admSlutt, out admStatus);
		}

		public void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt, string admStatus)
		{
			EpjLegemiddelHandler.AddAdmAvHelsepersonellTarget(admEnkeltdoseValue, admEnkeltdoseUnit, admStart, admSlutt, admStatus);
		}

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

		public bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser)
		{
			return EpjLegemiddelHandler.GetNextUtlevertLegemiddel(out AntEnkeltdoser);
		}

		public void AddNextUtlevertLegemiddel(string AntEnkeltdoser)
		{
			EpjLegemiddelHandler.AddNextUtlevertLegemiddel(AntEnkeltdoser);
		}


















































































































		public string AddCaveTarget()
		{
			return EpjCaveHandler.AddCaveTarget();
		}

		public void TargetLegemidler()
		{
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

		public bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr, out string navn, out string generiskNavn, out string atc, out string legemiddelform, out string styrkeValue, out string styrkeUnit, out string bruk, out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			return EpjLegemiddelHandler.GetForskrivningsinfo(out bruksomradeTekst, out dosVeiledEnkel, out nr, out navn, out generiskNavn, out atc, out legemiddelform, out styrkeValue, out styrkeUnit, out bruk, out doseringStarttidspunkt, out doseringSluttidspunkt, out skalIkkeTasSammenMedAnnetLegemiddel);
		}

		public void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr, string navn, string generiskNavn, string atcKode, string atcDN, string legemiddelform, string styrkeValue, string styrkeUnit, string bruk, DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt, bool skalIkkeTasSammenMedAnnetLegemiddel)
		{
			EpjLegemiddelHandler.AddForskrivningsinfo(bruksomradeTekst, dosVeiledEnkel, nr, navn, generiskNavn, atcKode, atcDN, legemiddelform, styrkeValue, styrkeUnit, bruk, doseringStarttidspunkt, doseringSluttidspunkt, skalIkkeTasSammenMedAnnetLegemiddel);
		}









	}
}
