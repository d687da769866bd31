// Waiting piece of poKomponentHandlerBase: its members that read and write the PO component's content classes (absent from the
// first commit; only the roots and Pasientlogistikk's notices are written). Moved unchanged; left out (README).
// waits for: The type or namespace name 'IInformasjonOmForsendelsenParent' could not be found (and about 130 more content classes and parent interfaces of the PO component)
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Templates;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Validation;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using System.Collections.Generic;
using System.IO;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16
{
    public abstract partial class poKomponentHandlerBase
    {
        /// <summary>
        /// This replaces any existing InfoAndreViktigeOpplysninger and makes the new one the
        /// target.
        /// </summary>
        public void AddInfoAndreViktigeOpplysningerTarget()
        {
            var parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();
            var infoAndreViktigeOpplysninger = new InfoAndreViktigeOpplysninger();
            
            parent.InfoAndreViktigeOpplysninger = infoAndreViktigeOpplysninger;
            PushTarget(infoAndreViktigeOpplysninger);
        }

        public bool TargetInfoAndreViktigeOpplysninger()
        {
            var infoAndreViktigeOpplysninger = GetTarget<IInfoAndreViktigeOpplysningerParent>().InfoAndreViktigeOpplysninger;
            return PushTarget(infoAndreViktigeOpplysninger);
        }

        /// <summary>
        /// OpplysningerAndreFaggrupper either fills a single slot or is appended to a collection,
        /// depending on the current target.
        /// </summary>
        public void AddOpplysningerAndreFaggrupperTarget()
        {
            var mainOpplysninger = new OpplysningerAndreFaggrupper();
            var parent = GetTarget();
            if (parent is IOpplysningerAndreFaggrupperParent)
            {
                ((IOpplysningerAndreFaggrupperParent)parent).OpplysningerAndreFaggrupper = mainOpplysninger;
            }
            else if (parent is IOpplysningerAndreFaggrupperCollectionParent)
            {
                var collectionOpplysninger = (IOpplysningerAndreFaggrupperCollectionParent)parent;
                if (collectionOpplysninger.OpplysningerAndreFaggrupperCollection == null)
                {
                    collectionOpplysninger.OpplysningerAndreFaggrupperCollection =
                        new Pomelding_v16.XmlClasses.OpplysningerAndreFaggrupperCollection();
                }

                collectionOpplysninger.OpplysningerAndreFaggrupperCollection.Add(mainOpplysninger);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(IOpplysningerAndreFaggrupperParent),
                    typeof(Pomelding_v16.XmlClasses.IOpplysningerAndreFaggrupperCollectionParent));
            }
            PushTarget(mainOpplysninger);
        }

        public bool TargetOpplysningerAndreFaggrupper()
        {
            var parent = GetTarget<IOpplysningerAndreFaggrupperParent>();
            return PushTarget(parent.OpplysningerAndreFaggrupper);
        }

        /// <summary>
        /// This steps out of the previous OpplysningerAndreFaggrupper before advancing in the
        /// collection parent.
        /// </summary>
        public bool TargetNextOpplysningerAndreFaggrupper()
        {
            StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();

            var parent = GetTarget<Pomelding_v16.XmlClasses.IOpplysningerAndreFaggrupperCollectionParent>();
            var enumeration = parent.OpplysningerAndreFaggrupperEnum;

            return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumeration);
        }

        public bool TargetAndreFagrapporter()
        {
            var parent = GetTarget<IAndreFagrapporterParent>();
            return PushTarget(parent.AndreFagrapporter);
        }

        public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse, out string statusBehandlingsstart, out string forventetStatusUtskrivning)
        {
            var andreFagrapporter = GetTarget<AndreFagrapporter>();
            forventetStatusUtskrivning = andreFagrapporter.__ForventetStatusUtskriving;
            statusBehandlingsstart = andreFagrapporter.__StatusBehandlingsstart;
            statusInnleggelse = andreFagrapporter.__StatusInnleggelse;
            behandlingStart = andreFagrapporter.__BehandlingStart;
        }

        /// <summary>
        /// These are assigned through public properties, not the __ fields the reader uses, so
        /// those properties decide how each value is stored.
        /// </summary>
        public void AddAndreFagrapporterTarget(DateTime? behandlingStart, string statusInnleggelse, string statusBehandlingsstart, string forventetStatusUtskrivning)
        {
            var parent = GetTarget<IAndreFagrapporterParent>();
            var andreFagrapporter = new AndreFagrapporter();
            if(behandlingStart != null) {
                andreFagrapporter.BehandlingStart = behandlingStart.Value;
            }

            andreFagrapporter.StatusInnleggelse = statusInnleggelse;
            andreFagrapporter.StatusBehandlingsstart = statusBehandlingsstart;
            andreFagrapporter.ForventetStatusUtskriving = forventetStatusUtskrivning;

            parent.AndreFagrapporter = andreFagrapporter;
            PushTarget(andreFagrapporter);
        }

        public bool TargetOpplysningerOmHjelpemidler()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            return PushTarget(parent.OpplysningerOmHjelpemidler);
        }

        public void AddOpplysningerOmHjelpemidlerTarget()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            var opplysningerOmHjelpemidler = new OpplysningerOmHjelpemidler();
            parent.OpplysningerOmHjelpemidler = opplysningerOmHjelpemidler;
            PushTarget(opplysningerOmHjelpemidler);
        }

        /// <summary>
        /// Hearing aid and glasses are both coded against list 8151. Pacemaker is read without its
        /// marker.
        /// </summary>
        public bool GetNextFasteHjelpemidler(out string briller, out string hjelpemiddelHorsel, out bool? paceMaker, out string merknad)
        {
            merknad = null;
            paceMaker = null;
            hjelpemiddelHorsel = null;
            briller = null;

            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            var enumeration = parent.FasteHjelpemidlerEnum;
            var fh = GetNext<FasteHjelpemidler>(parent.__FasteHjelpemidlerCollection, ref enumeration);
            if (fh != null)
            {
                merknad = fh.__Merknad;
                paceMaker = fh.__Pacemaker;
                hjelpemiddelHorsel = MessageHandlerTargetingBase.GetCSValue(fh.__HjelpemiddelHorsel);
                briller = MessageHandlerTargetingBase.GetCSValue(fh.__Briller);
            }

            return fh != null;
        }

        /// <summary>
        /// Pacemaker is written only when given. The aid record is appended to the current
        /// OpplysningerOmHjelpemidler.
        /// </summary>
        public void AddFasteHjelpemidler(string briller, string hjelpemiddelHorsel, bool? paceMaker, string merknad)
        {
            var fasteHjelpemidler = new FasteHjelpemidler();
            fasteHjelpemidler.__Briller = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, briller);
            fasteHjelpemidler.__HjelpemiddelHorsel = GetCS(MessageCode.KithCode.code_8151_Hjelpemidler, hjelpemiddelHorsel);

            if (paceMaker != null)
            {
                fasteHjelpemidler.__Pacemaker = paceMaker.Value;
                fasteHjelpemidler.__PacemakerSpecified = true;
            }

            fasteHjelpemidler.__Merknad = merknad;

            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            if (parent.__FasteHjelpemidlerCollection == null)
            {
                parent.__FasteHjelpemidlerCollection = new FasteHjelpemidlerCollection();
            }

            parent.__FasteHjelpemidlerCollection.Add(fasteHjelpemidler);
        }

        /// <summary>
        /// There is no step-out here, so successive calls stack targets.
        /// </summary>
        public bool TargetNextStatusHjelpemiddel()
        {
            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            var enumeration = parent.StatusHjelpemiddelEnum;
            var statusHjelpemiddel = GetNext<StatusHjelpemiddel>(parent.__StatusHjelpemiddelCollection, ref enumeration);
            return PushTarget(statusHjelpemiddel);
        }

        public void GetStatusHjelpemiddel(out string status)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            status = MessageHandlerTargetingBase.GetCSValue(parent.__Status);
        }

        /// <summary>
        /// Status is coded against list 8230. The new status is appended and pushed, so that a
        /// description can be attached.
        /// </summary>
        public void AddStatusHjelpemiddelTarget(string status)
        {
            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            CollectionHelper.InitCollection(ref parent.__StatusHjelpemiddelCollection);
            var statusHjelpemiddel = new StatusHjelpemiddel();
            statusHjelpemiddel.__Status = GetCS(MessageCode.KithCode.code_8230_StatusTilAktivitetEllerTjeneste, status);
            parent.__StatusHjelpemiddelCollection.Add(statusHjelpemiddel);
            PushTarget(statusHjelpemiddel);
        }

        /// <summary>
        /// This assumes the current StatusHjelpemiddel already has a description.
        /// </summary>
        public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();

            var hjelpemiddelbeskrivelse = parent.__Hjelpemiddelbeskrivelse;
            betegnelseHjelpemiddel = hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel;
            hjelpemiddelkodeRTV = MessageHandlerTargetingBase.GetCVValue(hjelpemiddelbeskrivelse.__HjelpemiddelkodeRTV);
            sekvensnummer = hjelpemiddelbeskrivelse.__Sekvensnummer;
        }

        public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            var hjelpemiddelbeskrivelse = new Hjelpemiddelbeskrivelse();
            hjelpemiddelbeskrivelse.__Sekvensnummer = sekvensnummer;
            hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;
            parent.__Hjelpemiddelbeskrivelse = hjelpemiddelbeskrivelse;
        }

        /// <summary>
        /// This returns false, with all outputs null, at the end of the collection. The unit count
        /// comes back formatted by GetDouble.
        /// </summary>
        public bool GetNextTjenesteBehov(out string iPlosTjenestetype, out string iPlosTjenestetypeKodeverk, out string betegnelseTjeneste, out string vedInstitusjon, out string beskrivelseAvTjeneste, out string antallEnheterOnsket, out string enhet)
        {
            var parent = GetTarget<ITjenesteBehovCollectionParent>();
            var enumeration = parent.TjenesteBehovEnum;

            var tjenesteBehov = GetNext<TjenesteBehov>(parent.TjenesteBehovCollection, ref enumeration);
            if (tjenesteBehov == null)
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


            enhet = tjenesteBehov.__Enhet;
            antallEnheterOnsket = MessageHandlerTargetingBase.GetDouble(tjenesteBehov.__AntallEnheterOnsket);
            beskrivelseAvTjeneste = tjenesteBehov.__BeskrivelseAvTjeneste;
            vedInstitusjon = tjenesteBehov.__VedInstitusjon;
            betegnelseTjeneste = tjenesteBehov.__BetegnelseTjeneste;
            MessageHandlerTargetingBase.GetCV(tjenesteBehov.__IPLOStjenestetype, out iPlosTjenestetype, out iPlosTjenestetypeKodeverk);
            return true;

        }

        public void AddTjenesteBehov(string iPlosTjenestetype, string iPlosTjenestetypeKodeverk, string betegnelseTjeneste, string vedInstitusjon,
            string beskrivelseAvTjeneste, string antallEnheterOnsket, string enhet)
        {
            var parent = GetTarget<ITjenesteBehovCollectionParent>();
            if (parent.TjenesteBehovCollection == null)
            {
                parent.TjenesteBehovCollection = new TjenesteBehovCollection();
            }
            var tjenesteBehov = new TjenesteBehov();
            tjenesteBehov.__IPLOStjenestetype = GetCV(iPlosTjenestetypeKodeverk, iPlosTjenestetype);
            tjenesteBehov.__BetegnelseTjeneste = betegnelseTjeneste;
            tjenesteBehov.__VedInstitusjon = vedInstitusjon;
            tjenesteBehov.__BeskrivelseAvTjeneste = beskrivelseAvTjeneste;

            // The unit count is parsed and flagged only when given. Otherwise it is omitted.
            if (antallEnheterOnsket != null)
            {
                tjenesteBehov.__AntallEnheterOnsket = MessageHandlerTargetingBase.ParseDouble(antallEnheterOnsket);
                tjenesteBehov.__AntallEnheterOnsketSpecified = true;
            }
            tjenesteBehov.__Enhet = enhet;

            parent.TjenesteBehovCollection.Add(tjenesteBehov);

        }

        /// <summary>
        /// This steps out of the previous TilknyttetEnhet before advancing.
        /// </summary>
        public bool TargetNextTilknyttetEnhet()
        {
            StepOutIfCurrentTargetTypeOf<TilknyttetEnhet>();

            var parent = GetTarget<ITilknyttetEnhetCollectionParent>();
            var enumeration = parent.TilknyttetEnhetEnum;

            return TargetNext(parent.TilknyttetEnhetCollection, ref enumeration);
        }

        public void GetTilknyttetEnhet(out string merknad)
        {
            var tilknyttetEnhet = GetTarget<TilknyttetEnhet>();
            merknad = tilknyttetEnhet.__Merknad;
        }

        public void AddTilknyttetEnhetTarget(string merknad)
        {
            var parent = GetTarget<ITilknyttetEnhetCollectionParent>();
            var tilknyttetEnhet = new TilknyttetEnhet();
            tilknyttetEnhet.__Merknad = merknad;
            
            if (parent.TilknyttetEnhetCollection == null)
            {
              parent.TilknyttetEnhetCollection = new TilknyttetEnhetCollection();
            }

            parent.TilknyttetEnhetCollection.Add(tilknyttetEnhet);

            PushTarget(tilknyttetEnhet);
        }

        /// <summary>
        /// This returns false, with nulls, when the parent has no TypeInnholdIMelding.
        /// </summary>
        public bool GetTypeInnholdIMelding(out string typeInnhold, out string typeInnholdKodeverk, out string merknad)
        {
            var parent = GetTarget<ITypeInnholdIMeldingParent>();
            if (parent.TypeInnholdIMelding == null)
            {
                typeInnhold = null;
                typeInnholdKodeverk = null;
                merknad = null;
                return false;
            }

            MessageHandlerTargetingBase.GetCV(parent.TypeInnholdIMelding.__TypeInnhold, out typeInnhold, out typeInnholdKodeverk);
            merknad = parent.TypeInnholdIMelding.__Merknad;

            return true;
        }

        /// <summary>
        /// This replaces any existing content type. The code list is supplied by the caller.
        /// </summary>
        public void AddTypeInnholdIMelding(string typeInnhold, string typeInnholdKodeverk, string merknad)
        {
            var parent = GetTarget<ITypeInnholdIMeldingParent>();
            parent.TypeInnholdIMelding = new TypeInnholdIMelding();
            parent.TypeInnholdIMelding.__TypeInnhold = GetCV(typeInnholdKodeverk, typeInnhold);
            parent.TypeInnholdIMelding.__Merknad = merknad;
        }

        /// <summary>
        /// This pushes the interpreter-need person of the current AssistertKommunikasjon.
        /// </summary>
        public bool TargetPersonTolkebehov()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PersonTolkebehov);
        }

        public bool TargetPreferertTolk()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PreferertTolk);
        }

        public bool TargetFramsattAv()
        {
            var reservasjonOnske = GetTarget<ReservasjonOnske>();
            return PushTarget(reservasjonOnske.__FramsattAv);
        }

        /// <summary>
        /// For ReservasjonOnsket som er trukket tilbake i sin helhet vil det her kunne settes feltet til hvem
        /// (fødselsnummer) som trakk onsket tilbake.
        /// </summary>
        public bool TargetTrukketTilbakeAv()
        {
            var reservasjonOnske = GetTarget<ReservasjonOnske>();
            return PushTarget(reservasjonOnske.__TrukketTilbakeAv);
        }

    }
}
