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
	public abstract class poKomponentHandlerBaseV15 : MessageHandler, IPomeldingHandlerBase, IEPJLegemiddelMessage, IEPJJournalnotatMessage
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

		/// <summary>
		/// Targeter informasjon om forsendelsen
		/// </summary>
		public void TargetInformasjonOmForsendelsen()
		{
			IInformasjonOmForsendelsenParent targetParent = GetTarget<IInformasjonOmForsendelsenParent>();
			PushTarget(targetParent.InformasjonOmForsendelsen);
		}

		/// <summary>
		/// Henter informasjon for forsendelsen av meldingen
		/// </summary>
		/// <param name="forsendelsesstatus"></param>
		/// <param name="forbeholdOmVideresending"></param>
		/// <param name="svarPaaForesporsel"></param>
		/// <param name="has_Foresporsel"></param>
		public void GetInformasjonOmForsendelsen(out string forsendelsesstatus, out bool? forbeholdOmVideresending,
			out bool? svarPaaForesporsel, out bool has_Foresporsel)
		{
			InformasjonOmForsendelsen info = GetTarget<InformasjonOmForsendelsen>();

			// An optional XML bool is modelled as a value plus a *Specified flag. Only the flag
			// tells whether the element was present, so it is mapped to null here instead of
			// returning the default false.
			forbeholdOmVideresending = !info.__ForbeholdOmVideresendingSpecified ? null : info.__ForbeholdOmVideresending;
			svarPaaForesporsel = !info.__SvarPaaForesporselSpecified ? null : info.__SvarPaaForesporsel;
			forsendelsesstatus = GetCSValue(info.__Forsendelsesstatus);
			has_Foresporsel = (info.__Foresporsel != null);
		}

		/// <summary>
		/// Legger inn informasjon om forsendelsen til meldingen 
		/// Targeter etterpå på forsendelsen
		/// </summary>
		/// <param name="forsendelsesstatus"></param>
		/// <param name="forbeholdOmVideresending"></param>
		/// <param name="svarPaaForesporsel"></param>
		public void AddInformasjonOmForsendelsen(string forsendelsesstatus, bool? forbeholdOmVideresending,
			 bool? svarPaaForesporsel)
		{
			IInformasjonOmForsendelsenParent targetParent = GetTarget<IInformasjonOmForsendelsenParent>();

			InformasjonOmForsendelsen info = new InformasjonOmForsendelsen();
			// GetCS binds the status to the code system given by KithCode, so the caller passes
			// only the code value.
			info.__Forsendelsesstatus = GetCS(KithCode.code_7309_tjenestetype, forsendelsesstatus);

			if (forbeholdOmVideresending.HasValue)
			{
				info.__ForbeholdOmVideresending = forbeholdOmVideresending.Value;
				info.__ForbeholdOmVideresendingSpecified = true;
			}

			if (svarPaaForesporsel.HasValue)
			{
				info.__SvarPaaForesporsel = svarPaaForesporsel.Value;
				info.__SvarPaaForesporselSpecified = true;
			}

			// Assigning replaces any InformasjonOmForsendelsen the parent already had.
			targetParent.InformasjonOmForsendelsen = info;
			// The new element becomes the current target, which AddForesporsel requires because it
			// reads InformasjonOmForsendelsen from the stack.
			PushTarget(info);
		}
		#endregion
		#region Forespørsel

		/// <summary>
		/// Henter forspoersel fragmentet
		/// </summary>
		/// <param name="typeForesp"></param>
		/// <param name="typeForespKodeverk"></param>
		/// <param name="formaal"></param>
		/// <param name="formaalKodeverk"></param>
		/// <param name="hastegrad"></param>
		/// <param name="typeJournalinfo"></param>
		/// <param name="typeJournalinfoKodeverk"></param>
		/// <param name="sporsmal"></param>
		/// <param name="begrunnelse"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		/// <param name="refDokIdForesp"></param>
		/// <returns></returns>
		public bool GetForesporsel(out string typeForesp, out string typeForespKodeverk, out string formaal,
			out string formaalKodeverk, out string hastegrad, out string typeJournalinfo,
			out string typeJournalinfoKodeverk, out string sporsmal, out string begrunnelse,
			out DateTime? fraDato, out DateTime? tilDato, out string refDokIdForesp)
		{
			// Requires InformasjonOmForsendelsen to be the current target. Call
			// TargetInformasjonOmForsendelsen first.
			Foresporsel foresp = GetTarget<InformasjonOmForsendelsen>().__Foresporsel;

			// Every out parameter must be assigned before returning, so all of them are nulled and
			// false signals that there is no request.
			if (foresp == null)
			{
				typeForesp = null;
				typeForespKodeverk = null;
				formaal = null;
				formaalKodeverk = null;
				hastegrad = null;
				typeJournalinfo = null;
				typeJournalinfoKodeverk = null;
				sporsmal = null;
				begrunnelse = null;
				fraDato = null;
				tilDato = null;
				refDokIdForesp = null;

				return false;
			}

			GetCV(foresp.__TypeForesp, out typeForesp, out typeForespKodeverk);
			formaal = GetCVValue(foresp.__Formål);
			formaalKodeverk = GetCVKodeverk(foresp.__Formål);
			hastegrad = GetCSValue(foresp.__Hastegrad);
			GetCV(foresp.__TypeJournalinfo, out typeJournalinfo, out typeJournalinfoKodeverk);
			sporsmal = foresp.Sporsmal;
			begrunnelse = foresp.Begrunnelse;
			fraDato = !foresp.__FraDatoSpecified ? null : foresp.__FraDato;
			tilDato = !foresp.__TilDatoSpecified ? null : foresp.__TilDato;
			refDokIdForesp = foresp.RefDokIdForesp;

			return true;
		}

		/// <summary>
		/// Legger til forspoersel fragmentet, 
		/// Returnerer ikke target. Sett selv
		/// </summary>
		/// <param name="typeForesp"></param>
		/// <param name="typeForespKodeverk"></param>
		/// <param name="formaal"></param>
		/// <param name="formaalKodeverk"></param>
		/// <param name="hastegrad"></param>
		/// <param name="typeJournalinfo"></param>
		/// <param name="typeJournalinfoKodeverk"></param>
		/// <param name="sporsmal"></param>
		/// <param name="begrunnelse"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		/// <param name="refDokIdForesp"></param>
		public void AddForesporsel(string typeForesp, string typeForespKodeverk, string formaal,
			string formaalKodeverk, string hastegrad, string typeJournalinfo,
			string typeJournalinfoKodeverk, string sporsmal, string begrunnelse,
			DateTime? fraDato, DateTime? tilDato, string refDokIdForesp)
		{
			InformasjonOmForsendelsen parent = GetTarget<InformasjonOmForsendelsen>();
			Foresporsel foresp = new Foresporsel();

			foresp.__TypeForesp = GetCV(typeForespKodeverk, typeForesp);

			// The purpose CV is built by hand from value and code system, without going through
			// GetCV.
			CV formaalCV = new CV();
			formaalCV.__V = formaal;
			formaalCV.__S = formaalKodeverk;

			foresp.__Formål = formaalCV;
			foresp.__Hastegrad = GetCS(KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);
			foresp.__TypeJournalinfo = GetCV(typeJournalinfoKodeverk, typeJournalinfo);
			foresp.Sporsmal = sporsmal;
			foresp.Begrunnelse = begrunnelse;

			if (fraDato.HasValue)
			{
				foresp.__FraDato = fraDato.Value;
				foresp.__FraDatoSpecified = true;
			}

			if (tilDato.HasValue)
			{
				foresp.__TilDato = tilDato.Value;
				foresp.__TilDatoSpecified = true;
			}

			foresp.RefDokIdForesp = refDokIdForesp;
			// The request is attached but not pushed, so the forsendelse stays the current target.
			parent.__Foresporsel = foresp;
		}


		#endregion
		#region TilleggsopplysningPasient

		/// <summary>
		/// Henter Tilleggsopplysning melding
		/// </summary>
		/// <param name="sivilStatus"></param>
		/// <param name="borAlene"></param>
		/// <param name="sprak"></param>
		/// <returns></returns>
		public bool GetTilleggsopplysningPasient(out string sivilStatus, out bool? borAlene, out string sprak)
		{
			// The outs are cleared up front, so the early false return leaves them null.
			sprak = null;
			borAlene = null;
			sivilStatus = null;

			TilleggsopplysningPasient pasient = GetTarget<ITilleggsopplysningPasientParent>().TilleggsopplysningPasient;

			if (pasient == null)
				return false;

			sivilStatus = GetCSValue(pasient.__SivilStatus);
			// __BorAlene is read only when __BorAleneSpecified is set, so an absent element reads
			// as null.
			borAlene = pasient.__BorAleneSpecified ? pasient.__BorAlene : null;
			sprak = GetCSValue(pasient.__Sprak);

			return true;
		}

		/// <summary>
		/// Legger til Tilleggsopplysning
		/// </summary>
		/// <param name="sivilStatus"></param>
		/// <param name="borAlene"></param>
		/// <param name="sprak"></param>
		public void AddTilleggsopplysningPasient(string sivilStatus, bool? borAlene, string sprak)
		{
			ITilleggsopplysningPasientParent parent = GetTarget<ITilleggsopplysningPasientParent>();
			TilleggsopplysningPasient pasient = new TilleggsopplysningPasient();

			pasient.__SivilStatus = GetCS(KithCode.code_8724_JuridiskSivilstatus, sivilStatus);

			if (borAlene.HasValue)
			{
				pasient.__BorAlene = borAlene.Value;
				pasient.__BorAleneSpecified = true;
			}

			pasient.__Sprak = GetCS(KithCode.code_3303_Spraak, sprak);
			parent.TilleggsopplysningPasient = pasient;
		}
		#endregion
		#region ParorendeForesatt

		/// <summary>
		/// Henter neste ParorendeForesatt hvis den finnes
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextParorendeForesatt()
		{
			// Stepping out first lets repeated calls walk siblings. When the current target is the
			// ParorendeForesatt pushed by the last call, it is popped so the collection parent
			// becomes the target again and GetTarget below resolves.
			StepOutIfCurrentTargetTypeOf<ParorendeForesatt>();

			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			// The enumerator is fetched from the parent and passed by ref, so TargetNext can move
			// or create it. Reading position therefore depends on state the parent keeps between
			// calls.
			IEnumerator enumerator = parent.ParorendeForesattCollectionEnum;

			return TargetNext(parent.ParorendeForesattCollection, ref enumerator);
		}

		/// <summary>
		/// Henter ParorendeForesatt
		/// </summary>
		/// <param name="slektskap"></param>
		/// <param name="omsorgsfunksjon"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public void GetParorendeForesatt(out string slektskap, out string omsorgsfunksjon, out string merknad)
		{
			ParorendeForesatt parorende = GetTarget<ParorendeForesatt>();

			slektskap = GetCSValue(parorende.__Slektskap);
			omsorgsfunksjon = GetCSValue(parorende.__Omsorgsfunksjon);
			merknad = parorende.__Merknad;
		}

		/// <summary>
		/// Legger til ParorendeForesatt
		/// </summary>
		/// <param name="slektskap"></param>
		/// <param name="omsorgsfunksjon"></param>
		/// <param name="merknad"></param>
		public void AddParorendeForesatt(string slektskap, string omsorgsfunksjon, string merknad)
		{
			IParorendeForesattCollectionParent parent = GetTarget<IParorendeForesattCollectionParent>();
			ParorendeForesatt parorende = new ParorendeForesatt();

			parorende.__Slektskap = GetCS(KithCode.code_9033_Slektskap, slektskap);
			parorende.__Omsorgsfunksjon = GetCS(KithCode.code_9050_Omsorgsfunksjon, omsorgsfunksjon);
			parorende.__Merknad = merknad;

			// The collection is created on first add, so an element with no relatives keeps a null
			// collection and no empty list.
			if (parent.ParorendeForesattCollection == null)
				parent.ParorendeForesattCollection = new System.Collections.ArrayList();

			parent.ParorendeForesattCollection.Add(parorende);
			// The new relative is pushed, and a following TargetNextParorendeForesatt steps out of
			// it first.
			PushTarget(parorende);
		}
		#endregion
		#region Kontaktperson helsepersonell

		/// <summary>
		/// Henter neste KontaktpersonHelsepersonell hvis den finnes
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextKontaktpersonHelsepersonell()
		{
			StepOutIfCurrentTargetTypeOf<KontaktpersonHelsepersonell>();

			IKontaktpersonHelsepersonellCollectionParent parent = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();
			IEnumerator enumerator = parent.KontaktpersonHelsepersonellCollectionEnum;

			return TargetNext(parent.KontaktpersonHelsepersonellCollection, ref enumerator);
		}

		/// <summary>
		/// Henter KontaktpersonHelsepersonell
		/// </summary>
		/// <param name="merknad"></param>
		public void GetKontaktpersonHelsepersonell(out string merknad)
		{
			KontaktpersonHelsepersonell contact = GetTarget<KontaktpersonHelsepersonell>();
			merknad = contact.__Merknad;
		}

		/// <summary>
		/// Legger til KontaktpersonHelsepersonell
		/// </summary>
		/// <param name="merknad"></param>
		public void AddKontaktpersonHelsepersonell(string merknad)
		{
			IKontaktpersonHelsepersonellCollectionParent parent = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();
			KontaktpersonHelsepersonell contact = new KontaktpersonHelsepersonell();

			contact.__Merknad = merknad;

			if (parent.KontaktpersonHelsepersonellCollection == null)
				parent.KontaktpersonHelsepersonellCollection = new System.Collections.ArrayList();

			parent.KontaktpersonHelsepersonellCollection.Add(contact);
			PushTarget(contact);
		}
		#endregion
		#region AnsvarForRapport

		/// <summary>
		/// Henter neste AnsvarForRapport hvis den finnes
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextAnsvarForRapport()
		{
			StepOutIfCurrentTargetTypeOf<AnsvarForRapport>();

			IAnsvarForRapportCollectionParent parent = GetTarget<IAnsvarForRapportCollectionParent>();
			IEnumerator enumerator = parent.AnsvarForRapportCollectionEnum;

			return TargetNext(parent.AnsvarForRapportCollection, ref enumerator);
		}

		/// <summary>
		/// Henter AnsvarForRapport
		/// </summary>
		/// <param name="godkjentDato"></param>
		/// <param name="typeRelasjon"></param>
		/// <param name="merknad"></param>
		public void GetAnsvarForRapport(out DateTime? godkjentDato, out string typeRelasjon, out string merknad)
		{
			AnsvarForRapport ansvar = GetTarget<AnsvarForRapport>();

			// The field is read whether or not __GodkjentDatoSpecified is set, so an unset date
			// arrives as DateTime's default value and not as null.
			godkjentDato = ansvar.__GodkjentDato;
			typeRelasjon = GetCVValue(ansvar.__TypeRelasjon);
			merknad = ansvar.__Merknad;
		}

		/// <summary>
		/// Legger til en ny AnsvarForRaport
		/// </summary>
		/// <param name="godkjentDato"></param>
		/// <param name="typeRelasjon"></param>
		/// <param name="merknad"></param>
		public void AddAnsvarForRapport(DateTime? godkjentDato, string typeRelasjon, string merknad)
		{
			IAnsvarForRapportCollectionParent parent = GetTarget<IAnsvarForRapportCollectionParent>();
			AnsvarForRapport ansvar = new AnsvarForRapport();

			if (godkjentDato.HasValue)
			{
				// GetDateTime is applied before storing the approval date. Reading returns the
				// stored field unchanged.
				ansvar.__GodkjentDato = GetDateTime(godkjentDato.Value);
				ansvar.__GodkjentDatoSpecified = true;
			}

			ansvar.__TypeRelasjon = GetCV(KithCode.code_8254_TypeRelasjon, typeRelasjon);
			ansvar.__Merknad = merknad;

			if (parent.AnsvarForRapportCollection == null)
				parent.AnsvarForRapportCollection = new System.Collections.ArrayList();

			parent.AnsvarForRapportCollection.Add(ansvar);
			PushTarget(ansvar);
		}
		#endregion
		#region SendtDokument

		/// <summary>
		/// Henter neste <SendtDokument/>
		/// </summary>
		/// <param name="opplysning"></param>
		/// <param name="jaNei"></param>
		/// <param name="datoSendt"></param>
		/// <param name="typeMottager"></param>
		/// <param name="navnMottager"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public bool GetNextSendtDokument(out string opplysning, out bool jaNei, out DateTime? datoSendt,
			out string typeMottager, out string navnMottager, out string merknad)
		{
			ISendtDokumentCollectionParent parent = GetTarget<ISendtDokumentCollectionParent>();
			// The field name uses SendDokument without the t. It has to match the parent
			// interface, not the element name.
			IEnumerator enumerator = parent.SendDokumentCollectionEnum;

			SendtDokument dok = GetNext<SendtDokument>(parent.SendDokumentCollection, ref enumerator);

			if (dok == null)
			{
				merknad = null;
				navnMottager = null;
				typeMottager = null;
				datoSendt = null;
				jaNei = false;
				opplysning = null;

				return false;
			}

			merknad = dok.__Merknad;
			navnMottager = dok.__NavnMottaker;
			typeMottager = GetCVValue(dok.__TypeMottaker);
			datoSendt = !dok.__DatoSendtSpecified ? null : dok.__DatoSendt;
			// A missing JaNei element reads as false, the same as an explicit no.
			jaNei = !dok.__JaNeiSpecified ? false : dok.__JaNei;
			opplysning = GetCVValue(dok.__Opplysning);

			return true;
		}

		/// <summary>
		/// Legger til <SendtDokument/>
		/// </summary>
		/// <param name="opplysning"></param>
		/// <param name="jaNei"></param>
		/// <param name="datoSendt"></param>
		/// <param name="typeMottager"></param>
		/// <param name="navnMottager"></param>
		/// <param name="merknad"></param>
		public void AddSendtDokument(string opplysning, bool jaNei, DateTime? datoSendt,
			string typeMottager, string navnMottager, string merknad)
		{
			ISendtDokumentCollectionParent parent = GetTarget<ISendtDokumentCollectionParent>();
			SendtDokument dok = new SendtDokument();

			dok.__Opplysning = GetCV(KithCode.code_8329_Dokumenttype, opplysning);
			dok.__JaNei = jaNei;
			// JaNei is always marked present on write, so a document added here always carries the
			// flag, including when it is false.
			dok.__JaNeiSpecified = true;

			if (datoSendt.HasValue)
			{
				dok.__DatoSendt = GetDateTime(datoSendt.Value);
				dok.__DatoSendtSpecified = true;
			}


			dok.__TypeMottaker = GetCV(KithCode.code_8330_Adressat, typeMottager);
			dok.__NavnMottaker = navnMottager;
			dok.__Merknad = merknad;

			if (parent.SendDokumentCollection == null)
				parent.SendDokumentCollection = new System.Collections.ArrayList();

			// Unlike most Add methods in this class, the document is not pushed. The target stays
			// on the collection parent, so more documents can be added in a row.
			parent.SendDokumentCollection.Add(dok);
		}
		#endregion
		#region EksisterendeTjeneste

		/// <summary>
		/// Henter neste eksisterende tjeneste
		/// </summary>
		/// <param name="iPlosTjenestetype"></param>
		/// <param name="betegnelseTjeneste"></param>
		/// <param name="privatTjeneste"></param>
		/// <param name="tjenestenLevertAv"></param>
		/// <param name="opplysningerOmTjenesten"></param>
		/// <param name="antallEnheter"></param>
		/// <param name="enhet"></param>
		/// <param name="startDato"></param>
		/// <param name="sluttDato"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public bool GetNextEksisterendeTjeneste(out string iPlosTjenestetype, out string betegnelseTjeneste,
			out bool privatTjeneste, out string tjenestenLevertAv, out string opplysningerOmTjenesten,
			out string antallEnheter, out string enhet, out DateTime? startDato, out DateTime? sluttDato, out string merknad)
		{
			IEksisterendeTjenesteCollectionParent parent = GetTarget<IEksisterendeTjenesteCollectionParent>();
			IEnumerator enumerator = parent.EksisterendeTjenesteCollectionEnum;

			EksisterendeTjeneste tj = GetNext<EksisterendeTjeneste>(parent.EksisterendeTjenesteCollection, ref enumerator);
			if (tj == null)
			{
				merknad = null;
				sluttDato = null;
				startDato = null;
				enhet = null;
				antallEnheter = null;
				opplysningerOmTjenesten = null;
				tjenestenLevertAv = null;
				privatTjeneste = false;
				betegnelseTjeneste = null;
				iPlosTjenestetype = null;

				return false;
			}

			merknad = tj.__Merknad;
			sluttDato = !tj.__SluttdatoSpecified ? null : tj.__Sluttdato;
			startDato = !tj.__StartdatoSpecified ? null : tj.__Startdato;
			enhet = tj.__Enhet;
			// The count is a decimal in the XML and a string in the API. GetDecimal converts it
			// only when the element was present, otherwise the out value is null.
			antallEnheter = !tj.__AntallEnheterSpecified ? null : GetDecimal(tj.__AntallEnheter);
			opplysningerOmTjenesten = tj.__OpplysningerOmTjenesten;
			tjenestenLevertAv = tj.__TjenestenLevertAv;
			privatTjeneste = !tj.__PrivatTjenesteSpecified ? false : tj.__PrivatTjeneste;
			betegnelseTjeneste = tj.__BetegnelseTjeneste;
			iPlosTjenestetype = GetCVValue(tj.__IPLOStjenestetype);

			return true;
		}

		/// <summary>
		/// Legger til eksisterende tjeneste i meldingen
		/// </summary>
		/// <param name="iPlosTjenestetype"></param>
		/// <param name="betegnelseTjeneste"></param>
		/// <param name="privatTjeneste"></param>
		/// <param name="tjenestenLevertAv"></param>
		/// <param name="opplysningerOmTjenesten"></param>
		/// <param name="antallEnheter"></param>
		/// <param name="enhet"></param>
		/// <param name="startDato"></param>
		/// <param name="sluttDato"></param>
		/// <param name="merknad"></param>
		public void AddEksisterendeTjeneste(string iPlosTjenestetype, string betegnelseTjeneste,
			bool privatTjeneste, string tjenestenLevertAv, string opplysningerOmTjenesten,
			string antallEnheter, string enhet, DateTime? startDato, DateTime? sluttDato, string merknad)
		{
			// The element is built completely before the parent is looked up, so nothing is
			// attached if a code or number conversion throws.
			EksisterendeTjeneste tj = new EksisterendeTjeneste();

			tj.__IPLOStjenestetype = GetCV(KithCode.code_9151_iPLOSTjenestetype, iPlosTjenestetype);
			tj.__BetegnelseTjeneste = betegnelseTjeneste;
			tj.__PrivatTjeneste = privatTjeneste;
			tj.__PrivatTjenesteSpecified = true;
			tj.__TjenestenLevertAv = tjenestenLevertAv;
			tj.__OpplysningerOmTjenesten = opplysningerOmTjenesten;
			// The count is always marked present, whatever string the caller passes. Its
			// conversion and failure behaviour depend on GetDecimal.
			tj.__AntallEnheter = GetDecimal(antallEnheter);
			tj.__AntallEnheterSpecified = true;
			tj.__Enhet = enhet;

			if (startDato.HasValue)
			{
				tj.__Startdato = GetDateTime(startDato.Value);
				tj.__StartdatoSpecified = true;
			}

			if (sluttDato.HasValue)
			{
				tj.__Sluttdato = GetDateTime(sluttDato.Value);
				tj.__SluttdatoSpecified = true;
			}

			tj.__Merknad = merknad;

			IEksisterendeTjenesteCollectionParent parent = GetTarget<IEksisterendeTjenesteCollectionParent>();

			if (parent.EksisterendeTjenesteCollection == null)
				parent.EksisterendeTjenesteCollection = new ArrayList();

			parent.EksisterendeTjenesteCollection.Add(tj);
		}
		#endregion
		#region OpplysningerTilSoknad

		/// <summary>
		/// Henter OpplysningerTilSoknad
		/// </summary>
		/// <param name="egensoknadSendt"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public bool GetOpplysningerTilSoknad(out bool egensoknadSendt, out string merknad)
		{
			IOpplysningerTilSoknadParent parent = GetTarget<IOpplysningerTilSoknadParent>();

			if (parent.OpplysningerTilSoknad == null)
			{
				egensoknadSendt = false;
				merknad = null;
				return false;
			}

			OpplysningerTilSoknad opp = parent.OpplysningerTilSoknad;

			// Read without checking __EgensoknadSendtSpecified. Add always sets the flag, so both
			// paths agree for messages built here.
			egensoknadSendt = opp.__EgensoknadSendt;
			merknad = opp.__Merknad;

			return true;
		}

		/// <summary>
		/// Legger til OpplysningerTilSoknad
		/// </summary>
		/// <param name="egensoknadSendt"></param>
		/// <param name="merknad"></param>
		public void AddOpplysningerTilSoknad(bool egensoknadSendt, string merknad)
		{
			IOpplysningerTilSoknadParent parent = GetTarget<IOpplysningerTilSoknadParent>();
			OpplysningerTilSoknad opp = new OpplysningerTilSoknad();

			opp.__EgensoknadSendt = egensoknadSendt;
			opp.__EgensoknadSendtSpecified = true;
			opp.__Merknad = merknad;

			parent.OpplysningerTilSoknad = opp;
		}
		#endregion
		#region InfoMedisinskDiagnose

		/// <summary>
		/// Sett target til InfoMedisinskDiagnose
		/// </summary>
		/// <returns></returns>
		public bool TargetInfoMedisinskDiagnose()
		{
			// PushTarget returns false when the child is missing, so callers can tell absence
			// apart from success without a null check.
			InfoMedisinskDiagnose info = GetTarget<IInfoMedisinskDiagnoseParent>().InfoMedisinskDiagnose;
			return PushTarget(info);
		}

		/// <summary>
		/// Henter neste InfoMedisinskDiagnose
		/// </summary>
		/// <returns></returns>
		public bool TargetNextInfoMedisinskDiagnose()
		{
			StepOutIfCurrentTargetTypeOf<InfoMedisinskDiagnose>();

			IInfoMedisinskDiagnoseCollectionParent parent = GetTarget<IInfoMedisinskDiagnoseCollectionParent>();
			IEnumerator enumerator = parent.InfoMedisinskDiagnoseEnum;

			return TargetNext(parent.InfoMedisinskDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Legger til informasjonsMedisinskDiagnose og targeter denne
		/// </summary>
		public void AddInfoMedisinskDiagnoseTarget()
		{
			// A diagnosis block can hang under a single-child parent or a collection parent. The
			// current target decides which one, and any other target type throws
			// InvalidTargetException that names both accepted interfaces.
			object target = GetTarget();

			InfoMedisinskDiagnose essens = new InfoMedisinskDiagnose();

			if (target is IInfoMedisinskDiagnoseParent)
			{
				((IInfoMedisinskDiagnoseParent)target).InfoMedisinskDiagnose = essens;
			}
			else if (target is IInfoMedisinskDiagnoseCollectionParent)
			{
				IInfoMedisinskDiagnoseCollectionParent parent =
						(IInfoMedisinskDiagnoseCollectionParent)target;

				if (parent.InfoMedisinskDiagnoseCollection == null)
					parent.InfoMedisinskDiagnoseCollection = new System.Collections.ArrayList();

				parent.InfoMedisinskDiagnoseCollection.Add(essens);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(IInfoMedisinskDiagnoseParent),
					typeof(IInfoMedisinskDiagnoseCollectionParent));

			PushTarget(essens);
		}

		/// <summary>
		/// Henter MedisinskDiagnose
		/// </summary>
		/// <param name="hovedDiagnose"></param>
		/// <param name="diagnoseKode"></param>
		/// <param name="diagnoseKodeverk"></param>
		/// <param name="diagnoseBeskrivelse"></param>
		public void GetMedisinskDiagnose(out bool hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk,
			out string diagnoseBeskrivelse)
		{
			// False doubles as the value when the element has no Hoveddiagnose flag, so an absent
			// flag and an explicit false read the same.
			hovedDiagnose = false;

			// Reads the diagnosis under the current TidsperiodeDiagnose, which is where
			// AddMedisinskDiagnose writes when a period is targeted.
			MedisinskDiagnose diagnose = GetTarget<TidsperiodeDiagnose>().__MedisinskDiagnose;

			diagnoseBeskrivelse = diagnose.__DiagnoseBeskrivelse;
			diagnoseKode = GetCVValue(diagnose.__Diagnosekode);
			diagnoseKodeverk = GetCVKodeverk(diagnose.__Diagnosekode);

			if (diagnose.__HoveddiagnoseSpecified)
				hovedDiagnose = diagnose.__Hoveddiagnose;
		}

		/// <summary>
		/// Henter MedisinskDiagnose
		/// </summary>
		/// <param name="hovedDiagnose"></param>
		/// <param name="diagnoseKode"></param>
		/// <param name="diagnoseKodeverk"></param>
		/// <param name="diagnoseBeskrivelse"></param>
		public bool GetNextMedisinskDiagnose(out bool hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk,
			out string diagnoseBeskrivelse)
		{
			diagnoseBeskrivelse = null;
			diagnoseKode = null;
			hovedDiagnose = false;
			diagnoseKodeverk = null;

			IMedisinskDiagnoseCollectionParent target = GetTarget<IMedisinskDiagnoseCollectionParent>();
			IEnumerator enumerator = target.MedisinskDiagnoseEnum;

			MedisinskDiagnose diagnose = GetNext<MedisinskDiagnose>(target.MedisinskDiagnoseCollection, ref enumerator);

			if (diagnose == null)
				return false;

			diagnoseBeskrivelse = diagnose.__DiagnoseBeskrivelse;
			diagnoseKode = GetCVValue(diagnose.__Diagnosekode);
			diagnoseKodeverk = GetCVKodeverk(diagnose.__Diagnosekode);

			if (diagnose.__HoveddiagnoseSpecified)
				hovedDiagnose = diagnose.__Hoveddiagnose;

			return true;
		}

		/// <summary>
		/// Legger til MedisinskDiagnose
		/// </summary>
		/// <param name="hovedDiagnose"></param>
		/// <param name="diagnoseKode"></param>
		/// <param name="diagnoseKodeverk"></param>
		/// <param name="diagnoseBeskrivelse"></param>
		public void AddMedisinskDiagnose(bool hovedDiagnose, string diagnoseKode, string diagnoseKodeverk,
			string diagnoseBeskrivelse)
		{
			MedisinskDiagnose diagnose = new MedisinskDiagnose();

			diagnose.__Hoveddiagnose = hovedDiagnose;
			diagnose.__HoveddiagnoseSpecified = true;
			diagnose.__Diagnosekode = GetCV(diagnoseKodeverk, diagnoseKode);
			diagnose.__DiagnoseBeskrivelse = diagnoseBeskrivelse;

			// With a TidsperiodeDiagnose on the stack, the diagnosis becomes that period's only
			// MedisinskDiagnose and replaces any earlier one. Without one, a collection parent is
			// required and the diagnosis is appended to it.
			TidsperiodeDiagnose tparent = GetNonMandatoryTarget<TidsperiodeDiagnose>();

			if (tparent != null)
			{
				tparent.__MedisinskDiagnose = diagnose;
			}
			else
			{
				IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();

				if (parent.MedisinskDiagnoseCollection == null)
					parent.MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();

				parent.MedisinskDiagnoseCollection.Add(diagnose);
			}
		}


		/// <summary>
		/// Legger til MedisinskDiagnose
		/// </summary>
		/// <param name="hovedDiagnose"></param>
		/// <param name="diagnoseKode"></param>
		/// <param name="diagnoseKodeBeskrivelse"></param>
		/// <param name="diagnoseKodeverk"></param>
		/// <param name="diagnoseBeskrivelse"></param>
		public void AddDiagnosisWithCodeDescription(bool hovedDiagnose, string diagnoseKode, string diagnoseKodeBeskrivelse, string diagnoseKodeverk, string diagnoseBeskrivelse)
		{
			CV diagnoseKod = new CV()
			{
				__DN = diagnoseKodeBeskrivelse,
				__V = diagnoseKode,
				__S = MessageCode.GetFullOID(diagnoseKodeverk)
			};

			MedisinskDiagnose diagnose = new MedisinskDiagnose()
			{
				__Hoveddiagnose = hovedDiagnose,
				__HoveddiagnoseSpecified = true,
				__Diagnosekode = diagnoseKod,
				__DiagnoseBeskrivelse = diagnoseBeskrivelse
			};

			TidsperiodeDiagnose tparent = GetNonMandatoryTarget<TidsperiodeDiagnose>();

			if (tparent != null)
			{
				tparent.__MedisinskDiagnose = diagnose;
			}
			else
			{
				IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();

				if (parent.MedisinskDiagnoseCollection == null)
					parent.MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();

				parent.MedisinskDiagnoseCollection.Add(diagnose);
			}
		}
		#endregion
		#region MedisinskfagligeOpplysninger

		/// <summary>
		/// Setter target til MedisinskfagligeOpplysninger
		/// </summary>
		/// <returns></returns>
		public bool TargetMedisinskfagligeOpplysninger()
		{
			MedisinskfagligeOpplysninger opp = GetTarget<IMedisinskfagligeOpplysningerParent>().MedisinskfagligeOpplysninger;
			return PushTarget(opp);
		}
		#endregion
		#region RegistrertBlodtype

		/// <summary>
		/// Henter info om registrert blodtype
		/// </summary>
		/// <param name="blodtype"></param>
		/// <param name="rhesusgruppe"></param>
		/// <param name="merknad"></param>
		public void GetRegistrertBlodtype(out string blodtype, out string rhesusgruppe,
			out string merknad)
		{
			// Requires MedisinskfagligeOpplysninger as the current target and a RegistrertBlodtype
			// below it, because the fields are read without a null check.
			RegistrertBlodtype info = GetTarget<MedisinskfagligeOpplysninger>().__RegistrertBlodtype;

			blodtype = GetCSValue(info.__Blodtype);
			rhesusgruppe = GetCSValue(info.__Rhesusgruppe);
			merknad = info.__Merknad;
		}

		/// <summary>
		/// Legger til informasjon om registrert blodtype
		/// </summary>
		/// <param name="blodtype"></param>
		/// <param name="rhesusgruppe"></param>
		/// <param name="merknad"></param>
		public void AddRegistrertBlodtype(string blodtype, string rhesusgruppe, string merknad)
		{
			MedisinskfagligeOpplysninger target = GetTarget<MedisinskfagligeOpplysninger>();
			RegistrertBlodtype info = new RegistrertBlodtype();

			info.__Blodtype = GetCS(KithCode.code_9160_Blodtype, blodtype);
			info.__Rhesusgruppe = GetCS(KithCode.code_9161_Rhesusgruppe, rhesusgruppe);
			info.__Merknad = merknad;
			target.__RegistrertBlodtype = info;
		}
		#endregion
		#region InfoTidligereSykdommer

		/// <summary>
		/// Henter neste InfoTidligereSykdommer
		/// </summary>
		/// <returns>false hvis finnes ikke flere</returns>
		public bool TargetNextInfoTidligereSykdommer()
		{
			StepOutIfCurrentTargetTypeOf<InfoTidligereSykdommer>();

			MedisinskfagligeOpplysninger parent = GetTarget<MedisinskfagligeOpplysninger>();
			IEnumerator enumerator = parent.InfoTidligereSykdommerEnum;

			// This collection is the only one whose enumerator goes through
			// CollectionHelper.GetEnumerator before TargetNext, so the ref enumerator is set up
			// against this field first.
			CollectionHelper.GetEnumerator(parent.__InfoTidligereSykdommerCollection, ref enumerator);

			return TargetNext(parent.__InfoTidligereSykdommerCollection, ref enumerator);
		}

		/// <summary>
		/// Legger til InfoTidligereSykdommer
		/// </summary>
		public void AddInfoTidligereSykdommerTarget()
		{
			MedisinskfagligeOpplysninger parent = GetTarget<MedisinskfagligeOpplysninger>();
			// InitCollection takes the field by ref so that a null collection can be replaced in
			// place before the Add below.
			CollectionHelper.InitCollection(ref parent.__InfoTidligereSykdommerCollection);

			InfoTidligereSykdommer info = new InfoTidligereSykdommer();
			parent.__InfoTidligereSykdommerCollection.Add(info);
			PushTarget(info);
		}

		/// <summary>
		/// Henter TidingereSykdomFragment
		/// </summary>
		/// <param name="funksjonshemmingKroniskSykdom"></param>
		/// <param name="tidligereSykdom"></param>
		/// <param name="diagnoseKode"></param>
		/// <param name="diagnoseKodeverk"></param>
		public void GetTidligereSykdomFragment(out bool funksjonshemmingKroniskSykdom, out string tidligereSykdom,
			out string diagnoseKode, out string diagnoseKodeverk)
		{
			TidligereSykdomFragment info = GetTarget<InfoTidligereSykdommer>().__TidligereSykdomFragment;

			diagnoseKode = GetCVValue(info.__Diagnosekode);
			diagnoseKodeverk = GetCVKodeverk(info.__Diagnosekode);

			tidligereSykdom = info.__TidligereSykdom;
			// The flag is returned without checking its Specified partner.
			funksjonshemmingKroniskSykdom = info.__FunksjonshemmingKroniskSykdom;
		}

		/// <summary>
		/// Legger til TidligereSykdomFragment
		/// </summary>
		/// <param name="funksjonshemmingKroniskSykdom"></param>
		/// <param name="tidligereSykdom"></param>
		/// <param name="diagnosekode"></param>
		/// <param name="diagnosekodeverk"></param>
		public void AddTidligereSykdomFragment(bool funksjonshemmingKroniskSykdom, string tidligereSykdom,
			string diagnosekode, string diagnosekodeverk)
		{
			InfoTidligereSykdommer parent = GetTarget<InfoTidligereSykdommer>();
			TidligereSykdomFragment frag = new TidligereSykdomFragment();

			frag.__Diagnosekode = GetCV(diagnosekodeverk, diagnosekode);
			frag.__TidligereSykdom = tidligereSykdom;
			frag.__FunksjonshemmingKroniskSykdom = funksjonshemmingKroniskSykdom;
			frag.__FunksjonshemmingKroniskSykdomSpecified = true;

			parent.__TidligereSykdomFragment = frag;
		}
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
		/// Sett target til neste MedisinskfagligeOpplysninger
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextMedisinskfagligeOpplysninger()
		{
			StepOutIfCurrentTargetTypeOf<MedisinskfagligeOpplysninger>();
			// Only one MedisinskfagligeOpplysninger exists under OverforingMedisinskeOpplysninger.
			// After stepping out, this pushes that same element again, so this "next" returns the
			// single child rather than iterating.
			MedisinskfagligeOpplysninger info = GetTarget<OverforingMedisinskeOpplysninger>().__MedisinskfagligeOpplysninger;
			return PushTarget(info);
		}

		/// <summary>
		/// Legger til InfoAndreViktigeOpplysninger og setter target til denne
		/// </summary>
		public void AddInfoAndreViktigeOpplysningerTarget()
		{
			IInfoAndreViktigeOpplysningerParent parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();
			InfoAndreViktigeOpplysninger info = new InfoAndreViktigeOpplysninger();

			parent.InfoAndreViktigeOpplysninger = info;
			PushTarget(info);
		}

		/// <summary>
		/// Targeter InfoAndreViktigeOpplysninger
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetInfoAndreViktigeOpplysninger()
		{
			InfoAndreViktigeOpplysninger viktig = GetTarget<IInfoAndreViktigeOpplysningerParent>().InfoAndreViktigeOpplysninger;
			return PushTarget(viktig);
		}

		/// <summary>
		/// Targeter sykepleierdokumentasjon
		/// </summary>
		/// <returns>false om den ikke finnes</returns>
		public bool TargetSykepleierdokumentasjon()
		{
			Sykepleierdokumentasjon sykepleier = GetTarget<ISykepleierdokumentasjonParent>().Sykepleierdokumentasjon;
			return PushTarget(sykepleier);
		}

		/// <summary>
		/// Legger til sykepleierdokumentasjon og setter target til denne
		/// </summary>
		public void AddSykepleierdokumentasjonTarget()
		{
			ISykepleierdokumentasjonParent parent = GetTarget<ISykepleierdokumentasjonParent>();
			Sykepleierdokumentasjon sykepleier = new Sykepleierdokumentasjon();
			parent.Sykepleierdokumentasjon = sykepleier;

			PushTarget(sykepleier);
		}

		/// <summary>
		/// Legger til InfoFraSykepleier og setter target til denne
		/// </summary>
		public void AddInfoFraSykepleierTarget()
		{
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			InfoFraSykepleier sykepleier = new InfoFraSykepleier();
			parent.__InfoFraSykepleier = sykepleier;

			PushTarget(sykepleier);
		}

		/// <summary>
		/// Targeter InfoFraSykepleier, 
		/// Må være under sykepleier-dok
		/// </summary>
		/// <returns></returns>
		public bool TargetInfoFraSykepleier()
		{
			InfoFraSykepleier sykepleier = GetTarget<Sykepleierdokumentasjon>().__InfoFraSykepleier;
			return PushTarget(sykepleier);
		}

		/// <summary>
		/// Legger til InfoAvtaleOmLegemiddeladm og setter target til denne
		/// </summary>
		public void AddInfoAvtaleOmLegemiddeladmTarget()
		{
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			InfoAvtaleOmLegemiddeladm info = new InfoAvtaleOmLegemiddeladm();

			parent.__InfoAvtaleOmLegemiddeladm = info;
			PushTarget(info);
		}

		/// <summary>
		/// Henter OpplysningerRelevantOppfolging
		/// </summary>
		/// <param name="bandasjemateriellEngangsutstyr"></param>
		/// <param name="hjelpLegemiddeladm"></param>
		/// <param name="endringFunksjonsnivaa"></param>
		/// <returns></returns>
		public bool GetOpplysningerRelevantOppfolging(
			out bool? bandasjemateriellEngangsutstyr, out bool? hjelpLegemiddeladm,
			out string endringFunksjonsnivaa)
		{
			endringFunksjonsnivaa = null;
			hjelpLegemiddeladm = null;
			bandasjemateriellEngangsutstyr = null;

			// Requires InfoFraSykepleier as the current target. The outs stay null and the result
			// is false when the follow-up block is absent.
			InfoFraSykepleier info = GetTarget<InfoFraSykepleier>();			

			if (info.__OpplysningerRelevantOppfolging != null)
			{
				endringFunksjonsnivaa = info.__OpplysningerRelevantOppfolging.__EndringFunksjonsnivaa;
				
				// The nullable outs stay null when the element was not specified, so callers can
				// tell "not given" from false.
				if (info.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladmSpecified)
					hjelpLegemiddeladm = info.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladm;

				if (info.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyrSpecified)
					bandasjemateriellEngangsutstyr = info.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyr;
				return true;
			}

			return false;
		}

		/// <summary>
		/// Legger til OpplysningerRelevantOppfolging
		/// </summary>
		/// <param name="bandasjemateriellEngangsutstyr"></param>
		/// <param name="hjelpLegemiddeladm"></param>
		/// <param name="endringFunksjonsnivaa"></param>
		public void AddOpplysningerRelevantOppfolging(
			bool? bandasjemateriellEngangsutstyr, bool? hjelpLegemiddeladm,
			string endringFunksjonsnivaa)
		{
			OpplysningerRelevantOppfolging opp = new OpplysningerRelevantOppfolging();

			if (bandasjemateriellEngangsutstyr.HasValue)
			{
				opp.__BandasjemateriellEngangsutstyr = bandasjemateriellEngangsutstyr.Value;
				opp.__BandasjemateriellEngangsutstyrSpecified = true;
			}

			if (hjelpLegemiddeladm.HasValue)
			{
				opp.__HjelpLegemiddeladm = hjelpLegemiddeladm.Value;
				opp.__HjelpLegemiddeladmSpecified = true;
			}

			opp.__EndringFunksjonsnivaa = endringFunksjonsnivaa;

			// The target is resolved only after the block is built, and any existing follow-up
			// block is replaced.
			GetTarget<InfoFraSykepleier>().__OpplysningerRelevantOppfolging = opp;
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

		/// <summary>
		/// Targeter infovedAvtaleOmLegemiddeladm
		/// </summary>
		/// <returns></returns>
		public bool TargetInfoAvtaleOmLegemiddeladm()
		{
			InfoAvtaleOmLegemiddeladm info = GetTarget<IInfoAvtaleOmLegemiddeladmParent>().InfoAvtaleOmLegemiddeladm;
			return PushTarget(info);
		}

		/// <summary>
		/// Targeterer AvtaleOmAdmLegemidler, må være under InfoAvtaleOmLegemiddeladm
		/// </summary>
		public void TargetAvtaleOmAdmLegemidler()
		{
			AvtaleOmAdmLegemidler avtale = GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler;
			PushTarget(avtale);
		}

		/// <summary>
		/// Henter AvtaleOmAdmLegemidler
		/// </summary>
		/// <param name="avtaleAdmLegemidler"></param>
		/// <param name="avtaleAdmMultidose"></param>
		/// <param name="merknad"></param>
		/// <returns></returns>
		public bool GetAvtaleOmAdmLegemidler(out bool avtaleAdmLegemidler, out bool avtaleAdmMultidose, out string merknad)
		{
			avtaleAdmMultidose = false;
			avtaleAdmLegemidler = false;
			merknad = null;

			AvtaleOmAdmLegemidler avtale = GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler;

			// The bool outs default to false, so with no agreement, or with a flag that is not
			// specified, the result looks like an explicit "no".
			if (avtale != null)
			{
				if (avtale.__AvtaleAdmLegemidlerSpecified)
					avtaleAdmLegemidler = avtale.__AvtaleAdmLegemidler;

				if (avtale.__AvtaleAdmMultidoseSpecified)
					avtaleAdmMultidose = avtale.__AvtaleAdmMultidose;

				merknad = avtale.__Merknad;
			}

			return (avtale != null);
		}

		/// <summary>
		/// Legger til AvtaleOmAdmLegemidler og Targeter denne, må være under InfoAvtaleOmLegemiddeladm
		/// </summary>
		/// <param name="avtaleAdmLegemidler"></param>
		/// <param name="avtaleAdmMultidose"></param>
		/// <param name="merknad"></param>
		public void AddAvtaleOmAdmLegemidlerTarget(bool avtaleAdmLegemidler, bool avtaleAdmMultidose, string merknad)
		{
			AvtaleOmAdmLegemidler avtale = new AvtaleOmAdmLegemidler();
			avtale.__AvtaleAdmLegemidler = avtaleAdmLegemidler;
			avtale.__AvtaleAdmLegemidlerSpecified = true;
			avtale.__AvtaleAdmMultidose = avtaleAdmMultidose;
			avtale.__AvtaleAdmMultidoseSpecified = true;
			avtale.__Merknad = merknad;

			// Requires InfoAvtaleOmLegemiddeladm as the current target. The agreement replaces any
			// earlier one and becomes the new target, which AddAdmInstrukserTarget needs.
			GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler = avtale;
			PushTarget(avtale);
		}

		/// <summary>
		/// Targeten til AdmInstrukser
		/// </summary>
		/// <returns>false hvis admInstrukser ikke finnes</returns>
		public bool TargetAdmInstrukser()
		{
			AdmInstrukser instruks = GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser;
			return PushTarget(instruks);
		}

		/// <summary>
		/// Henter AdmInstrukser
		/// </summary>
		/// <param name="utleveringsform"></param>
		public void GetAdmInstrukser(out string utleveringsform)
		{
			utleveringsform = null;
			AdmInstrukser instruks = GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser;

			if (instruks != null)
			{
				utleveringsform = GetCSValue(instruks.__Utleveringsform);
			}
		}

		/// <summary>
		/// Legger til AdmInstrukser og setter target til denne
		/// </summary>
		/// <param name="utleveringsform"></param>
		public void AddAdmInstrukserTarget(string utleveringsform)
		{
			AdmInstrukser admInstruks = new AdmInstrukser();
			admInstruks.__Utleveringsform = GetCS(KithCode.code_9135_LegemiddelUtleveringsform, utleveringsform);

			GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser = admInstruks;
			PushTarget(admInstruks);
		}

		/// <summary>
		/// Henter SarskilteTiltak
		/// </summary>
		/// <param name="sarskilTiltak"></param>
		/// <returns>false om ingen finnes</returns>
		public bool GetNextSarskilteTiltak(out string sarskilTiltak)
		{
			AdmInstrukser instruks = GetTarget<AdmInstrukser>();
			IEnumerator enumerator = instruks.SarskilteTiltakEnum;

			CS tiltak = GetNext<CS>(instruks.__SarskilteTiltakCollection, ref enumerator);
			// The value of the CS is what signals the end, not the CS itself, so an entry with a
			// null value also ends the loop.
			sarskilTiltak = GetCSValue(tiltak);

			// Iteration stops at the first entry whose value is null.
			return (sarskilTiltak != null);
		}

		/// <summary>
		/// Legger til SarskilteTiltak
		/// </summary>
		/// <param name="sarskilTiltak"></param>
		public void AddNextSarskilteTiltak(string sarskilTiltak)
		{
			// The code is built before the target is checked, so a code value the code system
			// rejects throws before anything is attached.
			CS tiltak = GetCS(KithCode.code_9136_SarskilteTiltak, sarskilTiltak);
			AdmInstrukser instruks = GetTarget<AdmInstrukser>();

			if (instruks.__SarskilteTiltakCollection == null)
				instruks.__SarskilteTiltakCollection = new CSCollection();

			instruks.__SarskilteTiltakCollection.Add(tiltak);
		}

		#endregion
		#region Tiltaksbeskrivelse

		/// <summary>
		/// Targeter første Tiltaksbeskrivelse
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetTiltaksbeskrivelse()
		{
			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<ITiltaksbeskrivelseParent>().Tiltaksbeskrivelse;
			return PushTarget(tiltaksbeskrivelse);
		}

		/// <summary>
		/// Targeter neste Tiltaksbeskrivelse
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextTiltaksbeskrivelse()
		{
			StepOutIfCurrentTargetTypeOf<Tiltaksbeskrivelse>();

			ITiltaksbeskrivelseCollectionParent coll_parent = GetTarget<ITiltaksbeskrivelseCollectionParent>();
			IEnumerator enumerator = coll_parent.TiltaksbeskrivelseEnum;

			return TargetNext(coll_parent.TiltaksbeskrivelseCollection, ref enumerator);
		}

		/// <summary>
		/// Henter Tiltaksbeskrivelse
		/// </summary>
		/// <param name="intervensjonTiltaksbeskrivelse"></param>
		/// <param name="KategoriHelsepersonell"></param>
		/// <param name="evalueringsTidspunkt"></param>
		/// <param name="merknad"></param>
		public void GetTiltaksbeskrivelse(out string intervensjonTiltaksbeskrivelse,
			out string KategoriHelsepersonell, out DateTime? evalueringsTidspunkt, out string merknad)
		{
			evalueringsTidspunkt = null;

			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
			merknad = tiltaksbeskrivelse.__Merknad;

			if (tiltaksbeskrivelse.__EvalueringTidspunktSpecified)
				evalueringsTidspunkt = tiltaksbeskrivelse.__EvalueringTidspunkt;

			KategoriHelsepersonell = GetCSValue(tiltaksbeskrivelse.__KategoriHelsepersonell);
			intervensjonTiltaksbeskrivelse = tiltaksbeskrivelse.__IntervensjonTiltakBeskrivelse;
		}

		/// <summary>
		/// Legger til Tiltaksbeskrivelse og targeter denne
		/// </summary>
		/// <param name="intervensjonTiltaksbeskrivelse"></param>
		/// <param name="kategoriHelsepersonell"></param>
		/// <param name="evalueringsTidspunk"></param>
		/// <param name="merknad"></param>
		public void AddTiltaksbeskrivelseTarget(string intervensjonTiltaksbeskrivelse,
			string kategoriHelsepersonell, DateTime? evalueringsTidspunk, string merknad)
		{
			Tiltaksbeskrivelse tiltaksbeskrivelse = new Tiltaksbeskrivelse();

			tiltaksbeskrivelse.__IntervensjonTiltakBeskrivelse = intervensjonTiltaksbeskrivelse;
			tiltaksbeskrivelse.__KategoriHelsepersonell = GetCS(KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);

			if (evalueringsTidspunk.HasValue)
			{
				tiltaksbeskrivelse.__EvalueringTidspunkt = evalueringsTidspunk.Value;
				tiltaksbeskrivelse.__EvalueringTidspunktSpecified = true;
			}

			tiltaksbeskrivelse.__Merknad = merknad;

			object target = GetTarget();

			// A measure may be the single child or one of a list. The current target decides
			// which, and any other type throws.
			if (target is ITiltaksbeskrivelseParent)
				((ITiltaksbeskrivelseParent)target).Tiltaksbeskrivelse = tiltaksbeskrivelse;
			else if (target is ITiltaksbeskrivelseCollectionParent)
			{
				ITiltaksbeskrivelseCollectionParent collp = (ITiltaksbeskrivelseCollectionParent)target;

				if (collp.TiltaksbeskrivelseCollection == null)
					collp.TiltaksbeskrivelseCollection = new TiltaksbeskrivelseCollection();

				collp.TiltaksbeskrivelseCollection.Add(tiltaksbeskrivelse);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(ITiltaksbeskrivelseParent),
					typeof(ITiltaksbeskrivelseCollectionParent));

			PushTarget(tiltaksbeskrivelse);
		}

		/// <summary>
		/// Henter neste IntervensjonTiltakKode
		/// </summary>
		/// <param name="intervensjonTiltakKode"></param>
		/// <returns>false hvis den ikke finnes</returns>
		public bool GetNextIntervensjonTiltakKode(out string intervensjonTiltakKode)
		{
			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
			IEnumerator enumerator = tiltaksbeskrivelse.IntervensjonTiltakKodeEnum;

			CS cs = GetNext<CS>(tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection, ref enumerator);
			intervensjonTiltakKode = GetCSValue(cs);

			// Here the CS object decides the result, so an entry with a null value still counts as
			// found.
			return (cs != null);
		}

		/// <summary>
		/// Legger til InterveksjonTiltakKode
		/// </summary>
		/// <param name="intervensjonTiltakKode"></param>
		public void AddIntervensjonTiltakKode(string intervensjonTiltakKode)
		{
			// The codes are stored as CV in a CVCollection, while GetNextIntervensjonTiltakKode
			// reads them back with GetNext<CS>. Whatever that generic read does with a CV item
			// decides what comes back.
			CV intervensjon = GetCV(KithCode.code_9132_OppgaverVedLegemiddeladministrering, intervensjonTiltakKode);
			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();

			if (tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection == null)
				tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection = new CVCollection();

			tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection.Add(intervensjon);
		}

		/// <summary>
		/// Henter neste GjennomforingAvTiltak
		/// </summary>
		/// <param name="utforingsTidspunkt"></param>
		/// <param name="tiltakKanTermineres"></param>
		/// <param name="merknad"></param>
		/// <returns>false hvis de ikke finnes flere</returns>
		public bool GetNextGjennomforingAvTiltak(out DateTime? utforingsTidspunkt,
			out bool? tiltakKanTermineres, out string merknad)
		{
			tiltakKanTermineres = null;
			utforingsTidspunkt = null;
			merknad = null;

			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
			IEnumerator enumerator = tiltaksbeskrivelse.GjennomforingAvTiltakEnum;

			GjennomforingAvTiltak gjennomfort = GetNext<GjennomforingAvTiltak>
				(tiltaksbeskrivelse.__GjennomforingAvTiltakCollection, ref enumerator);

			if (gjennomfort != null)
			{
				if (gjennomfort.__UtfortTidspunktSpecified)
					utforingsTidspunkt = gjennomfort.__UtfortTidspunkt;

				if (gjennomfort.__TiltakKanTermineresSpecified)
					tiltakKanTermineres = gjennomfort.__TiltakKanTermineres;

				merknad = gjennomfort.__Merknad;
			}

			return (gjennomfort != null);

		}

		/// <summary>
		/// Legger til GjennomforingAvTiltak
		/// </summary>
		/// <param name="utfortTidspunkt"></param>
		/// <param name="tiltakKanTermineres"></param>
		/// <param name="merknad"></param>
		public void AddGjennomforingAvTiltak(DateTime? utfortTidspunkt,
			bool? tiltakKanTermineres, string merknad)
		{
			GjennomforingAvTiltak gjennomfort = new GjennomforingAvTiltak();

			if (utfortTidspunkt.HasValue)
			{
				gjennomfort.__UtfortTidspunkt = utfortTidspunkt.Value;
				gjennomfort.__UtfortTidspunktSpecified = true;
			}

			if (tiltakKanTermineres.HasValue)
			{
				gjennomfort.__TiltakKanTermineres = tiltakKanTermineres.Value;
				gjennomfort.__TiltakKanTermineresSpecified = true;
			}

			gjennomfort.__Merknad = merknad;

			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();

			if (tiltaksbeskrivelse.__GjennomforingAvTiltakCollection == null)
				tiltaksbeskrivelse.__GjennomforingAvTiltakCollection = new GjennomforingAvTiltakCollection();

			tiltaksbeskrivelse.__GjennomforingAvTiltakCollection.Add(gjennomfort);
		}

		/// <summary>
		/// Targeter planlagtTiltaksbeskrivelse
		/// </summary>
		/// <returns></returns>
		public bool TargetPlanlagtGjennomforingTiltak()
		{
			Tiltaksbeskrivelse tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
			return PushTarget(tiltaksbeskrivelse.__PlanlagtGjennomforingTiltak);
		}

		/// <summary>
		/// Henter PlanlagtGjennomforingTiltak
		/// </summary>
		/// <param name="planlagtStart"></param>
		/// <param name="planlagtSlutt"></param>
		/// <param name="gjentakelsesIntervall"></param>
		/// <param name="gjentakelsesIntervallEnhet"></param>
		/// <param name="etterBehov"></param>
		/// <returns>false hvis ikke finnes</returns>
		public bool GetPlanlagtGjennomforingTiltak(out DateTime? planlagtStart, out DateTime? planlagtSlutt,
			out string gjentakelsesIntervall, out string gjentakelsesIntervallEnhet, out bool? etterBehov)
		{
			planlagtSlutt = null;
			planlagtStart = null;

			PlanlagtGjennomforingTiltak gjennomfor = GetTarget<PlanlagtGjennomforingTiltak>();

			// EtterBehov is returned without checking its Specified flag, so an unset value reads
			// as false and not null.
			etterBehov = gjennomfor.__EtterBehov;

			// The interval value and unit come back as a pair from a single PQ, and the unit goes
			// to the out parameter.
			gjentakelsesIntervall = GetPQValue(gjennomfor.__GjentagelseIntervall, out gjentakelsesIntervallEnhet);

			if (gjennomfor.__PlanlagtSluttSpecified)
				planlagtSlutt = gjennomfor.__PlanlagtSlutt;

			if (gjennomfor.__PlanlagtStartSpecified)
				planlagtStart = gjennomfor.__PlanlagtStart;

			// Always true once the target resolves. A missing element surfaces as an exception
			// from GetTarget, not as false.
			return true;
		}

		/// <summary>
		/// Legger til PlanlagtGjennomforingTiltak og targeter denne
		/// </summary>
		/// <param name="planlagtStart"></param>
		/// <param name="planlagtSlutt"></param>
		/// <param name="gjentakelsesIntervall"></param>
		/// <param name="gjentakelsesIntervallEnhet"></param>
		/// <param name="etterBehov"></param>
		public void AddPlanlagtGjennomforingTiltakTarget(DateTime? planlagtStart, DateTime? planlagtSlutt,
			string gjentakelsesIntervall, string gjentakelsesIntervallEnhet, bool? etterBehov)
		{
			PlanlagtGjennomforingTiltak gjennomfor = new PlanlagtGjennomforingTiltak();

			if (planlagtStart.HasValue)
			{
				gjennomfor.__PlanlagtStart = planlagtStart.Value;
				gjennomfor.__PlanlagtStartSpecified = true;
			}

			if (planlagtSlutt.HasValue)
			{
				gjennomfor.__PlanlagtSlutt = planlagtSlutt.Value;
				gjennomfor.__PlanlagtSluttSpecified = true;
			}

			// The PQ is written only when both value and unit are given. A value without a unit is
			// dropped silently.
			if (gjentakelsesIntervall != null && gjentakelsesIntervallEnhet != null)
				gjennomfor.__GjentagelseIntervall = GetPQ(gjentakelsesIntervall, KithCode.code_9081_Tidsenhet, gjentakelsesIntervallEnhet);

			if (etterBehov.HasValue)
			{
				gjennomfor.__EtterBehov = etterBehov.Value;
				gjennomfor.__EtterBehovSpecified = true;
			}

			GetTarget<Tiltaksbeskrivelse>().__PlanlagtGjennomforingTiltak = gjennomfor;
			PushTarget(gjennomfor);
		}

		/// <summary>
		/// Henter neste FasteUkedager
		/// </summary>
		/// <param name="ukedag"></param>
		/// <returns>false hvis ikke finnes flere</returns>
		public bool GetNextFasteUkedager(out string ukedag)
		{
			ukedag = null;
			PlanlagtGjennomforingTiltak gjennomfor = GetTarget<PlanlagtGjennomforingTiltak>();
			IEnumerator enumerator = gjennomfor.FasteUkedagerEnum;

			CS cs = GetNext<CS>(gjennomfor.FasteUkedagerCollection, ref enumerator);

			if (cs == null)
				return false;

			ukedag = GetCSValue(cs);
			return true;
		}

		/// <summary>
		/// Legger til FasteUkedager
		/// </summary>
		/// <param name="ukedag"></param>
		public void AddNextFasteUkedager(string ukedag)
		{
			PlanlagtGjennomforingTiltak gjennomfor = GetTarget<PlanlagtGjennomforingTiltak>();
			CS ukedager = GetCS(KithCode.code_9082_Ukedag, ukedag);

			if (gjennomfor.FasteUkedagerCollection == null)
				gjennomfor.FasteUkedagerCollection = new CSCollection();

			gjennomfor.FasteUkedagerCollection.Add(ukedager);
		}

		#endregion
		#region InfoVurderinger

		/// <summary>
		/// Legger til InfoVurderinger og setter target til denne
		/// </summary>
		public void AddInfoVurderingerTarget()
		{
			IInfoVurderingerCollectionParent parent = GetTarget<IInfoVurderingerCollectionParent>();
			InfoVurderinger info = new InfoVurderinger();

			if (parent.InfoVurderingerCollection == null)
				parent.InfoVurderingerCollection = new InfoVurderingerCollection();

			parent.InfoVurderingerCollection.Add(info);
			PushTarget(info);
		}

		/// <summary>
		/// Targeter neste InfoVurderinger
		/// </summary>
		/// <returns>false hvis ikke finnes</returns>
		public bool TargetNextInfoVurderinger()
		{
			StepOutIfCurrentTargetTypeOf<InfoVurderinger>();

			IInfoVurderingerCollectionParent parent = GetTarget<IInfoVurderingerCollectionParent>();
			IEnumerator enumerator = parent.InfoVurderingerEnum;

			return TargetNext(parent.InfoVurderingerCollection, ref enumerator);
		}

		/// <summary>
		/// Setter target til InnholdVurdering
		/// </summary>
		public void TargetInnholdVurdering()
		{
			InfoVurderinger target = GetTarget<InfoVurderinger>();
			PushTarget(target.__InnholdVurdering);
		}

		/// <summary>
		/// Henter InnholdVurdering
		/// </summary>
		/// <param name="vurderingGjelder"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		/// <param name="kategoriHelsepersonell"></param>
		public void GetInnholdVurdering(out string vurderingGjelder, out DateTime? fraDato,
			out DateTime? tilDato, out string kategoriHelsepersonell)
		{
			tilDato = null;
			fraDato = null;

			InnholdVurdering vurdering = GetTarget<InnholdVurdering>();

			vurderingGjelder = vurdering.__VurderingenGjelder;

			if (vurdering.__FraDatoSpecified)
				fraDato = vurdering.__FraDato;

			if (vurdering.__TilDatoSpecified)
				tilDato = vurdering.__TilDato;

			kategoriHelsepersonell = GetCSValue(vurdering.__KategoriHelsepersonell);
		}

		/// <summary>
		/// Legger til InnholdVurdering og Targeter denne, må være under InfoVurderinger
		/// </summary>
		/// <param name="vurderingGjelder"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		/// <param name="kategoriHelsepersonell"></param>
		public void AddInnholdVurderingTarget(string vurderingGjelder, DateTime? fraDato,
			DateTime? tilDato, string kategoriHelsepersonell)
		{
			InfoVurderinger infoVurderinger = GetTarget<InfoVurderinger>();
			InnholdVurdering vurdering = new InnholdVurdering();

			vurdering.__VurderingenGjelder = vurderingGjelder;

			if (fraDato.HasValue)
			{
				vurdering.__FraDato = fraDato.Value;
				vurdering.__FraDatoSpecified = true;
			}

			if (tilDato.HasValue)
			{
				vurdering.__TilDato = tilDato.Value;
				vurdering.__TilDatoSpecified = true;
			}


			vurdering.__KategoriHelsepersonell = GetCS(KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);
			infoVurderinger.__InnholdVurdering = vurdering;

			PushTarget(vurdering);
		}

		/// <summary>
		/// Henter neste Stikkord
		/// </summary>
		/// <param name="stikkord"></param>
		/// <returns>false hvis finnes ikke flere</returns>
		public bool GetNextStikkord(out string stikkord)
		{
			IStikkordCollectionParent parent = GetTarget<IStikkordCollectionParent>();
			IEnumerator enumerator = parent.StikkordEnum;

			// The keywords are plain strings, so a null entry ends the iteration the same way as
			// the end of the collection.
			stikkord = GetNext<string>(parent.StikkordCollection, ref enumerator);
			return (stikkord != null);
		}

		/// <summary>
		/// Legger til stikkord
		/// </summary>
		/// <param name="stikkord"></param>
		public void AddStikkord(string stikkord)
		{
			IStikkordCollectionParent parent = GetTarget<IStikkordCollectionParent>();

			if (parent.StikkordCollection == null)
				parent.StikkordCollection = new StikkordCollection();

			parent.StikkordCollection.Add(stikkord);
		}

		/// <summary>
		/// Henter neste Enkeltvurdering
		/// </summary>
		/// <param name="funksjonsomrade"></param>
		/// <param name="funksjonsomradeKodeverk"></param>
		/// <param name="kodetVurdering"></param>
		/// <param name="kodetVurderingKodeverk"></param>
		/// <param name="vurderingTekst"></param>
		/// <returns>false hvis ikke finnes flere</returns>
		public bool GetNextEnkeltvurdering(out string funksjonsomrade, out string funksjonsomradeKodeverk,
			out string kodetVurdering, out string kodetVurderingKodeverk, out string vurderingTekst)
		{
			funksjonsomrade = null;
			funksjonsomradeKodeverk = null;
			kodetVurdering = null;
			kodetVurderingKodeverk = null;
			vurderingTekst = null;

			InnholdVurdering vurdering = GetTarget<InnholdVurdering>();
			IEnumerator enumerator = vurdering.EnkeltvurderingEnum;

			Enkeltvurdering enkelt = GetNext<Enkeltvurdering>(vurdering.__EnkeltvurderingCollection, ref enumerator);

			if (enkelt != null)
			{
				funksjonsomrade = GetCVValue(enkelt.__Funksjonsområde);
				funksjonsomradeKodeverk = GetCVKodeverk(enkelt.__Funksjonsområde);
				kodetVurdering = GetCVValue(enkelt.__KodetVurdering);
				kodetVurderingKodeverk = GetCVKodeverk(enkelt.__KodetVurdering);
				vurderingTekst = enkelt.__VurderingTekst;
			}

			return (enkelt != null);
		}

		/// <summary>
		/// Legg til enkeltvurdering
		/// </summary>
		/// <param name="funksjonsomrade"></param>
		/// <param name="funksjonsomradeKodeverk"></param>
		/// <param name="kodetVurdering"></param>
		/// <param name="kodetVurderingKodeverk"></param>
		/// <param name="vurderingTekst"></param>
		public void AddEnkeltvurdering(string funksjonsomrade, string funksjonsomradeKodeverk,
			string kodetVurdering, string kodetVurderingKodeverk, string vurderingTekst)
		{
			Enkeltvurdering enkelt = new Enkeltvurdering();

			enkelt.__Funksjonsområde = GetCV(funksjonsomradeKodeverk, funksjonsomrade);
			enkelt.__KodetVurdering = GetCV(kodetVurderingKodeverk, kodetVurdering);
			enkelt.__VurderingTekst = vurderingTekst;

			InnholdVurdering vurdering = GetTarget<InnholdVurdering>();

			if (vurdering.__EnkeltvurderingCollection == null)
				vurdering.__EnkeltvurderingCollection = new EnkeltvurderingCollection();

			vurdering.__EnkeltvurderingCollection.Add(enkelt);
		}
		#endregion
		#region IverksatteTiltak

		/// <summary>
		/// Henter neste IverksatteTiltak og Targeter denne
		/// </summary>
		/// <returns></returns>
		public bool TargetNextIverksatteTiltak()
		{
			StepOutIfCurrentTargetTypeOf<IverksatteTiltak>();
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			IEnumerator enumerator = parent.IverksatteTiltakEnum;

			IverksatteTiltak iverk = GetNext<IverksatteTiltak>(parent.__IverksatteTiltakCollection, ref enumerator);

			return PushTarget(iverk);
		}

		/// <summary>
		/// Legger til IverksattTiltak og Targeter denne
		/// </summary>
		public void AddIverksatteTiltakTarget()
		{
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			if (parent.__IverksatteTiltakCollection == null)
				parent.__IverksatteTiltakCollection = new IverksatteTiltakCollection();

			IverksatteTiltak iverksattTiltak = new IverksatteTiltak();
			parent.__IverksatteTiltakCollection.Add(iverksattTiltak);

			PushTarget(iverksattTiltak);
		}
		#endregion
		#region OpplysningerAndreFaggrupper

		/// <summary>
		/// Legger til OpplysningerAndreFaggrupper og targeter denne
		/// </summary>
		public void AddOpplysningerAndreFaggrupperTarget()
		{
			OpplysningerAndreFaggrupper opp = new OpplysningerAndreFaggrupper();

			object target = GetTarget();

			if (target is IOpplysningerAndreFaggrupperParent)
			{
				((IOpplysningerAndreFaggrupperParent)target).OpplysningerAndreFaggrupper = opp;
			}
			else if (target is IOpplysningerAndreFaggrupperCollectionParent)
			{
				IOpplysningerAndreFaggrupperCollectionParent parent =
						(IOpplysningerAndreFaggrupperCollectionParent)target;

				if (parent.OpplysningerAndreFaggrupperCollection == null)
					parent.OpplysningerAndreFaggrupperCollection = new OpplysningerAndreFaggrupperCollection();

				parent.OpplysningerAndreFaggrupperCollection.Add(opp);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(IOpplysningerAndreFaggrupperParent),
					typeof(IOpplysningerAndreFaggrupperCollectionParent));

			PushTarget(opp);
		}
		#endregion
		#region AnbefaltViderTiltak

		/// <summary>
		/// Henter neste AnbefaltVidereTiltak
		/// </summary>
		/// <returns>false hvis ingen flere</returns>
		public bool TargetNextAnbefaltVidereTiltak()
		{
			StepOutIfCurrentTargetTypeOf<AnbefaltVidereTiltak>();

			IAnbefaltVidereTiltakCollectionParent parent = GetTarget<IAnbefaltVidereTiltakCollectionParent>();
			IEnumerator enumerator = parent.AnbefaltVidereTiltakEnum;

			return TargetNext(parent.AnbefaltVidereTiltakCollection, ref enumerator);
		}
		#endregion
		#region InfoMaalforventetRes

		/// <summary>
		/// Legger til InfoMaalForventetRes og settter target til denne
		/// </summary>
		public void AddInfoMaalForventetResTarget()
		{
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();

			if (parent.__InfoMaalForventetResCollection == null)
				parent.__InfoMaalForventetResCollection = new InfoMaalForventetResCollection();

			InfoMaalForventetRes info = new InfoMaalForventetRes();
			parent.__InfoMaalForventetResCollection.Add(info);

			PushTarget(info);
		}

		/// <summary>
		/// Henter nste InfoMaalForventetRes og targeter denne
		/// </summary>
		/// <returns>false hvis finnes ikke</returns>
		public bool TargetNextInfoMaalForventetRes()
		{
			StepOutIfCurrentTargetTypeOf<InfoMaalForventetRes>();

			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			IEnumerator enumerator = parent.InfoMaalForventetResEnum;

			// The enumerator belongs to the parent, so interleaving this loop with
			// AddInfoMaalForventetResTarget on the same parent shares that state.
			return TargetNext(parent.InfoMaalForventetResCollection, ref enumerator);
		}

		/// <summary>
		/// Henter InnholdMaaldokument som er under InfoMaalForventetRes
		/// </summary>
		/// <param name="maalForventetResultat"></param>
		/// <param name="forventetGradMaaloppnaaelse"></param>
		/// <param name="beskrivelse"></param>
		/// <param name="kategoriHelsepersonell"></param>
		/// <param name="forventesOppnaadd"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		public void GetInnholdMaaldokument(out string maalForventetResultat, out string forventetGradMaaloppnaaelse,
			out string beskrivelse, out string kategoriHelsepersonell, out DateTime? forventesOppnaadd,
			out DateTime? fraDato, out DateTime? tilDato)
		{
			InnholdMaaldokument maal = GetTarget<InfoMaalForventetRes>().__InnholdMaaldokument;

			// These dates are returned without looking at their Specified flags, so unset dates
			// come back as default DateTime values and not null.
			tilDato = maal.__TilDato;
			fraDato = maal.__FraDato;
			forventesOppnaadd = maal.__ForventesOppnaadd;
			kategoriHelsepersonell = GetCSValue(maal.__KategoriHelsepersonell);
			beskrivelse = maal.__Beskrivelse;
			forventetGradMaaloppnaaelse = GetCVValue(maal.__ForventetGradMaaloppnaaelse);
			maalForventetResultat = GetCVValue(maal.__MaalForventetResultat);
		}

		/// <summary>
		/// Legger til InnholdMaaldokument under InfoMaalForventetRes og targeter denne
		/// </summary>
		/// <param name="maalForventetResultat"></param>
		/// <param name="maalForventetResultatKodeverk"></param>
		/// <param name="forventetGradMaaloppnaaelse"></param>
		/// <param name="forventetGradMaaloppnaaelseKodeverk"></param>
		/// <param name="beskrivelse"></param>
		/// <param name="kategoriHelsepersonell"></param>
		/// <param name="forventesOppnaadd"></param>
		/// <param name="fraDato"></param>
		/// <param name="tilDato"></param>
		public void AddInnholdMaaldokumentTarget(string maalForventetResultat, string maalForventetResultatKodeverk,
			string forventetGradMaaloppnaaelse, string forventetGradMaaloppnaaelseKodeverk,
			string beskrivelse, string kategoriHelsepersonell, DateTime? forventesOppnaadd,
			DateTime? fraDato, DateTime? tilDato)
		{
			InnholdMaaldokument maal = new InnholdMaaldokument();

			maal.__MaalForventetResultat = GetCV(maalForventetResultatKodeverk, maalForventetResultat);
			maal.__ForventetGradMaaloppnaaelse = GetCV(forventetGradMaaloppnaaelseKodeverk, forventetGradMaaloppnaaelse);
			maal.__Beskrivelse = beskrivelse;
			maal.__KategoriHelsepersonell = GetCS(KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);

			if (forventesOppnaadd.HasValue)
			{
				maal.__ForventesOppnaadd = forventesOppnaadd.Value;
				maal.__ForventesOppnaaddSpecified = true;
			}

			if (fraDato.HasValue)
			{
				// Only FraDato goes through GetDateTime. ForventesOppnaadd and TilDato are stored
				// as given.
				maal.__FraDato = GetDateTime(fraDato.Value);
				maal.__FraDatoSpecified = true;
			}

			if (tilDato.HasValue)
			{
				maal.__TilDato = tilDato.Value;
				maal.__TilDatoSpecified = true;
			}

			GetTarget<InfoMaalForventetRes>().__InnholdMaaldokument = maal;

			PushTarget(maal);
		}
		#endregion
		#region Ansvarlig

		/// <summary>
		/// Targeter første Ansvarlig
		/// </summary>
		/// <returns></returns>
		public bool TargetAnsvarlig()
		{
			Ansvarlig ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;
			return PushTarget(ansvarlig);
		}

		/// <summary>
		/// Targeter neste Ansvarlig
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextAnsvarlig()
		{
			StepOutIfCurrentTargetTypeOf<Ansvarlig>();

			IAnsvarligCollectionParent coll_parent = GetTarget<IAnsvarligCollectionParent>();
			IEnumerator enumerator = coll_parent.AnsvarligEnum;

			return TargetNext(coll_parent.AnsvarligCollection, ref enumerator);
		}
		#endregion
		#region InfoKartleggingFunksjonsniva

		/// <summary>
		/// Targeter InfoKartleggingFunksjonsniava
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetInfoKartleggingFunksjonsniva()
		{
			InfoKartleggingFunksjonsniva info = GetTarget<IInfoKartleggingFunksjonsnivaParent>().InfoKartleggingFunksjonsniva;
			return PushTarget(info);
		}

		/// <summary>
		/// Legger til InfoKartleggingFunksjonsnivaa og targeter denne
		/// </summary>
		public void AddInfoKartleggingFunksjonsnivaTarget()
		{
			IInfoKartleggingFunksjonsnivaParent parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();
			parent.InfoKartleggingFunksjonsniva = new InfoKartleggingFunksjonsniva();

			PushTarget(parent.InfoKartleggingFunksjonsniva);
		}

		/// <summary>
		/// Henter SamletVurderingFunksjonsniva
		/// </summary>
		/// <param name="pleietyngde"></param>
		/// <param name="vurderingPleietyngde"></param>
		/// <param name="merkad"></param>
		public void GetSamletVurderingFunksjonsniva(out string pleietyngde, out string vurderingPleietyngde, out string merkad)
		{
			pleietyngde = null;

			SamletVurderingFunksjonsniva samlet = GetTarget<InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva;

			merkad = samlet.__Merknad;
			vurderingPleietyngde = samlet.__VurderingPleietyngde;

			// Pleietyngde is converted back to a string only when the element is present.
			// Otherwise the out value stays null.
			if (samlet.__PleietyngdeSpecified)
				pleietyngde = GetDecimal(samlet.__Pleietyngde);
		}



		/// <summary>
		/// Legger til SamletVurderingFunksjonsniva
		/// </summary>
		/// <param name="pleietyngde"></param>
		/// <param name="vurderingPleietyngde"></param>
		/// <param name="merknad"></param>
		public void AddSamletVurderingFunksjonsniva(string pleietyngde, string vurderingPleietyngde, string merknad)
		{
			SamletVurderingFunksjonsniva vurdering = new SamletVurderingFunksjonsniva();

			// The load is always marked present, whatever string is passed.
			vurdering.__Pleietyngde = GetDecimal(pleietyngde);
			vurdering.__PleietyngdeSpecified = true;
			vurdering.__VurderingPleietyngde = vurderingPleietyngde;
			vurdering.__Merknad = merknad;

			GetTarget<InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva = vurdering;
		}

		/// <summary>
		/// Henter neste KartlagtFunksjon
		/// </summary>
		/// <param name="funksjonsvariabel"></param>
		/// <param name="vurdering"></param>
		/// <param name="merknad"></param>
		/// <returns>false hvis de ikke finnes flere</returns>
		public bool GetNextKartlagtFunksjon(out string funksjonsvariabel, out string vurdering, out string merknad)
		{
			InfoKartleggingFunksjonsniva niva = GetTarget<InfoKartleggingFunksjonsniva>();
			IEnumerator enumerator = niva.KartlagtFunksjonEnum;

			KartlagtFunksjon funksjon = GetNext<KartlagtFunksjon>(niva.__KartlagtFunksjonCollection, ref enumerator);

			merknad = null;
			vurdering = null;
			funksjonsvariabel = null;

			if (funksjon != null)
			{
				merknad = funksjon.__Merknad;
				vurdering = funksjon.__Vurdering;
				funksjonsvariabel = GetCVValue(funksjon.__Funksjonsvariabel);
			}

			return (funksjon != null);
		}

		/// <summary>
		/// Legger til KartlagtFunkson
		/// </summary>
		/// <param name="funksjonsvariabel"></param>
		/// <param name="vurdering"></param>
		/// <param name="merknad"></param>
		public void AddKartlagtFunksjon(string funksjonsvariabel, string vurdering, string merknad)
		{
			KartlagtFunksjon funk = new KartlagtFunksjon();

			funk.__Vurdering = vurdering;
			funk.__Merknad = merknad;
			funk.__Funksjonsvariabel = GetCV(KithCode.code_9111_iPLOSFunksjonsvariabel, funksjonsvariabel);

			InfoKartleggingFunksjonsniva niva = GetTarget<InfoKartleggingFunksjonsniva>();

			if (niva.__KartlagtFunksjonCollection == null)
				niva.__KartlagtFunksjonCollection = new KartlagtFunksjonCollection();

			niva.__KartlagtFunksjonCollection.Add(funk);
		}

		#endregion
		#region Ansvarlig

		/// <summary>
		/// Henter Ansvarlig
		/// </summary>
		/// <param name="typeHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="ekstern"></param>
		/// <param name="merknad"></param>
		public void GetAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse,
			out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			// Reads through the single-child parent interface, so this does not work when
			// Ansvarlig sits in a collection.
			Ansvarlig ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;

			if (ansvarlig.__TidspunktForHendelseSpecified)
				tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;

			typeHendelse = GetCVValue(ansvarlig.__TypeHendelse);
			merknad = ansvarlig.__Merknad;

			if (ansvarlig.__EksternSpecified)
				ekstern = ansvarlig.__Ekstern;
		}

		/// <summary>
		/// Henter neste Ansvarlig
		/// </summary>
		/// <param name="typeHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="ekstern"></param>
		/// <param name="merknad"></param>
		public void GetNextAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse,
			out bool ekstern, out string merknad)
		{
			tidspunktForHendelse = null;
			ekstern = false;

			IAnsvarligCollectionParent node = GetTarget<IAnsvarligCollectionParent>();
			IEnumerator enumerator = node.AnsvarligEnum;

			// This method has no bool result to signal the end of the collection.
			Ansvarlig ansvarlig = GetNext<Ansvarlig>(node.AnsvarligCollection, ref enumerator);

			if (ansvarlig == null)
			{
				typeHendelse = null;
				merknad = null;
				return;
			}

			if (ansvarlig.__TidspunktForHendelseSpecified)
				tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;

			typeHendelse = GetCVValue(ansvarlig.__TypeHendelse);
			merknad = ansvarlig.__Merknad;

			if (ansvarlig.__EksternSpecified)
				ekstern = ansvarlig.__Ekstern;
		}

		/// <summary>
		/// Legger til Ansvarlig og targeter denne
		/// </summary>
		/// <param name="typeHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="ekstern"></param>
		/// <param name="merknad"></param>
		public void AddAnsvarligTarget(string typeHendelse, DateTime? tidspunktForHendelse,
			bool ekstern, string merknad)
		{
			Ansvarlig ansvarlig = new Ansvarlig();

			ansvarlig.__TypeHendelse = GetCV(KithCode.code_9131_TypeHendelse, typeHendelse);

			if (tidspunktForHendelse.HasValue)
			{
				ansvarlig.__TidspunktForHendelse = GetDateTime(tidspunktForHendelse.Value);
				ansvarlig.__TidspunktForHendelseSpecified = true;
			}

			ansvarlig.__Ekstern = ekstern;
			ansvarlig.__EksternSpecified = true;
			ansvarlig.__Merknad = merknad;

			object target = GetTarget();

			// Ansvarlig may be a single child or a collection item, decided by the current
			// target's type.
			if (target is IAnsvarligParent)
				((IAnsvarligParent)target).Ansvarlig = ansvarlig;
			else if (target is IAnsvarligCollectionParent)
			{
				IAnsvarligCollectionParent ansvarligCollectionParent = (IAnsvarligCollectionParent)target;

				if (ansvarligCollectionParent.AnsvarligCollection == null)
					ansvarligCollectionParent.AnsvarligCollection = new AnsvarligCollection();

				((IAnsvarligCollectionParent)target).AnsvarligCollection.Add(ansvarlig);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(IAnsvarligParent),
					typeof(IAnsvarligCollectionParent));

			PushTarget(ansvarlig);
		}
		#endregion
		#region informasjonGittInformasjonGitt

		/// <summary>
		/// Targeter InformasjonGittInformasjonGitt
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetInfoInformasjonGitt()
		{
			IInfoInformasjonGittParent parent = GetTarget<IInfoInformasjonGittParent>();
			// The single child is exposed as InformasjonGitt on this interface, while the element
			// type is InfoInformasjonGitt.
			return PushTarget(parent.InformasjonGitt);
		}

		/// <summary>
		/// Legger til InfoInformasjonGitt og targeter denne
		/// </summary>
		public void AddInfoInformasjonGittTarget()
		{
			InfoInformasjonGitt info = new InfoInformasjonGitt();

			object target = GetTarget();

			if (target is IInfoInformasjonGittParent)
				((IInfoInformasjonGittParent)target).InformasjonGitt = info;
			else if (target is IInfoInformasjonGittCollectionParent)
			{
				IInfoInformasjonGittCollectionParent cParent = (IInfoInformasjonGittCollectionParent)target;
				if (cParent.InfoInformasjonGittCollection == null)
					cParent.InfoInformasjonGittCollection = new ArrayList();

				cParent.InfoInformasjonGittCollection.Add(info);
			}
			else
				throw new InvalidTargetException(target.GetType(),
					typeof(IInfoInformasjonGittParent), typeof(IInfoInformasjonGittCollectionParent));

			PushTarget(info);
		}

		/// <summary>
		/// Henter neste InfoInformasjonGitt sin collection
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextInfoInformasjonGitt()
		{
			StepOutIfCurrentTargetTypeOf<InfoInformasjonGitt>();

			IInfoInformasjonGittCollectionParent cParent = GetTarget<IInfoInformasjonGittCollectionParent>();
			IEnumerator enumerator = cParent.InfoInformasjonGittEnum;

			return TargetNext(cParent.InfoInformasjonGittCollection, ref enumerator);
		}

		/// <summary>
		/// Targeter neste InfomasjonGitt
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextInformasjonGitt()
		{
			// This iterates InformasjonGitt entries inside the current InfoInformasjonGitt and is
			// separate from TargetNextInfoInformasjonGitt, which walks the outer collection.
			StepOutIfCurrentTargetTypeOf<InformasjonGitt>();

			InfoInformasjonGitt infoParent = GetTarget<InfoInformasjonGitt>();
			IEnumerator enumerator = infoParent.InformasjonGittEnum;

			return TargetNext(infoParent.InformasjonGittCollection, ref enumerator);
		}

		/// <summary>
		/// Henter InformasjonGitt
		/// </summary>
		/// <param name="typeInformasjon"></param>
		/// <param name="beskrivelseInformasjon"></param>
		/// <param name="muntligInformasjon"></param>
		/// <param name="informasjonGittDato"></param>
		public void GetInformasjonGitt(out string typeInformasjon, out string beskrivelseInformasjon,
			out bool muntligInformasjon, out DateTime? informasjonGittDato)
		{
			InformasjonGitt info = GetTarget<InformasjonGitt>();

			// The date is returned without checking its Specified flag.
			informasjonGittDato = info.__InformasjonGittDato;
			muntligInformasjon = info.__MuntligInformasjon;
			beskrivelseInformasjon = info.__BeskrivelseInformasjon;
			typeInformasjon = GetCVValue(info.__TypeInformasjon);
		}

		/// <summary>
		/// Legger til InformasjonGitt og targeter denne
		/// </summary>
		/// <param name="typeInformasjon"></param>
		/// <param name="beskrivelseInformasjon"></param>
		/// <param name="muntligInformasjon"></param>
		/// <param name="informasjonGittDato"></param>
		public void AddInformasjonGittTarget(string typeInformasjon, string beskrivelseInformasjon,
			bool muntligInformasjon, DateTime? informasjonGittDato)
		{
			InformasjonGitt inform = new InformasjonGitt();

			inform.__TypeInformasjon = GetCV(KithCode.code_9502_TypeInformasjon, typeInformasjon);
			inform.__BeskrivelseInformasjon = beskrivelseInformasjon;
			inform.__MuntligInformasjon = muntligInformasjon;
			inform.__MuntligInformasjonSpecified = true;

			if (informasjonGittDato.HasValue)
			{
				inform.__InformasjonGittDato = GetDateTime(informasjonGittDato.Value);
				inform.__InformasjonGittDatoSpecified = true;
			}

			InfoInformasjonGitt info = GetTarget<InfoInformasjonGitt>();

			if (info.__InformasjonGittCollection == null)
				info.__InformasjonGittCollection = new InformasjonGittCollection();

			info.__InformasjonGittCollection.Add(inform);
			PushTarget(inform);
		}
		#endregion
		#region InfoAssistertKommunikasjon

		/// <summary>
		/// Targeter neste InfoAssistertKommunikasjon, obs: brukes kun for xml-historikk
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextInfoAssistertKommunikasjon()
		{
			StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();

			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
			IEnumerator enumerator = parent.InfoAssistertKommunikasjonCollectionEnum;

			return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Legge til InfoAssistertKommunikasjon, obs: brukes kun for xml-historikk
		/// </summary>
		public void AddInfoAssistertKommunikasjonTarget()
		{
			IInfoAssistertKommunikasjonCollectionParent parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
			InfoAssistertKommunikasjon info = new InfoAssistertKommunikasjon();

			if (parent.InfoAssistertKommunikasjonCollection == null)
				parent.InfoAssistertKommunikasjonCollection = new ArrayList();

			parent.InfoAssistertKommunikasjonCollection.Add(info);
			PushTarget(info);
		}

		/// <summary>
		/// Targeter AssistertKommunikasjon
		/// </summary>
		public void TargetAssistertKommunikasjon()
		{
			AssistertKommunikasjon assistert = GetTarget<IAssistertKommunikasjonSingleParent>().AssistertKommunikasjon;
			PushTarget(assistert);
		}

		/// <summary>
		/// Henter neste AssistertKommunikasjon 
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextAssistertKommunikasjon()
		{
			StepOutIfCurrentTargetTypeOf<AssistertKommunikasjon>();
			IAssistertKommunikasjonCollectionParent parent = GetTarget<IAssistertKommunikasjonCollectionParent>();
			IEnumerator enumerator = parent.AssistertKommunikasjonCollectionEnum;

			return TargetNext(parent.AssistertKommunikasjonCollection, ref enumerator);
		}

		/// <summary>
		/// Henter AssistertKommunikasjon
		/// </summary>
		/// <param name="horselsvikt"></param>
		/// <param name="synsvikt"></param>
		/// <param name="behovTolkSprak"></param>
		/// <param name="behovOpphortDato"></param>
		/// <param name="merknad"></param>
		public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt,
			out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
		{
			AssistertKommunikasjon assitert = null;

			// The single-child parent is tried first, and then the current target as the element
			// itself. This lets the method work both with the parent targeted and after
			// TargetAssistertKommunikasjon.
			IAssistertKommunikasjonSingleParent single_parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();
			if (single_parent != null) 
				assitert = single_parent.AssistertKommunikasjon;

			if (assitert == null)
				assitert = GetTarget<AssistertKommunikasjon>();
			
			// An unspecified impairment flag is reported as null.
			horselsvikt = (assitert.__HorselsviktSpecified ? assitert.__Horselsvikt : null);
			synsvikt = (assitert.__SynsviktSpecified ? assitert.__Synsvikt : null);
			behovTolkSprak = GetCSValue(assitert.__BehovTolkSprak);
			// The date is stored as a TS value, so reading and writing go through GetTSValue and
			// GetTS and not through a raw DateTime.
			behovOpphortDato = GetTSValue(assitert.__BehovOpphortDato);
			merknad = assitert.__Merknad;
		}

		/// <summary>
		/// Legger til AssistertKommunikasjon og targeter denne
		/// </summary>
		/// <param name="horselsvikt"></param>
		/// <param name="synsvikt"></param>
		/// <param name="behovTolkSprak"></param>
		/// <param name="behovOpphortDato"></param>
		/// <param name="merknad"></param>
		public void AddAssistertKommunikasjonTarget(
				bool? horselsvikt, bool? synsvikt, string behovTolkSprak,
				DateTime? behovOpphortDato, string merknad
			)
		{
			AssistertKommunikasjon assistert = new AssistertKommunikasjon();

			assistert.__Merknad = merknad;
			assistert.__BehovOpphortDato = GetTS(behovOpphortDato);
			assistert.__BehovTolkSprak = GetCS(KithCode.code_3303_Spraak, behovTolkSprak);

			if (synsvikt.HasValue)
			{
				assistert.__Synsvikt = synsvikt.Value;
				assistert.__SynsviktSpecified = true;
			}

			if (horselsvikt.HasValue)
			{
				assistert.__Horselsvikt = horselsvikt.Value;
				assistert.__HorselsviktSpecified = true;
			}


			object target = GetTarget();

			if (target is IAssistertKommunikasjonSingleParent)
				((IAssistertKommunikasjonSingleParent)target).AssistertKommunikasjon = assistert;
			else if (target is IAssistertKommunikasjonCollectionParent)
			{
				IAssistertKommunikasjonCollectionParent parent =
						(IAssistertKommunikasjonCollectionParent)target;

				if (parent.AssistertKommunikasjonCollection == null)
					parent.AssistertKommunikasjonCollection = new ArrayList();

				parent.AssistertKommunikasjonCollection.Add(assistert);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(IAssistertKommunikasjonSingleParent),
					typeof(IAssistertKommunikasjonCollectionParent));

			PushTarget(assistert);
		}
		#endregion
		#region infoReservasjon
		/// <summary>
		/// Targeter neste InfoReservasjon
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextInfoReservasjon()
		{
			StepOutIfCurrentTargetTypeOf<InfoReservasjon>();

			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();
			IEnumerator enumerator = parent.InfoReservasjonEnum;

			// On this interface the collection property itself is named InfoReservasjon.
			return TargetNext(parent.InfoReservasjon, ref enumerator);
		}

		/// <summary>
		/// Legger til InfoReservasjon og targeter denne
		/// Om du vil ha flere må du gjøre det med TargetNextInfoReservasjon
		/// </summary>
		public void AddInfoReservasjonTarget()
		{
			IInfoReservasjonCollectionParent parent = GetTarget<IInfoReservasjonCollectionParent>();
			InfoReservasjon info = new InfoReservasjon();

			if (parent.InfoReservasjon == null)
				parent.InfoReservasjon = new InfoReservasjonCollection();

			parent.InfoReservasjon.Add(info);
			PushTarget(info);
		}
		#endregion
		#region ReservasjonOnske

		/// <summary>
		/// Targeter neste ReservasjonOnske
		/// </summary>
		/// <returns></returns>
		public bool TargetNextReservasjonOnske()
		{
			StepOutIfCurrentTargetTypeOf<ReservasjonOnske>();
			InfoReservasjon parent = GetTarget<InfoReservasjon>();

			IEnumerator enumerator = parent.ReservasjonOnskeEnum;

			return TargetNext(parent.__ReservasjonOnskeCollection, ref enumerator);
		}

		/// <summary>
		/// Henter ReservasjonOnske
		/// </summary>
		/// <param name="gjelder"></param>
		/// <param name="framsattDato"></param>
		/// <param name="trukketTilbakeDato"></param>
		/// <param name="merknad"></param>
		public void GetReservasjonOnske(out string gjelder, out DateTime? framsattDato,
			out DateTime? trukketTilbakeDato, out string merknad)
		{
			ReservasjonOnske onske = GetTarget<ReservasjonOnske>();
			merknad = onske.__Merknad;
			// The proposal date is read without its Specified flag.
			trukketTilbakeDato = onske.__TrukketTilbakeDatoSpecified ? onske.__TrukketTilbakeDato : null;
			framsattDato = onske.__FramsattDato;
			gjelder = onske.__Gjelder;
		}

		/// <summary>
		/// Legger til ReservasjonOnske og targeter denne
		/// </summary>
		/// <param name="gjelder"></param>
		/// <param name="framsattDato"></param>
		/// <param name="trukketTilbakeDato"></param>
		/// <param name="merknad"></param>
		public void AddReservasjonOnskeTarget(string gjelder, DateTime? framsattDato,
			DateTime? trukketTilbakeDato, string merknad)
		{
			ReservasjonOnske onske = new ReservasjonOnske();

			onske.__Gjelder = gjelder;

			if (framsattDato.HasValue)
			{
				onske.__FramsattDato = GetDateTime(framsattDato.Value);
				onske.__FramsattDatoSpecified = true;
			}

			if (trukketTilbakeDato.HasValue)
			{
				// Only the submitted date goes through GetDateTime. The withdrawn date is stored
				// as given.
				onske.__TrukketTilbakeDato = trukketTilbakeDato.Value;
				onske.__TrukketTilbakeDatoSpecified = true;
			}

			onske.__Merknad = merknad;

			InfoReservasjon parent = GetTarget<InfoReservasjon>();

			if (parent.__ReservasjonOnskeCollection == null)
				parent.__ReservasjonOnskeCollection = new ReservasjonOnskeCollection();

			parent.__ReservasjonOnskeCollection.Add(onske);
			PushTarget(onske);
		}
		#endregion
		#region OpplysningerAndreFaggrupper

		/// <summary>
		/// Targeter OpplysningerAndreFaggrupper
		/// </summary>
		/// <returns>false hvis finnes ikke</returns>
		public bool TargetOpplysningerAndreFaggrupper()
		{
			OpplysningerAndreFaggrupper opp = GetTarget<IOpplysningerAndreFaggrupperParent>().OpplysningerAndreFaggrupper;
			return PushTarget(opp);
		}

		/// <summary>
		/// Targeter neste OpplysningerAndreFaggrupper
		/// </summary>
		/// <returns>false hvis finnes ikke</returns>
		public bool TargetNextOpplysningerAndreFaggrupper()
		{
			StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();

			IOpplysningerAndreFaggrupperCollectionParent parent =
				GetTarget<IOpplysningerAndreFaggrupperCollectionParent>();

			IEnumerator enumerator = parent.OpplysningerAndreFaggrupperEnum;

			return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumerator);
		}
		#endregion
		#region AndreFagrapporter

		/// <summary>
		/// Targeter AndreFagrapporter
		/// </summary>
		/// <returns>false hvis finnes ikke</returns>
		public bool TargetAndreFagrapporter()
		{
			AndreFagrapporter fag = GetTarget<IAndreFagrapporterParent>().AndreFagrapporter;
			return PushTarget(fag);
		}

		/// <summary>
		/// Henter AndreFagrapporter
		/// </summary>
		/// <param name="behandlingStart"></param>
		/// <param name="statusInnleggelse"></param>
		/// <param name="statusBehandlingsstart"></param>
		/// <param name="forventetStatusUtskrivning"></param>
		public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse,
			out string statusBehandlingsstart, out string forventetStatusUtskrivning)
		{
			AndreFagrapporter fag = GetTarget<AndreFagrapporter>();

			forventetStatusUtskrivning = fag.__ForventetStatusUtskriving;
			statusBehandlingsstart = fag.__StatusBehandlingsstart;
			statusInnleggelse = fag.__StatusInnleggelse;
			behandlingStart = fag.__BehandlingStart;
		}

		/// <summary>
		/// Legger til AndreFagrapporter og Targeter denne
		/// </summary>
		/// <param name="behandlingStart"></param>
		/// <param name="statusInnleggelse"></param>
		/// <param name="statusBehandlingsstart"></param>
		/// <param name="forventetStatusUtskrivning"></param>
		public void AddAndreFagrapporterTarget(DateTime? behandlingStart, string statusInnleggelse,
			string statusBehandlingsstart, string forventetStatusUtskrivning)
		{
			IAndreFagrapporterParent parent = GetTarget<IAndreFagrapporterParent>();
			AndreFagrapporter fag = new AndreFagrapporter();

			// This method uses the property-style members (BehandlingStart and the others), not
			// the __ fields. Any specified-flag handling is left to those properties.
			if (behandlingStart.HasValue)
				fag.BehandlingStart = behandlingStart.Value;

			fag.StatusInnleggelse = statusInnleggelse;
			fag.StatusBehandlingsstart = statusBehandlingsstart;
			fag.ForventetStatusUtskriving = forventetStatusUtskrivning;

			parent.AndreFagrapporter = fag;
			PushTarget(fag);
		}
		#endregion
		#region Opplysninger om hjelpemidler

		/// <summary>
		/// Targeter OpplysningerOmHjelpemidler
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetOpplysningerOmHjelpemidler()
		{
			OpplysningerOmHjelpemidler opp = GetTarget<IOpplysningerOmHjelpemidlerParent>().OpplysningerOmHjelpemidler;
			return PushTarget(opp);
		}

		/// <summary>
		/// Legger til OpplysningerOmHjelpemidler og targeter denne
		/// </summary>
		public void AddOpplysningerOmHjelpemidlerTarget()
		{
			IOpplysningerOmHjelpemidlerParent parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
			OpplysningerOmHjelpemidler opp = new OpplysningerOmHjelpemidler();

			parent.OpplysningerOmHjelpemidler = opp;
			PushTarget(opp);
		}

		/// <summary>
		/// Henter neste FasteHjelpemidler
		/// </summary>
		/// <param name="briller"></param>
		/// <param name="hjelpemiddelHorsel"></param>
		/// <param name="paceMaker"></param>
		/// <param name="merknad"></param>
		/// <returns>false hvis den ikke finnes flere</returns>
		public bool GetNextFasteHjelpemidler(out string briller, out string hjelpemiddelHorsel,
			out bool? paceMaker, out string merknad)
		{
			merknad = null;
			paceMaker = null;
			hjelpemiddelHorsel = null;
			briller = null;

			OpplysningerOmHjelpemidler opp = GetTarget<OpplysningerOmHjelpemidler>();

			IEnumerator enumerator = opp.FasteHjelpemidlerEnum;

			FasteHjelpemidler fasteHjelpemidler = GetNext<FasteHjelpemidler>(opp.__FasteHjelpemidlerCollection, ref enumerator);

			if (fasteHjelpemidler != null)
			{
				merknad = fasteHjelpemidler.__Merknad;
				// Pacemaker is returned without checking __PacemakerSpecified.
				paceMaker = fasteHjelpemidler.__Pacemaker;

				hjelpemiddelHorsel = GetCSValue(fasteHjelpemidler.__HjelpemiddelHorsel);
				briller = GetCSValue(fasteHjelpemidler.__Briller);
			}

			return (fasteHjelpemidler != null);
		}

		/// <summary>
		/// Legger til FasteHjelpemidler
		/// </summary>
		/// <param name="briller"></param>
		/// <param name="hjelpemiddelHorsel"></param>
		/// <param name="paceMaker"></param>
		/// <param name="merknad"></param>
		public void AddFasteHjelpemidler(string briller, string hjelpemiddelHorsel,
			bool? paceMaker, string merknad)
		{
			FasteHjelpemidler hjelpemiddel = new FasteHjelpemidler();

			// Glasses and hearing aid both use the same assistive-device code system.
			hjelpemiddel.__Briller = GetCS(KithCode.code_8151_Hjelpemidler, briller);
			hjelpemiddel.__HjelpemiddelHorsel = GetCS(KithCode.code_8151_Hjelpemidler, hjelpemiddelHorsel);

			if (paceMaker.HasValue)
			{
				hjelpemiddel.__Pacemaker = paceMaker.Value;
				hjelpemiddel.__PacemakerSpecified = true;
			}

			hjelpemiddel.__Merknad = merknad;

			OpplysningerOmHjelpemidler opp = GetTarget<OpplysningerOmHjelpemidler>();

			if (opp.__FasteHjelpemidlerCollection == null)
				opp.__FasteHjelpemidlerCollection = new FasteHjelpemidlerCollection();

			opp.__FasteHjelpemidlerCollection.Add(hjelpemiddel);
		}

		/// <summary>
		/// Henter neste StatusHjelpemiddel og targeter den
		/// </summary>
		/// <returns></returns>
		public bool TargetNextStatusHjelpemiddel()
		{
			StepOutIfCurrentTargetTypeOf<StatusHjelpemiddel>();
			OpplysningerOmHjelpemidler opp = GetTarget<OpplysningerOmHjelpemidler>();
			IEnumerator enumerator = opp.StatusHjelpemiddelEnum;

			StatusHjelpemiddel status =
				GetNext<StatusHjelpemiddel>(opp.__StatusHjelpemiddelCollection, ref enumerator);

			return PushTarget(status);
		}

		/// <summary>
		/// Henter StatusHjelpemiddel
		/// </summary>
		/// <param name="status"></param>
		public void GetStatusHjelpemiddel(out string status)
		{
			StatusHjelpemiddel hjelp = GetTarget<StatusHjelpemiddel>();
			status = GetCSValue(hjelp.__Status);
		}

		/// <summary>
		/// Legger til StatusHjelpemiddel og targeter denne
		/// </summary>
		public void AddStatusHjelpemiddelTarget(string status)
		{
			OpplysningerOmHjelpemidler opp = GetTarget<OpplysningerOmHjelpemidler>();
			CollectionHelper.InitCollection(ref opp.__StatusHjelpemiddelCollection);

			StatusHjelpemiddel hjelp = new StatusHjelpemiddel();
			hjelp.__Status = GetCS(KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);

			opp.__StatusHjelpemiddelCollection.Add(hjelp);
			PushTarget(hjelp);
		}

		/// <summary>
		/// Henter Hjelpemiddelbeskrivelse
		/// </summary>
		/// <param name="sekvensnummer"></param>
		/// <param name="hjelpemiddelkodeRTV"></param>
		/// <param name="betegnelseHjelpemiddel"></param>
		public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
		{
			Hjelpemiddelbeskrivelse hjelp = GetTarget<StatusHjelpemiddel>().__Hjelpemiddelbeskrivelse;

			betegnelseHjelpemiddel = hjelp.__BetegnelseHjelpemiddel;
			hjelpemiddelkodeRTV = GetCVValue(hjelp.__HjelpemiddelkodeRTV);
			sekvensnummer = hjelp.__Sekvensnummer;
		}

		/// <summary>
		/// Legger til Hjelpemiddelbeskrivelse
		/// </summary>
		/// <param name="sekvensnummer"></param>
		/// <param name="hjelpemiddelkodeRTV"></param>
		/// <param name="betegnelseHjelpemiddel"></param>
		public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
		{
			StatusHjelpemiddel status = GetTarget<StatusHjelpemiddel>();
			Hjelpemiddelbeskrivelse hjelp = new Hjelpemiddelbeskrivelse();
			hjelp.__Sekvensnummer = sekvensnummer;

			if (hjelpemiddelkodeRTV != null)
			{
				CV kodeRTV = new CV();
				kodeRTV.__V = hjelpemiddelkodeRTV;
				hjelp.__HjelpemiddelkodeRTV = kodeRTV;
			}

			hjelp.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;

			status.__Hjelpemiddelbeskrivelse = hjelp;
		}
		#endregion
		#region Fraver

		/// <summary>
		/// Targeter Fraversassistent, må være under MeldingFravar
		/// </summary>
		public void TargetFraversassistent()
		{
			Fraversassistent fra = GetTarget<MeldingFravar>().__Fraversassistent;
			PushTarget(fra);
		}

		/// <summary>
		/// Henter Fraversassistent
		/// </summary>
		/// <param name="mottakerFravarende"></param>
		/// <param name="meldingVideresendt"></param>
		/// <param name="fravarendeFraDato"></param>
		/// <param name="fravarendeTilDato"></param>
		/// <param name="merknad"></param>
		public void GetFraversassistent(out bool mottakerFravarende, out bool? meldingVideresendt,
			out DateTime? fravarendeFraDato, out DateTime? fravarendeTilDato, out string merknad)
		{
			Fraversassistent fra = GetTarget<Fraversassistent>();

			merknad = fra.__Merknad;
			fravarendeTilDato = fra.__FravarendeTilDato;
			fravarendeFraDato = fra.__FravarendeFraDato;
			// The values are read without their Specified flags.
			meldingVideresendt = fra.__MeldingVideresendt;
			mottakerFravarende = fra.__MottakerFravarende;
		}

		/// <summary>
		/// Legger til Fraversassistent og targeter denne
		/// </summary>
		public void AddFraversassistentTarget(bool mottakerFravarende, bool? meldingVideresendt,
			DateTime? fravarendeFraDato, DateTime? fravarendeTilDato, string merknad)
		{
			Fraversassistent fra = new Fraversassistent();
			fra.__MottakerFravarende = mottakerFravarende;
			fra.__MottakerFravarendeSpecified = true;

			if (meldingVideresendt.HasValue)
			{
				fra.__MeldingVideresendt = meldingVideresendt.Value;
				fra.__MeldingVideresendtSpecified = true;
			}

			if (fravarendeFraDato.HasValue)
			{
				fra.__FravarendeFraDato = fravarendeFraDato.Value;
				fra.__FravarendeFraDatoSpecified = true;
			}

			if (fravarendeTilDato.HasValue)
			{
				fra.__FravarendeTilDato = fravarendeTilDato.Value;
				fra.__FravarendeTilDatoSpecified = true;
			}

			fra.__Merknad = merknad;
			GetTarget<MeldingFravar>().__Fraversassistent = fra;

			PushTarget(fra);
		}

		#endregion
		#region Tidsfestet hendelse

		/// <summary>
		/// Henter TidsfestetHendelse
		/// </summary>
		/// <param name="hendelsekode"></param>
		/// <param name="beskrivelseAvHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="anslag"></param>
		/// <param name="stedForHendelse"></param>
		/// <param name="merknad"></param>
		public void GetTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse,
			out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
		{
			stedForHendelse = null;
			merknad = null;
			anslag = false;
			tidspunktForHendelse = null;
			beskrivelseAvHendelse = null;
			hendelsekode = null;

			// Every out is cleared up front, so a missing event gives nulls and false with no
			// exception.
			TidsfestetHendelse hendelse = GetTarget<ITidsfestetHendelseParent>().TidsfestetHendelse;

			if (hendelse != null)
			{
				if (hendelse.__StedForHendelse != null)
					stedForHendelse = hendelse.__StedForHendelse.__StedHendelse;

				merknad = hendelse.__Merknad;
				anslag = hendelse.__Anslag;
				tidspunktForHendelse = GetTSValue(hendelse.__TidspunktForHendelse);
				beskrivelseAvHendelse = hendelse.__BeskrivelseAvHendelse;
				hendelsekode = GetCVValue(hendelse.__Hendelsekode);
			}
		}

		/// <summary>
		/// Henter neste TidsfestetHendelse
		/// </summary>
		/// <param name="hendelsekode"></param>
		/// <param name="beskrivelseAvHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="anslag"></param>
		/// <param name="stedForHendelse"></param>
		/// <param name="merknad"></param>
		public bool GetNextTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse,
			out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
		{
			stedForHendelse = null;
			merknad = null;
			anslag = false;
			tidspunktForHendelse = null;
			beskrivelseAvHendelse = null;
			hendelsekode = null;

			ITidsfestetHendelseCollectionParent parent = GetTarget<ITidsfestetHendelseCollectionParent>();
			IEnumerator enumerator = parent.TidsfestetHendelseEnum;

			TidsfestetHendelse hendelse = GetNext<TidsfestetHendelse>(parent.TidsfestetHendelseCollection, ref enumerator);

			if (hendelse != null)
			{
				if (hendelse.__StedForHendelse != null)
					stedForHendelse = hendelse.__StedForHendelse.__StedHendelse;

				merknad = hendelse.__Merknad;
				anslag = hendelse.__Anslag;
				tidspunktForHendelse = GetTSValue(hendelse.__TidspunktForHendelse);
				beskrivelseAvHendelse = hendelse.__BeskrivelseAvHendelse;
				hendelsekode = GetCVValue(hendelse.__Hendelsekode);
			}

			return (hendelse != null);
		}

		/// <summary>
		/// Legger til TidsferstetHendelse
		/// </summary>
		/// <param name="hendelsekode"></param>
		/// <param name="hendelseskodeKodeverk"></param>
		/// <param name="beskrivelseAvHendelse"></param>
		/// <param name="tidspunktForHendelse"></param>
		/// <param name="anslag"></param>
		/// <param name="stedForHendelse"></param>
		/// <param name="merknad"></param>
		public void AddTidsfestetHendelse(string hendelsekode, string hendelseskodeKodeverk, string beskrivelseAvHendelse,
			DateTime? tidspunktForHendelse, bool anslag, string merknad, string stedForHendelse)
		{
			TidsfestetHendelse hendelse = new TidsfestetHendelse();

			CV hendelsekod = null;

			// Only the code-system ids "9131" and "9121" select a code system. For any other value
			// the event code is left null.
			if (hendelseskodeKodeverk == "9131")
				hendelsekod = GetCV(KithCode.code_9131_TypeHendelse, hendelsekode);
			else if (hendelseskodeKodeverk == "9121")
				hendelsekod = GetCV(KithCode.code_9121_Hendelseskode, hendelsekode);

			hendelse.__Hendelsekode = hendelsekod;
			hendelse.__BeskrivelseAvHendelse = beskrivelseAvHendelse;
			hendelse.__TidspunktForHendelse = GetTS(tidspunktForHendelse);
			hendelse.__Anslag = anslag;
			hendelse.__AnslagSpecified = true;
			hendelse.__Merknad = merknad;

			// The event is not pushed, so the parent stays the current target for further events.
			object target = GetTarget();

			if (target is ITidsfestetHendelseParent)
				((ITidsfestetHendelseParent)target).TidsfestetHendelse = hendelse;
			else if (target is ITidsfestetHendelseCollectionParent)
			{
				ITidsfestetHendelseCollectionParent parent =
						(ITidsfestetHendelseCollectionParent)target;

				if (parent.TidsfestetHendelseCollection == null)
					parent.TidsfestetHendelseCollection = new TidsfestetHendelseCollection();

				parent.TidsfestetHendelseCollection.Add(hendelse);
			}
			else
				throw new InvalidTargetException(target.GetType(), typeof(ITidsfestetHendelseParent),
					typeof(ITidsfestetHendelseCollectionParent));
		}
		#endregion
		#region Venter på

		/// <summary>
		/// Henter UtskrevetTil
		/// </summary>
		/// <param name="uttilstand"></param>
		/// <param name="uttilstandKodeverk"></param>
		/// <param name="utTil"></param>
		/// <param name="utTilKodeverk"></param>
		/// <param name="merknad"></param>
		public void GetUtskrevetTil(out string uttilstand, out string uttilstandKodeverk,
			out string utTil, out string utTilKodeverk, out string merknad)
		{
			MeldingOmUtskrevetPasient parent = GetTarget<MeldingOmUtskrevetPasient>();

			// Requires MeldingOmUtskrevetPasient as the target and an UtskrevetTil below it,
			// because it is dereferenced without a null check.
			GetCV(parent.__UtskrevetTil.__Uttilstand, out uttilstand, out uttilstandKodeverk);
			GetCV(parent.__UtskrevetTil.__UtTil, out utTil, out utTilKodeverk);

			merknad = parent.__UtskrevetTil.__Merknad;
		}

		/// <summary>
		/// Legger til UtskrevetTil
		/// </summary>
		/// <param name="uttilstand"></param>
		/// <param name="uttilstandKodeverk"></param>
		/// <param name="utTil"></param>
		/// <param name="utTilKodeverk"></param>
		/// <param name="merknad"></param>
		public void AddUtskrevetTil(string uttilstand, string uttilstandKodeverk,
			string utTil, string utTilKodeverk, string merknad)
		{
			MeldingOmUtskrevetPasient parent = GetTarget<MeldingOmUtskrevetPasient>();
			UtskrevetTil utskrevetTil = new UtskrevetTil();

			utskrevetTil.__Uttilstand = GetCV(uttilstandKodeverk, uttilstand);
			utskrevetTil.__UtTil = GetCV(utTilKodeverk, utTil);
			utskrevetTil.__Merknad = merknad;

			parent.__UtskrevetTil = utskrevetTil;
		}
		#endregion
		#region Helsefaglige oppgaver

		/// <summary>
		/// Henter neste OpplysningOpphold
		/// </summary>
		/// <returns>false hvis det ikke finnes flere</returns>
		public bool TargetNextOpplysningOpphold()
		{
			StepOutIfCurrentTargetTypeOf<OpplysningOpphold>();

			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();
			IEnumerator enumerator = target.OpplysningOppholdEnum;

			return TargetNext(target.__OpplysningOppholdCollection, ref enumerator);
		}

		/// <summary>
		/// Henter neste TjenesteBehov
		/// </summary>
		/// <param name="iPlosTjenestetype"></param>
		/// <param name="iPlosTjenestetypeKodeverk"></param>
		/// <param name="betegnelseTjeneste"></param>
		/// <param name="vedInstitusjon"></param>
		/// <param name="beskrivelseAvTjeneste"></param>
		/// <param name="antallEnheterOnsket"></param>
		/// <param name="enhet"></param>
		/// <returns></returns>
		public bool GetNextTjenesteBehov(out string iPlosTjenestetype, out string iPlosTjenestetypeKodeverk,
			out string betegnelseTjeneste, out string vedInstitusjon, out string beskrivelseAvTjeneste,
			out string antallEnheterOnsket, out string enhet)
		{
			ITjenesteBehovCollectionParent parent = GetTarget<ITjenesteBehovCollectionParent>();
			IEnumerator enumerator = parent.TjenesteBehovEnum;

			TjenesteBehov tj = GetNext<TjenesteBehov>(parent.TjenesteBehovCollection, ref enumerator);

			if (tj == null)
			{
				enhet = null;
				antallEnheterOnsket = null;
				beskrivelseAvTjeneste = null;
				vedInstitusjon = null;
				betegnelseTjeneste = null;
				iPlosTjenestetype = null;
				iPlosTjenestetypeKodeverk = null;

				return false;
			}

			enhet = tj.__Enhet;
			// The wanted count is a double in the XML and is returned as a string through
			// GetDouble.
			antallEnheterOnsket = GetDouble(tj.__AntallEnheterOnsket);
			beskrivelseAvTjeneste = tj.__BeskrivelseAvTjeneste;
			vedInstitusjon = tj.__VedInstitusjon;
			betegnelseTjeneste = tj.__BetegnelseTjeneste;
			GetCV(tj.__IPLOStjenestetype, out iPlosTjenestetype, out iPlosTjenestetypeKodeverk);

			return true;
		}

		/// <summary>
		/// Legger til TjenesteBehov
		/// </summary>
		/// <param name="iPlosTjenestetype"></param>
		/// <param name="iPlosTjenestetypeKodeverk"></param>
		/// <param name="betegnelseTjeneste"></param>
		/// <param name="vedInstitusjon"></param>
		/// <param name="beskrivelseAvTjeneste"></param>
		/// <param name="antallEnheterOnsket"></param>
		/// <param name="enhet"></param>
		public void AddTjenesteBehov(string iPlosTjenestetype, string iPlosTjenestetypeKodeverk,
			string betegnelseTjeneste, string vedInstitusjon, string beskrivelseAvTjeneste,
			string antallEnheterOnsket, string enhet)
		{
			ITjenesteBehovCollectionParent parent = GetTarget<ITjenesteBehovCollectionParent>();

			if (parent.TjenesteBehovCollection == null)
				parent.TjenesteBehovCollection = new TjenesteBehovCollection();

			TjenesteBehov tj = new TjenesteBehov();

			tj.__IPLOStjenestetype = GetCV(iPlosTjenestetypeKodeverk, iPlosTjenestetype);
			tj.__BetegnelseTjeneste = betegnelseTjeneste;
			tj.__VedInstitusjon = vedInstitusjon;
			tj.__BeskrivelseAvTjeneste = beskrivelseAvTjeneste;

			// A null count leaves the element unset. Other strings go through ParseDouble.
			if (antallEnheterOnsket != null)
			{
				tj.__AntallEnheterOnsket = ParseDouble(antallEnheterOnsket);
				tj.__AntallEnheterOnsketSpecified = true;
			}

			tj.__Enhet = enhet;

			parent.TjenesteBehovCollection.Add(tj);
		}
		#endregion
		#region Kontrolltime

		/// <summary>
		/// Henter neste InfoKontrolltime
		/// </summary>
		public bool TargetNextInfoKontrolltime()
		{
			StepOutIfCurrentTargetTypeOf<InfoKontrolltime>();

			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();
			IEnumerator enumerator = target.InfoKontrolltimeEnum;

			return TargetNext(target.__InfoKontrolltimeCollection, ref enumerator);
		}

		/// <summary>
		/// Henter neste InfomasjonKontrolltime
		/// </summary>
		/// <param name="hasInformasjonOmTime"></param>
		/// <param name="hasKontrolltimeBestilt"></param>
		/// <returns></returns>
		public bool GetNextInfoKontrolltime(out bool hasInformasjonOmTime, out bool hasKontrolltimeBestilt)
		{
			hasKontrolltimeBestilt = false;
			hasInformasjonOmTime = false;

			TverrfagligEpikrise target = GetTarget<TverrfagligEpikrise>();
			IEnumerator enumerator = target.InfoKontrolltimeEnum;

			InfoKontrolltime kontrolltime = GetNext<InfoKontrolltime>(target.__InfoKontrolltimeCollection, ref enumerator);

			if (kontrolltime != null)
			{
				// These only report whether the sub-elements exist. Their content is read with
				// GetInformasjonOmTime.
				hasKontrolltimeBestilt = (kontrolltime.__KontrolltimeBestill != null);
				hasInformasjonOmTime = (kontrolltime.__InformasjonOmTime != null);
			}

			return (kontrolltime != null);
		}

		/// <summary>
		/// Henter InformasjonOmTime
		/// </summary>
		/// <param name="bestiltKontrolltime"></param>
		/// <param name="tidspunktTime"></param>
		/// <param name="varighet"></param>
		/// <param name="stedTime"></param>
		/// <param name="pasientInformert"></param>
		/// <param name="parorendeInformert"></param>
		public void GetInformasjonOmTime(out bool bestiltKontrolltime, out DateTime? tidspunktTime,
			out string varighet, out string stedTime, out bool pasientInformert, out bool parorendeInformert)
		{
			parorendeInformert = false;
			pasientInformert = false;

			InformasjonOmTime info = GetTarget<InfoKontrolltime>().__InformasjonOmTime;

			bestiltKontrolltime = info.__BestiltKontrolltime;
			// The time is read without its Specified flag.
			tidspunktTime = info.__TidspunktTime;
			varighet = info.__Varighet;
			stedTime = info.__StedTime;

			InformertOm informert = info.__InformertOm;

			if (informert != null)
			{
				pasientInformert = informert.__PasientInformert;
				parorendeInformert = informert.__ParorendeInformert;
			}
		}

		/// <summary>
		/// Legger til InformasjonOmTime
		/// </summary>
		/// <param name="bestiltKontrolltime"></param>
		/// <param name="tidspunktTime"></param>
		/// <param name="varighet"></param>
		/// <param name="stedTime"></param>
		/// <param name="pasientInformert"></param>
		/// <param name="parorendeInformert"></param>
		public void AddInformasjonOmTime(bool bestiltKontrolltime, DateTime? tidspunktTime,
			string varighet, string stedTime, bool pasientInformert, bool parorendeInformert)
		{
			InformasjonOmTime info = new InformasjonOmTime();

			info.__BestiltKontrolltime = bestiltKontrolltime;
			info.__BestiltKontrolltimeSpecified = true;

			if (tidspunktTime.HasValue)
			{
				info.__TidspunktTime = tidspunktTime.Value;
				info.__TidspunktTimeSpecified = true;
			}

			info.__Varighet = varighet;
			info.__StedTime = stedTime;
			// InformertOm is always written with both flags set, so false values are still sent
			// explicitly.
			InformertOm informert = new InformertOm();
			informert.__ParorendeInformert = parorendeInformert;
			informert.__ParorendeInformertSpecified = true;

			informert.__PasientInformert = pasientInformert;
			informert.__PasientInformertSpecified = true;

			info.__InformertOm = informert;

			GetTarget<InfoKontrolltime>().__InformasjonOmTime = info;
		}
		#endregion
		#region Tilknyttet enhet

		/// <summary>
		/// Henter neste TilknyttetEnhet
		/// </summary>
		/// <returns>false hvis finnes ikke</returns>
		public bool TargetNextTilknyttetEnhet()
		{
			StepOutIfCurrentTargetTypeOf<TilknyttetEnhet>();
			ITilknyttetEnhetCollectionParent parent = GetTarget<ITilknyttetEnhetCollectionParent>();
			IEnumerator enumerator = parent.TilknyttetEnhetEnum;

			return TargetNext(parent.TilknyttetEnhetCollection, ref enumerator);
		}

		/// <summary>
		/// Henter TilknyttetEnhet
		/// </summary>
		/// <param name="merknad"></param>
		public void GetTilknyttetEnhet(out string merknad)
		{
			TilknyttetEnhet enhet = GetTarget<TilknyttetEnhet>();
			merknad = enhet.__Merknad;
		}

		/// <summary>
		/// Legger til TilknyttetEnhet og targeter denne
		/// </summary>
		/// <param name="merknad"></param>
		public void AddTilknyttetEnhetTarget(string merknad)
		{
			ITilknyttetEnhetCollectionParent parent = GetTarget<ITilknyttetEnhetCollectionParent>();
			TilknyttetEnhet enhet = new TilknyttetEnhet();

			enhet.__Merknad = merknad;

			if (parent.TilknyttetEnhetCollection == null)
				parent.TilknyttetEnhetCollection = new TilknyttetEnhetCollection();

			parent.TilknyttetEnhetCollection.Add(enhet);
			PushTarget(enhet);
		}
		#endregion
		#region Andre medisinskfaglige opplysninger

		/// <summary>
		/// Henter TypeInnholdIMelding
		/// </summary>
		/// <returns></returns>
		public bool GetTypeInnholdIMelding(out string typeInnhold, out string typeInnholdKodeverk, out string merknad)
		{
			OverforingMedisinskeOpplysninger parent = GetTarget<OverforingMedisinskeOpplysninger>();

			if (parent.__TypeInnholdIMelding == null)
			{
				typeInnhold = null;
				typeInnholdKodeverk = null;
				merknad = null;

				return false;
			}

			GetCV(parent.__TypeInnholdIMelding.__TypeInnhold, out typeInnhold, out typeInnholdKodeverk);
			merknad = parent.__TypeInnholdIMelding.__Merknad;

			return true;
		}

		/// <summary>
		/// Legger til TypeInnholdIMelding
		/// </summary>
		/// <param name="typeInnhold"></param>
		/// <param name="typeInnholdKodeverk"></param>
		/// <param name="merknad"></param>
		public void AddTypeInnholdIMelding(string typeInnhold, string typeInnholdKodeverk, string merknad)
		{
			ITypeInnholdIMeldingParent parent = GetTarget<ITypeInnholdIMeldingParent>();

			parent.TypeInnholdIMelding = new TypeInnholdIMelding();
			// The code goes through the TypeInnhold property, not the __ field.
			parent.TypeInnholdIMelding.TypeInnhold = GetCV(typeInnholdKodeverk, typeInnhold);
			parent.TypeInnholdIMelding.__Merknad = merknad;
		}

		/// <summary>
		/// Targeter neste InfoIPLOSrelevantInformasjon
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetInfoIPLOSrelevantInformasjon()
		{
			InfoIPLOSrelevantInformasjon info = GetTarget<OverforingMedisinskeOpplysninger>().__InfoIPLOSrelevantInformasjon;
			return PushTarget(info);
		}
		/// <summary>
		/// Legger til InfoIPLOSrelevantInformasjon, og settter target til den
		/// </summary>
		public void AddInfoIPLOSrelevantInformasjonTarget()
		{
			OverforingMedisinskeOpplysninger parent = GetTarget<OverforingMedisinskeOpplysninger>();
			parent.__InfoIPLOSrelevantInformasjon = new InfoIPLOSrelevantInformasjon();

			PushTarget(parent.__InfoIPLOSrelevantInformasjon);
		}

		/// <summary>
		/// Targeter TidsfestetHendelse
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetTidsfestetHendelse()
		{
			TidsfestetHendelse hendelse = GetTarget<ITidsfestetHendelseParent>().TidsfestetHendelse;
			return PushTarget(hendelse);
		}

		/// <summary>
		/// Targeter neste TidsfestetHendelse
		/// </summary>
		/// <returns>false hvis den ikke finnes</returns>
		public bool TargetNextTidsfestetHendelse()
		{
			StepOutIfCurrentTargetTypeOf<TidsfestetHendelse>();

			ITidsfestetHendelseCollectionParent parent = GetTarget<ITidsfestetHendelseCollectionParent>();
			IEnumerator enumerator = parent.TidsfestetHendelseEnum;

			return TargetNext(parent.TidsfestetHendelseCollection, ref enumerator);
		}

		/// <summary>
		/// Targeter neste MedisinskDiagnose
		/// </summary>
		public void TargetNextMedisinskDiagnose()
		{
			StepOutIfCurrentTargetTypeOf<MedisinskDiagnose>();

			IMedisinskDiagnoseCollectionParent parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
			IEnumerator enumerator = parent.MedisinskDiagnoseEnum;

			// The bool result of TargetNext is discarded, so callers cannot see the end of the
			// collection from this method.
			TargetNext(parent.MedisinskDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Legger til AnbefaltViderTiltak i collection og targeter denne
		/// </summary>
		public void AddAnbefaltVidereTiltakTarget()
		{
			Sykepleierdokumentasjon parent = GetTarget<Sykepleierdokumentasjon>();
			if (parent.__AnbefaltVidereTiltakCollection == null)
				parent.__AnbefaltVidereTiltakCollection = new AnbefaltVidereTiltakCollection();

			AnbefaltVidereTiltak anbefaltVidereTiltak = new AnbefaltVidereTiltak();
			parent.__AnbefaltVidereTiltakCollection.Add(anbefaltVidereTiltak);

			PushTarget(anbefaltVidereTiltak);
		}

		/// <summary>
		/// Legger til Medisinsk faglig opplysning og Targeter denne
		/// </summary>
		public void AddMedisinskfagligeOpplysningerTarget()
		{
			IMedisinskfagligeOpplysningerParent parent = GetTarget<IMedisinskfagligeOpplysningerParent>();
			MedisinskfagligeOpplysninger medisinskfaglige = new MedisinskfagligeOpplysninger();

			parent.MedisinskfagligeOpplysninger = medisinskfaglige;
			PushTarget(medisinskfaglige);
		}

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

		/// <summary>
		/// Targeter tolkebehov
		/// </summary>
		public bool TargetPersonTolkebehov()
		{
			AssistertKommunikasjon assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
			return PushTarget(assistertKommunikasjon.__PersonTolkebehov);
		}

		/// <summary>
		/// Targeter foretrukket tolk
		/// </summary>
		public bool TargetPreferertTolk()
		{
			AssistertKommunikasjon assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
			return PushTarget(assistertKommunikasjon.__PreferertTolk);
		}

		#endregion

		#region Reservasjon

		/// <summary>
		/// Targeter FramsattAv
		/// </summary>
		public bool TargetFramsattAv()
		{
			ReservasjonOnske onske = GetTarget<ReservasjonOnske>();
			return PushTarget(onske.__FramsattAv);
		}

		/// <summary>
		/// Targeter TrukketTilbakeAv
		/// </summary>
		public bool TargetTrukketTilbakeAv()
		{
			ReservasjonOnske onske = GetTarget<ReservasjonOnske>();
			return PushTarget(onske.__TrukketTilbakeAv);
		}

		#endregion

		#region IPlos tidsperiode diagnose

		/// <summary>
		/// Henter nesete TidsperiodeDiagnose sin collection
		/// </summary>
		/// <returns>false hvis ikke finnes</returns>
		public bool TargetNextTidsperiodeDiagnose()
		{
			StepOutIfCurrentTargetTypeOf<TidsperiodeDiagnose>();

			InfoIPLOSrelevantInformasjon target = GetTarget<InfoIPLOSrelevantInformasjon>();

			IEnumerator enumerator = target.TidsperiodeDiagnoseEnum;
			return TargetNext(target.__TidsperiodeDiagnoseCollection, ref enumerator);
		}

		/// <summary>
		/// Legger til TidsperiodeDiagnose og targeter denne
		/// </summary>
		/// <param name="startdatoDiagnose"></param>
		/// <param name="sluttdatoDiagnose"></param>
		public void AddTidsperiodeDiagnoseTarget(DateTime startdatoDiagnose, DateTime? sluttdatoDiagnose)
		{
			TidsperiodeDiagnose diagnose = new TidsperiodeDiagnose();

			diagnose.__StartdatoDiagnose = startdatoDiagnose;
			diagnose.__StartdatoDiagnoseSpecified = true;

			// A missing end date stores default(DateTime) with the flag false, so the placeholder
			// is never serialized and reads back as null.
			diagnose.__SluttdatoDiagnose = sluttdatoDiagnose ?? default(DateTime);
			diagnose.__SluttdatoDiagnoseSpecified = sluttdatoDiagnose.HasValue;

			InfoIPLOSrelevantInformasjon info = GetTarget<InfoIPLOSrelevantInformasjon>();
			CollectionHelper.InitCollection(ref info.__TidsperiodeDiagnoseCollection);
			info.__TidsperiodeDiagnoseCollection.Add(diagnose);
			PushTarget(diagnose);
		}

		/// <summary>
		/// Henter TidsperiodeDiagnose
		/// </summary>
		/// <param name="startdatoDiagnose"></param>
		/// <param name="sluttdatoDiagnose"></param>
		public void GetTidsperiodeDiagnose(out DateTime startdatoDiagnose, out DateTime? sluttdatoDiagnose)
		{
			TidsperiodeDiagnose diagnose = GetTarget<TidsperiodeDiagnose>();

			startdatoDiagnose = diagnose.__StartdatoDiagnose;
			// The flag, not the stored value, decides whether an end date exists.
			sluttdatoDiagnose = diagnose.__SluttdatoDiagnoseSpecified ? diagnose.__SluttdatoDiagnose : null;
		}

		#endregion

		#region Konsultasjon

		/// <summary>
		/// Henter InnholdKonsultasjon
		/// </summary>
		/// <param name="typeInnholdKonsultasjon"></param>
		/// <param name="merknad"></param>
		public void GetInnholdKonsultasjon(out string typeInnholdKonsultasjon,
			out string merknad)
		{
			// Requires a Konsultasjon target with InnholdKonsultasjon present.
			InnholdKonsultasjon innholdKons = GetTarget<Konsultasjon>().__InnholdKonsultasjon;

			typeInnholdKonsultasjon = GetCSValue(innholdKons.__TypeInnholdKonsultasjon);
			merknad = innholdKons.__Merknad;
		}

		/// <summary>
		/// Legger til InnholdKonsultasjon
		/// </summary>
		/// <param name="typeInnholdKonsultasjon"></param>
		/// <param name="merknad"></param>
		public void AddInnholdKonsultasjon(string typeInnholdKonsultasjon, string merknad)
		{
			Konsultasjon kons = GetTarget<Konsultasjon>();
			InnholdKonsultasjon innholdKons = new InnholdKonsultasjon();

			innholdKons.__TypeInnholdKonsultasjon = GetCS(KithCode.code_9137_TypeInnholdKonsultasjonsmelding,
				typeInnholdKonsultasjon);

			innholdKons.__Merknad = merknad;

			kons.__InnholdKonsultasjon = innholdKons;
		}

		#endregion
	}
}
