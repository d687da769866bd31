/*
 * Builds and reads the content of a PO 1.6 message by walking a stack of targets. Target* methods
 * select an existing child of the current target. Add*Target methods create a child, attach it to
 * its parent and push it, so later Get and Add calls act on it. Plain Get and Add methods read or
 * write fields of whatever GetTarget returns. Most optional values are stored as a value plus a
 * __...Specified flag: Add methods set the flag only when a value is given, and Get methods map an
 * unset flag to null or false. The EPJ medication, cave and journal-note parts are handed to
 * helper handlers that are created on first use and given this handler's TargetStack.
 */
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
// the dispatch information, services, diagnoses, stays, appointments, consultation content, timed events and medical
// information of PO 1.6 are 1.5's classes (the same po namespace)
using EksisterendeTjeneste = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.EksisterendeTjeneste;
using IEksisterendeTjenesteCollectionParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IEksisterendeTjenesteCollectionParent;
using IInfoMedisinskDiagnoseCollectionParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IInfoMedisinskDiagnoseCollectionParent;
using IInfoMedisinskDiagnoseParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IInfoMedisinskDiagnoseParent;
using IMedisinskDiagnoseCollectionParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IMedisinskDiagnoseCollectionParent;
using IOpplysningerTilSoknadParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IOpplysningerTilSoknadParent;
using InfoMedisinskDiagnose = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InfoMedisinskDiagnose;
using MedisinskDiagnose = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.MedisinskDiagnose;
using MedisinskDiagnoseCollection = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.MedisinskDiagnoseCollection;
using OpplysningerTilSoknad = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.OpplysningerTilSoknad;
using TidsperiodeDiagnose = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.TidsperiodeDiagnose;
using IOpplysningOppholdCollectionParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IOpplysningOppholdCollectionParent;
using InfoKontrolltime = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InfoKontrolltime;
using InformasjonOmTentativTime = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InformasjonOmTentativTime;
using InformasjonOmTime = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InformasjonOmTime;
using InformertOm = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InformertOm;
using InnholdKonsultasjon = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InnholdKonsultasjon;
using OpplysningOpphold = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.OpplysningOpphold;
using OpplysningOppholdCollection = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.OpplysningOppholdCollection;
using ITidsfestetHendelseParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.ITidsfestetHendelseParent;
using ITidsfestetHendelseCollectionParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.ITidsfestetHendelseCollectionParent;
using InfoIPLOSrelevantInformasjon = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InfoIPLOSrelevantInformasjon;
using TidsfestetHendelse = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.TidsfestetHendelse;
using TidsfestetHendelseCollection = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.TidsfestetHendelseCollection;
using IMedisinskfagligeOpplysningerParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IMedisinskfagligeOpplysningerParent;
using MedisinskfagligeOpplysninger = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.MedisinskfagligeOpplysninger;
using RegistrertBlodtype = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.RegistrertBlodtype;
using InfoTidligereSykdommer = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InfoTidligereSykdommer;
using TidligereSykdomFragment = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.TidligereSykdomFragment;
using IInfoAndreViktigeOpplysningerParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IInfoAndreViktigeOpplysningerParent;
using InfoAndreViktigeOpplysninger = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InfoAndreViktigeOpplysninger;
using InformasjonOmForsendelsen = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.InformasjonOmForsendelsen;
using Foresporsel = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.Foresporsel;
using IInformasjonOmForsendelsenParent = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15.XmlClasses.IInformasjonOmForsendelsenParent;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Validation;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
using System.Collections.Generic;
using System.IO;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16
{
    /// <summary>
    /// Basisklasse for alle Pasient, Dokumentka og Plo modeller, inneholder metoder og
    /// egenskaper som er felles for alle meldingsklassene.
    /// Denne klassen er abstrakt og brukes som base for andre klasser og skal ikke instansieres
    /// direkte i kode som bruker Plo.dll
    /// </summary>
    public abstract class poKomponentHandlerBase : MessageHandler, IPomeldingHandlerBase, IEPJLegemiddelMessage,
        IEPJJournalnotatMessage
    {
        /// <summary>
        /// When set, XsltResourceName takes the stylesheet name from this 1.4 handler, and it is
        /// checked before the 1.5 one.
        /// </summary>
        protected PoV14meldingHandlerBase _compability_v14 = null;
        /// <summary>
        /// Consulted by XsltResourceName only when the 1.4 compatibility handler is null.
        /// </summary>
        protected poKomponentHandlerBaseV15 _compability_v15 = null;

        /// <summary>
        /// Backing field for EpjMessageHandler, which only the MetaInfo methods use. It holds a
        /// separate EPJLegemiddelHandler instance from the one in _epjLegemiddelHandler.
        /// </summary>
        private EPJLegemiddelHandler _epjMessageHandler;
        /// <summary>
        /// Backing field for EpjLegemiddelHandler, which receives every medication call in this
        /// class.
        /// </summary>
        private EPJLegemiddelHandler _epjLegemiddelHandler;
        /// <summary>
        /// Backing field for EpjCaveHandler; stays null until a cave method is first called.
        /// </summary>
        private EPJCaveHandler _epjCaveHandler;
        /// <summary>
        /// Backing field for EpjJournalnotatHandler; stays null until a journal or note method is
        /// first called.
        /// </summary>
        private EPJJournalnotatHandler _epjJournalnotatHandler;

        /// <summary>
        /// Each concrete message class supplies its own type and version; this base class only
        /// declares them.
        /// </summary>
        public abstract MessageType MessageType { get; }
        public abstract MessageVersion MessageVersion { get; }

        /// <summary>
        /// Always throws, so a caller that wants a rendered preview must ask the enclosing MsgHead
        /// instead of this message part.
        /// </summary>
        public override string Preview()
        {
            throw new Exception("The preview function should be called on MsgHead, not the PLO message");
        }
        /// <summary>
        /// Throws in the same way as Preview; no stream is ever returned from this level.
        /// </summary>
        public override MemoryStream PreviewStream()
        {
            throw new Exception("The preview function should be called on MsgHead, not the PLO message");
        }


        /// <summary>
        /// Creates the helper on first access and assigns this handler's TargetStack to it at that
        /// moment, so targets pushed here are what the helper sees. The assignment happens only
        /// once, at creation.
        /// </summary>
        IEPJMessageHandler EpjMessageHandler
        {
            get
            {
                // A null field means no MetaInfo call has been made yet; later calls reuse the
                // same instance.
                if (_epjMessageHandler == null)
                {
                    _epjMessageHandler = new EPJLegemiddelHandler();
                    _epjMessageHandler.TargetStack = TargetStack;
                }
                return _epjMessageHandler;
            }
        }
        /// <summary>
        /// Lazily created helper that all medication methods forward to; TargetStack is assigned
        /// only when the helper is first created.
        /// </summary>
        EPJLegemiddelHandler EpjLegemiddelHandler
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
        /// Lazily created helper for the cave and allergy methods, with TargetStack assigned only
        /// on creation.
        /// </summary>
        EPJCaveHandler EpjCaveHandler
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
        /// Lazily created helper for journal text and note methods, with TargetStack assigned only
        /// on creation.
        /// </summary>
        EPJJournalnotatHandler EpjJournalnotatHandler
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
        /// Chooses the stylesheet for rendering. A 1.4 compatibility handler wins, then a 1.5 one,
        /// and only when both are null is the 1.6 stylesheet name returned.
        /// </summary>
        protected override string XsltResourceName()
        {
            if (_compability_v14 != null)
            {
                return GetXsltResourceName(_compability_v14);
            }
            else if (_compability_v15 != null)
            {
                return GetXsltResourceName(_compability_v15);
            }

            return "PLO-v1.6-2html.xsl";
        }

        /// <summary>
        /// Supplies the prefix and namespace pairs kith, fk1 and po. A fresh list is built on each
        /// call, so a caller may change it freely.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"),
                new KeyValuePair<string, string>("po", "http://www.kith.no/xmlstds/po/poKomponent/2009-06-30"),
            };
        }

        /// <summary>
        /// Validation runs as a side effect of SerializeMessage(true). Any return value is
        /// discarded, so problems reach the caller only through that call.
        /// </summary>
        public void Validate()
        {
            SerializeMessage(true);
        }
        #region Pomeldingsmetadata / InformasjonOmForsendelsen

        /// <summary>
        /// Pushes the InformasjonOmForsendelsen already held by the current parent. Unlike the bool
        /// Target* methods, it does not return what PushTarget reports.
        /// </summary>
        public void TargetInformasjonOmForsendelsen()
        {
            var target = GetTarget<IInformasjonOmForsendelsenParent>();
            PushTarget(target.InformasjonOmForsendelsen);
        }

        /// <summary>
        /// The current target must be an InformasjonOmForsendelsen. The two flags come back null
        /// when their Specified markers are unset, so "not given" differs from false.
        /// </summary>
        public void GetInformasjonOmForsendelsen(out string forsendelsesstatus, out bool? forbeholdOmVideresending, out bool? svarPaaForesporsel, out bool has_Foresporsel)
        {
            var informasjonOmForsendelsen = GetTarget<InformasjonOmForsendelsen>();

            forbeholdOmVideresending = informasjonOmForsendelsen.__ForbeholdOmVideresendingSpecified
                ? informasjonOmForsendelsen.__ForbeholdOmVideresending
                : null;

            svarPaaForesporsel = informasjonOmForsendelsen.__SvarPaaForesporselSpecified
                ? informasjonOmForsendelsen.__SvarPaaForesporsel
                : null;

            // has_Foresporsel tells the caller whether GetForesporsel will find data before it is
            // called.
            forsendelsesstatus = MessageHandlerTargetingBase.GetCSValue(informasjonOmForsendelsen.__Forsendelsesstatus);
            has_Foresporsel = informasjonOmForsendelsen.__Foresporsel != null;
        }

        /// <summary>
        /// Builds a new InformasjonOmForsendelsen and replaces any one the parent already has. It
        /// is then pushed, so AddForesporsel can find it as the current target.
        /// </summary>
        public void AddInformasjonOmForsendelsen(string forsendelsesstatus, bool? forbeholdOmVideresending, bool? svarPaaForesporsel)
        {
            var informasjonOmForsendelsenParent = GetTarget<IInformasjonOmForsendelsenParent>();

            var informasjonOmForsendelsen = new InformasjonOmForsendelsen();

            // The status string is turned into a coded value with GetCS, using the code list named
            // in the call.
            var f = GetCS(MessageCode.KithCode.code_7309_tjenestetype, forsendelsesstatus);
            informasjonOmForsendelsen.__Forsendelsesstatus = f;


            // A null argument leaves both the value and its Specified flag unset. An explicit
            // false is still written as false.
            if (forbeholdOmVideresending != null)
            {
                informasjonOmForsendelsen.__ForbeholdOmVideresending = forbeholdOmVideresending.Value;
                informasjonOmForsendelsen.__ForbeholdOmVideresendingSpecified = true;
            }


            // Same rule as the flag above: only a non-null answer marks SvarPaaForesporsel as set.
            if (svarPaaForesporsel != null)
            {
                informasjonOmForsendelsen.__SvarPaaForesporsel = svarPaaForesporsel.Value;
                informasjonOmForsendelsen.__SvarPaaForesporselSpecified = true;
            }

            // Assignment replaces rather than merges. Calling this twice keeps only the second
            // object, but each call pushes its own object.
            informasjonOmForsendelsenParent.InformasjonOmForsendelsen = informasjonOmForsendelsen;

            PushTarget(informasjonOmForsendelsen);
        }
        #endregion
        
        #region Pomeldingsmetadata / InformasjonOmForsendelsen / Foresporsel
        
        /// <summary>
        /// Requires InformasjonOmForsendelsen as the current target. Returns false with every
        /// output null when it has no Foresporsel, so the caller can skip the request section.
        /// </summary>
        public bool GetForesporsel(out string typeForesp, out string typeForespKodeverk, out string formaal, out string formaalKodeverk, out string hastegrad, out string typeJournalinfo, out string typeJournalinfoKodeverk, out string sporsmal, out string begrunnelse, out DateTime? fraDato, out DateTime? tilDato, out string refDokIdForesp)
        {   
            var parent = GetTarget<InformasjonOmForsendelsen>();
            var foresporsel = parent.__Foresporsel;
            if (foresporsel == null)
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


            // GetCV splits a coded value into its value and its code system. Formål is read with
            // the two single-value helpers, which give the same pair.
            MessageHandlerTargetingBase.GetCV(foresporsel.__TypeForesp, out typeForesp, out typeForespKodeverk);
            formaal = MessageHandlerTargetingBase.GetCVValue(foresporsel.__Formål);
            formaalKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(foresporsel.__Formål);
            hastegrad = MessageHandlerTargetingBase.GetCSValue(foresporsel.__Hastegrad);
            MessageHandlerTargetingBase.GetCV(foresporsel.__TypeJournalinfo, out typeJournalinfo, out typeJournalinfoKodeverk);
            sporsmal = foresporsel.Sporsmal;
            begrunnelse = foresporsel.Begrunnelse;

            // The dates are reported only when their Specified flags are set; otherwise they are
            // null.
            fraDato = foresporsel.__FraDatoSpecified
                ? foresporsel.__FraDato
                : null;

            tilDato = foresporsel.__TilDatoSpecified
                ? foresporsel.__TilDato
                : null;

            refDokIdForesp = foresporsel.RefDokIdForesp;

            return true;

        }

        /// <summary>
        /// Attaches a new Foresporsel to the current InformasjonOmForsendelsen and replaces any
        /// earlier one. It is not pushed, so the target stays on InformasjonOmForsendelsen.
        /// </summary>
        public void AddForesporsel(string typeForesp, string typeForespKodeverk, string formaal, string formaalKodeverk, string hastegrad, string typeJournalinfo, string typeJournalinfoKodeverk, string sporsmal, string begrunnelse, DateTime? fraDato, DateTime? tilDato, string refDokIdForesp)
        {
            var parent = GetTarget<InformasjonOmForsendelsen>();
            var foresporsel = new Foresporsel();

            // The caller supplies the code system for the request type, so any code list can be
            // used here.
            foresporsel.__TypeForesp = GetCV(typeForespKodeverk, typeForesp);

            // Formål is written only when both the value and the code system are non-empty. Giving
            // one without the other leaves Formål out without an error. It is built as a raw CV
            // rather than through GetCV.
            if (!string.IsNullOrEmpty(formaal) && !string.IsNullOrEmpty(formaalKodeverk))
            {
                var formaalCV = new CV {__V = formaal, __S = formaalKodeverk};
                foresporsel.__Formål = formaalCV;
            }
            
            // Urgency is coded against the KITH code list for how urgently a request must be
            // answered.
            foresporsel.__Hastegrad = GetCS(MessageCode.KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);
            foresporsel.__TypeJournalinfo = GetCV(typeJournalinfoKodeverk, typeJournalinfo);
            foresporsel.Sporsmal = sporsmal;
            foresporsel.Begrunnelse = begrunnelse;

            // Only non-null dates set their Specified flags. For example, fraDato set and tilDato
            // null writes just the start date.
            if (fraDato != null)
            {
                foresporsel.__FraDato = fraDato.Value;
                foresporsel.__FraDatoSpecified = true;
            }

            if (tilDato != null)
            {
                foresporsel.__TilDato = tilDato.Value;
                foresporsel.__TilDatoSpecified = true;
            }

            foresporsel.RefDokIdForesp = refDokIdForesp;
            parent.__Foresporsel = foresporsel;
        }

        #endregion

        #region Pomeldingsmetadata / TilleggsopplysningPasient
        
        /// <summary>
        /// Outputs are set to null first, so a false return (no TilleggsopplysningPasient on the
        /// parent) leaves them all null.
        /// </summary>
        public bool GetTilleggsopplysningPasient(out string sivilStatus, out bool? borAlene, out string sprak)
        {
            sprak = null;
            borAlene = null;
            sivilStatus = null;
            var t = GetTarget<ITilleggsopplysningPasientParent>().TilleggsopplysningPasient;
            
            if(t == null)
                return false;

            sivilStatus = MessageHandlerTargetingBase.GetCSValue(t.__SivilStatus);
            // This reads the value only when BorAleneSpecified is set, so an unset flag comes
            // back as null.
            borAlene = t.__BorAleneSpecified ? t.__BorAlene : null;
            sprak = MessageHandlerTargetingBase.GetCSValue(t.__Sprak);

            return true;
        }

        /// <summary>
        /// Replaces any existing TilleggsopplysningPasient on the current parent and does not push
        /// it. ParorendeForesatt items are therefore added under the parent, not under this object.
        /// </summary>
        public void AddTilleggsopplysningPasient(string sivilStatus, bool? borAlene, string sprak)
        {
            var parent  = GetTarget<ITilleggsopplysningPasientParent>();
            var tillegg = new TilleggsopplysningPasient();

            // Marital status uses the legal civil-status code list, and language uses the language
            // code list.
            tillegg.__SivilStatus = GetCS(MessageCode.KithCode.code_8724_JuridiskSivilstatus, sivilStatus);

            if (borAlene != null)
            {
                tillegg.__BorAlene = borAlene.Value;
                tillegg.__BorAleneSpecified = true;
            }
            tillegg.__Sprak = GetCS(MessageCode.KithCode.code_3303_Spraak, sprak);

            parent.TilleggsopplysningPasient = tillegg;
        }
        #endregion

        #region Pomeldingsmetadata / TilleggsopplysningPasient / ParorendeForesatt

        /// <summary>
        /// If the current target is a ParorendeForesatt from an earlier step, it is stepped out of
        /// first, so GetTarget finds the collection parent. TargetNext then advances using the
        /// enumeration state kept on that parent.
        /// </summary>
        public bool TargetNextParorendeForesatt()
        {
            StepOutIfCurrentTargetTypeOf<ParorendeForesatt>();

            var parent = GetTarget<IParorendeForesattCollectionParent>();
            var enumeration = parent.ParorendeForesattCollectionEnum;

            return TargetNext(parent.ParorendeForesattCollection, ref enumeration);
        }
        /// <summary>
        /// Reads the ParorendeForesatt that TargetNextParorendeForesatt or AddParorendeForesatt
        /// pushed. Kinship and care role come back as plain code values without their code system.
        /// </summary>
        public void GetParorendeForesatt(out string slektskap, out string omsorgsfunksjon, out string fodselsarMindrearigParorende, out string merknad)
        {
            var parorendeForesatt = GetTarget<ParorendeForesatt>();
            slektskap = MessageHandlerTargetingBase.GetCSValue(parorendeForesatt.__Slektskap);
            omsorgsfunksjon = MessageHandlerTargetingBase.GetCSValue(parorendeForesatt.__Omsorgsfunksjon);
            fodselsarMindrearigParorende = parorendeForesatt.__FodselsarMindrearigParorende;
            merknad = parorendeForesatt.__Merknad;
        }

        /// <summary>
        /// Appends rather than replaces, and pushes the new item so later calls act on it.
        /// </summary>
        public void AddParorendeForesatt(string slektskap, string omsorgsfunksjon, string fodselsarMindrearigParorende, string merknad)
        {
            var parent = GetTarget<IParorendeForesattCollectionParent>();
            var parorendeForesatt = new ParorendeForesatt();

            parorendeForesatt.__Slektskap = GetCS(MessageCode.KithCode.code_9033_Slektskap, slektskap);
            parorendeForesatt.__Omsorgsfunksjon = GetCS(MessageCode.KithCode.code_9050_Omsorgsfunksjon, omsorgsfunksjon);
            parorendeForesatt.__FodselsarMindrearigParorende = fodselsarMindrearigParorende;
            parorendeForesatt.__Merknad = merknad;

            // The collection is created only on the first add; an absent collection means no
            // relatives were recorded.
            if (parent.ParorendeForesattCollection == null)
            {
                parent.ParorendeForesattCollection = new System.Collections.ArrayList();
            }

            parent.ParorendeForesattCollection.Add(parorendeForesatt);

            PushTarget(parorendeForesatt);
        }
        #endregion

        #region Pomeldingsmetadata / KontaktpersonHelsepersonell

        /// <summary>
        /// Same walk as for relatives: step out of a previous KontaktpersonHelsepersonell, then
        /// advance over the parent's collection.
        /// </summary>
        public bool TargetNextKontaktpersonHelsepersonell()
        {
            StepOutIfCurrentTargetTypeOf<KontaktpersonHelsepersonell>();

            var parent = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();
            var enumeration = parent.KontaktpersonHelsepersonellCollectionEnum;

            return TargetNext(parent.KontaktpersonHelsepersonellCollection, ref enumeration);
        }
        /// <summary>
        /// Only the remark is read here; anything else on the contact person is reached through
        /// other targets.
        /// </summary>
        public void GetKontaktpersonHelsepersonell(out string merknad)
        {
            var helsepersonell = GetTarget<KontaktpersonHelsepersonell>();
            merknad = helsepersonell.__Merknad;
        }

        /// <summary>
        /// Appends a contact person holding just a remark, creating the ArrayList when needed, and
        /// pushes it so nested data can be added.
        /// </summary>
        public void AddKontaktpersonHelsepersonell(string merknad)
        {
            var parent = GetTarget<IKontaktpersonHelsepersonellCollectionParent>();
            var helsepersonell = new KontaktpersonHelsepersonell();
            helsepersonell.__Merknad = merknad;

            if (parent.KontaktpersonHelsepersonellCollection == null)
            {
                parent.KontaktpersonHelsepersonellCollection = new System.Collections.ArrayList();
            }

            parent.KontaktpersonHelsepersonellCollection.Add(helsepersonell);

            PushTarget(helsepersonell);
        }
        #endregion

        #region Pomeldingsmetadata / AnsvarForRapport

        /// <summary>
        /// Steps out of an AnsvarForRapport left current by an earlier step, then advances over the
        /// parent's collection.
        /// </summary>
        public bool TargetNextAnsvarForRapport()
        {
            StepOutIfCurrentTargetTypeOf<AnsvarForRapport>();

            var parent = GetTarget<IAnsvarForRapportCollectionParent>();
            var enumeration = parent.AnsvarForRapportCollectionEnum;

            return TargetNext(parent.AnsvarForRapportCollection, ref enumeration);
        }
        /// <summary>
        /// The approval date is returned as stored, and TypeRelasjon is reduced to its code value.
        /// </summary>
        public void GetAnsvarForRapport(out DateTime? godkjentDato, out string typeRelasjon, out string merknad)
        {
            var ansvarForRapport = GetTarget<AnsvarForRapport>();
            godkjentDato = ansvarForRapport.__GodkjentDato;
            typeRelasjon = MessageHandlerTargetingBase.GetCVValue(ansvarForRapport.__TypeRelasjon);
            merknad = ansvarForRapport.__Merknad;
        }

        /// <summary>
        /// The approval date goes through GetDateTime before storing and is marked as set only when
        /// one is given.
        /// </summary>
        public void AddAnsvarForRapport(DateTime? godkjentDato, string typeRelasjon, string merknad)
        {
            var parent = GetTarget<IAnsvarForRapportCollectionParent>();
            var ansvarForRapport = new AnsvarForRapport();

            if (godkjentDato != null)
            {
                ansvarForRapport.__GodkjentDato = MessageHandlerTargetingBase.GetDateTime(godkjentDato.Value);
                ansvarForRapport.__GodkjentDatoSpecified = true;
            }
            // The relation type is coded against KITH list 8254.
            ansvarForRapport.__TypeRelasjon = GetCV(MessageCode.KithCode.code_8254_TypeRelasjon, typeRelasjon);
            ansvarForRapport.__Merknad = merknad;

            if (parent.AnsvarForRapportCollection == null)
            {
                parent.AnsvarForRapportCollection = new System.Collections.ArrayList();
            }

            parent.AnsvarForRapportCollection.Add(ansvarForRapport);

            PushTarget(ansvarForRapport);
        }
        #endregion

        #region Pomeldingsmetadata / SendtDokument

        /// <summary>
        /// Every output is reset first, so a false return at the end of the collection leaves them
        /// null or false. jaNei reads false both when it is unset and when it is false.
        /// </summary>
        public bool GetNextSendtDokument(out string opplysning, out bool jaNei, out DateTime? datoSendt, out string typeMottager, out string navnMottager, out string merknad)
        {
            merknad = null;
            navnMottager = null;
            typeMottager = null;
            datoSendt = null;
            jaNei = false;
            opplysning = null;
            var parent = GetTarget<ISendtDokumentCollectionParent>();
            var enumeration = parent.SendDokumentCollectionEnum;
            
            // GetNext returns null when no further item exists, which ends the caller's loop.
            var sendtDokument = GetNext<SendtDokument>(parent.SendDokumentCollection, ref enumeration);
            if (sendtDokument == null)
                return false;

            merknad = sendtDokument.__Merknad;
            navnMottager = sendtDokument.__NavnMottaker;
            typeMottager = MessageHandlerTargetingBase.GetCVValue(sendtDokument.__TypeMottaker);

            if (sendtDokument.__DatoSendtSpecified)
            {
                datoSendt = sendtDokument.__DatoSendt;
            }
            
            if (sendtDokument.__JaNeiSpecified)
            {
                jaNei = sendtDokument.__JaNei;
            }
            opplysning = MessageHandlerTargetingBase.GetCVValue(sendtDokument.__Opplysning);

            return true;
        }

        /// <summary>
        /// Appends a SendtDokument without pushing it. jaNei is always marked as set, so false is
        /// written explicitly.
        /// </summary>
        public void AddSendtDokument(string opplysning, bool jaNei, DateTime? datoSendt, string typeMottager, string navnMottager, string merknad)
        {
            var parent = GetTarget<ISendtDokumentCollectionParent>();
            var sendtDokument = new SendtDokument();

            // The document type is coded with list 8329 and the recipient type with list 8330.
            sendtDokument.__Opplysning = GetCV(MessageCode.KithCode.code_8329_Dokumenttype, opplysning);
            sendtDokument.__JaNei = jaNei;
            sendtDokument.__JaNeiSpecified = true;

            if (datoSendt != null)
            {
                sendtDokument.__DatoSendt = MessageHandlerTargetingBase.GetDateTime(datoSendt.Value);
                sendtDokument.__DatoSendtSpecified = true;
            }
            sendtDokument.__TypeMottaker = GetCV(MessageCode.KithCode.code_8330_Adressat, typeMottager);
            sendtDokument.__NavnMottaker = navnMottager;
            sendtDokument.__Merknad = merknad;

            if (parent.SendDokumentCollection == null)
            {
                parent.SendDokumentCollection = new System.Collections.ArrayList();
            }

            parent.SendDokumentCollection.Add(sendtDokument);
        }
        #endregion

        #region Pomeldingsmetadata / EksisterendeTjeneste

        /// <summary>
        /// Outputs are cleared before the lookup, so a false return leaves them empty.
        /// privatTjeneste reads false when unset, and antallEnheter stays null unless its Specified
        /// flag is set.
        /// </summary>
        public bool GetNextEksisterendeTjeneste(out string iPlosTjenestetype, out string betegnelseTjeneste, out bool privatTjeneste, out string tjenestenLevertAv,
            out string opplysningerOmTjenesten, out string antallEnheter, out string enhet, out DateTime? startDato, out DateTime? sluttDato, out string merknad)
        {
            var parent = GetTarget<IEksisterendeTjenesteCollectionParent>();
            var enumeration = parent.EksisterendeTjenesteCollectionEnum;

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

            var eksisterende = GetNext<EksisterendeTjeneste>(parent.EksisterendeTjenesteCollection, ref enumeration);
            if (eksisterende == null)
                return false;

            merknad = eksisterende.__Merknad;

            if (eksisterende.__SluttdatoSpecified)
            {
                sluttDato = eksisterende.__Sluttdato;
            }

            if (eksisterende.__StartdatoSpecified)
            {
                startDato = eksisterende.__Startdato;
            }
            enhet = eksisterende.__Enhet;

            if (eksisterende.__AntallEnheterSpecified)
            {
                // GetDecimal turns the stored number into the string form the caller receives.
                antallEnheter = MessageHandlerTargetingBase.GetDecimal(eksisterende.__AntallEnheter);
            }
            opplysningerOmTjenesten = eksisterende.__OpplysningerOmTjenesten;
            tjenestenLevertAv = eksisterende.__TjenestenLevertAv;

            if (eksisterende.__PrivatTjenesteSpecified)
            {
                privatTjeneste = eksisterende.__PrivatTjeneste;
            }
            betegnelseTjeneste = eksisterende.__BetegnelseTjeneste;
            iPlosTjenestetype = MessageHandlerTargetingBase.GetCVValue(eksisterende.__IPLOStjenestetype);
            
            return true;
        }

        /// <summary>
        /// Builds the service fully before it looks up the parent. The item is appended but not
        /// pushed.
        /// </summary>
        public void AddEksisterendeTjeneste(string iPlosTjenestetype, string betegnelseTjeneste, bool privatTjeneste, string tjenestenLevertAv,
            string opplysningerOmTjenesten, string antallEnheter, string enhet, DateTime? startDato, DateTime? sluttDato, string merknad)
        {
            var eksisterende = new EksisterendeTjeneste();
            eksisterende.__IPLOStjenestetype = GetCV(MessageCode.KithCode.code_9151_iPLOSTjenestetype, iPlosTjenestetype);
            eksisterende.__BetegnelseTjeneste = betegnelseTjeneste;
            eksisterende.__PrivatTjeneste = privatTjeneste;
            eksisterende.__PrivatTjenesteSpecified = true;
            eksisterende.__TjenestenLevertAv = tjenestenLevertAv;
            eksisterende.__OpplysningerOmTjenesten = opplysningerOmTjenesten;
            // Unlike the dates, AntallEnheter and PrivatTjeneste are always marked as set, so both
            // are always written.
            eksisterende.__AntallEnheter = MessageHandlerTargetingBase.GetDecimal(antallEnheter);
            eksisterende.__AntallEnheterSpecified = true;
            eksisterende.__Enhet = enhet;

            // Each date goes through GetDateTime and is marked as set only when given. A service
            // with no end date therefore has no Sluttdato.
            if (startDato != null)
            {
                eksisterende.__Startdato = MessageHandlerTargetingBase.GetDateTime(startDato.Value);
                eksisterende.__StartdatoSpecified = true;
            }

            if (sluttDato != null)
            {
                eksisterende.__Sluttdato = MessageHandlerTargetingBase.GetDateTime(sluttDato.Value);
                eksisterende.__SluttdatoSpecified = true;
            }
            eksisterende.__Merknad = merknad;

            // The parent must implement IEksisterendeTjenesteCollectionParent, and its list is
            // created on the first add.
            var parent = GetTarget<IEksisterendeTjenesteCollectionParent>();
            if (parent.EksisterendeTjenesteCollection == null)
            {
                parent.EksisterendeTjenesteCollection = new System.Collections.ArrayList();
            }

            parent.EksisterendeTjenesteCollection.Add(eksisterende);
        }
        #endregion

        #region Pomeldingsmetadata / OpplysningerTilSoknad

        /// <summary>
        /// Returns false with egensoknadSendt false and merknad null when the parent has no
        /// OpplysningerTilSoknad.
        /// </summary>
        public bool GetOpplysningerTilSoknad(out bool egensoknadSendt, out string merknad)
        {
            var parent = GetTarget<IOpplysningerTilSoknadParent>();
            if (parent.OpplysningerTilSoknad == null)
            {
                egensoknadSendt = false;
                merknad = null;
                return false;
            }
            var op = parent.OpplysningerTilSoknad;
            egensoknadSendt = op.__EgensoknadSendt;
            merknad = op.__Merknad;

            return true;
        }

        /// <summary>
        /// Replaces any earlier OpplysningerTilSoknad. EgensoknadSendt is always marked as set, so
        /// false is written explicitly.
        /// </summary>
        public void AddOpplysningerTilSoknad(bool egensoknadSendt, string merknad)
        {
            var parent = GetTarget<IOpplysningerTilSoknadParent>();
            var op = new OpplysningerTilSoknad();


            op.__EgensoknadSendt = egensoknadSendt;
            op.__EgensoknadSendtSpecified = true;
            op.__Merknad = merknad;

            parent.OpplysningerTilSoknad = op;
        }

        #endregion

        #region MedisinskfagligeOpplysninger / InfoMedisinskDiagnose / MedisinskDiagnose


        /// <summary>
        /// Pushes the single InfoMedisinskDiagnose of the current parent and returns whatever
        /// PushTarget reports.
        /// </summary>
        public bool TargetInfoMedisinskDiagnose()
        {
            var infoMedisinskDiagnose = GetTarget<IInfoMedisinskDiagnoseParent>().InfoMedisinskDiagnose;
            return PushTarget(infoMedisinskDiagnose);
        }
        /// <summary>
        /// For parents that hold many InfoMedisinskDiagnose entries. It steps out of the previous
        /// entry before advancing.
        /// </summary>
        public bool TargetNextInfoMedisinskDiagnose()
        {
            StepOutIfCurrentTargetTypeOf<InfoMedisinskDiagnose>();

            var parent = GetTarget<IInfoMedisinskDiagnoseCollectionParent>();
            var enumeration = parent.InfoMedisinskDiagnoseEnum;

            return TargetNext(parent.InfoMedisinskDiagnoseCollection, ref enumeration);
        }

        /// <summary>
        /// Accepts two parent shapes and pushes the new object in both cases. Any other current
        /// target throws InvalidTargetException naming both accepted interfaces.
        /// </summary>
        public void AddInfoMedisinskDiagnoseTarget()
        {
            var currentTarget = GetTarget();
            var infoMedisinskDiagnose = new InfoMedisinskDiagnose();

            // The single-child interface is checked first, so a target implementing both
            // interfaces gets the new object assigned, replacing any existing one.
            if (currentTarget is IInfoMedisinskDiagnoseParent)
            {
                var parent = (IInfoMedisinskDiagnoseParent)currentTarget;
                parent.InfoMedisinskDiagnose = infoMedisinskDiagnose;
            }
            else if (currentTarget is IInfoMedisinskDiagnoseCollectionParent)
            {
                // A collection parent gets the new object appended, with its list created on first
                // use.
                var parent = (IInfoMedisinskDiagnoseCollectionParent)currentTarget;
                if (parent.InfoMedisinskDiagnoseCollection == null)
                {
                    parent.InfoMedisinskDiagnoseCollection = new System.Collections.ArrayList();
                }
                parent.InfoMedisinskDiagnoseCollection.Add(infoMedisinskDiagnose);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(currentTarget.GetType(),
                    typeof(IInfoMedisinskDiagnoseParent),
                    typeof(IInfoMedisinskDiagnoseCollectionParent));
            }

            PushTarget(infoMedisinskDiagnose);
        }

        /// <summary>
        /// The current TidsperiodeDiagnose must already hold a MedisinskDiagnose. A null one throws
        /// NullReferenceException on the first field read.
        /// </summary>
        public void GetMedisinskDiagnose(out bool? hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk, out string diagnoseBeskrivelse)
        {
            hovedDiagnose = null; // En medisinsk diagnose er obligatorisk for InfoMedisinskDiagnose-klassen, derfor nullable siden man vil at nullstillingen skal være dynamisk ved kall og ikke en default-verdi.

            // The single diagnosis is read from TidsperiodeDiagnose. GetNextMedisinskDiagnose
            // below covers parents with a collection.
            var parent = GetTarget<TidsperiodeDiagnose>();
            var medisinskDiagnose = parent.__MedisinskDiagnose;
            diagnoseBeskrivelse = medisinskDiagnose.__DiagnoseBeskrivelse;
            diagnoseKode = MessageHandlerTargetingBase.GetCVValue(medisinskDiagnose.__Diagnosekode);
            diagnoseKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(medisinskDiagnose.__Diagnosekode);

            // hovedDiagnose stays null unless the flag is set, so "not stated" differs from false.
            if (medisinskDiagnose.__HoveddiagnoseSpecified)
            {
                hovedDiagnose = medisinskDiagnose.__Hoveddiagnose;
            }
        }

        /// <summary>
        /// Walks the MedisinskDiagnose collection of the current parent. It returns false with all
        /// outputs null when the collection is exhausted.
        /// </summary>
        public bool GetNextMedisinskDiagnose(out bool? hovedDiagnose, out string diagnoseKode, out string diagnoseKodeverk, out string diagnoseBeskrivelse)
        {
            diagnoseBeskrivelse = null;
            diagnoseKode = null;
            hovedDiagnose = null;  // En medisinsk diagnose er obligatorisk for InfoMedisinskDiagnose-klassen, derfor nullable siden man vil at nullstillingen skal være dynamisk ved kall og ikke en default-verdi.
            diagnoseKodeverk = null;
            var parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
            var enumeration = parent.MedisinskDiagnoseEnum;

            var medisinskDiagnose = GetNext<MedisinskDiagnose>(parent.MedisinskDiagnoseCollection, ref enumeration);

            if (medisinskDiagnose == null)
                return false;

            diagnoseBeskrivelse = medisinskDiagnose.__DiagnoseBeskrivelse;
            diagnoseKode = MessageHandlerTargetingBase.GetCVValue(medisinskDiagnose.__Diagnosekode);
            diagnoseKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(medisinskDiagnose.__Diagnosekode);

            if (medisinskDiagnose.__HoveddiagnoseSpecified)
            {
                hovedDiagnose = medisinskDiagnose.__Hoveddiagnose;
            }

            return true;
        }

        /// <summary>
        /// Places the new diagnosis by context. If GetNonMandatoryTarget finds a
        /// TidsperiodeDiagnose, it replaces that object's single diagnosis; otherwise it is
        /// appended to the current collection parent. Nothing is pushed.
        /// </summary>
        public void AddMedisinskDiagnose(bool? hovedDiagnose, string diagnoseKode, string diagnoseKodeverk, string diagnoseBeskrivelse)
        {
            var medisinskDiagnose = new MedisinskDiagnose();
            if (hovedDiagnose != null)
            {
                medisinskDiagnose.__Hoveddiagnose = hovedDiagnose.Value;
                medisinskDiagnose.__HoveddiagnoseSpecified = true;
            }
            // The caller supplies the code system, so any diagnosis code list can be used.
            medisinskDiagnose.__Diagnosekode = GetCV(diagnoseKodeverk, diagnoseKode);
            medisinskDiagnose.__DiagnoseBeskrivelse = diagnoseBeskrivelse;

            // Finn kontainer for MedisinskDiagnose:
            var infoMedisinskDiagnose = GetNonMandatoryTarget<TidsperiodeDiagnose>();
            if (infoMedisinskDiagnose != null)
            {
                infoMedisinskDiagnose.__MedisinskDiagnose = medisinskDiagnose;
            }
            else
            {
                // For klassene InfoMedisinskDiagnoseBase og TidsperiodeDiagnoseBase finnes begge MedisinskDiagnose og MedisinskDiagnoseCollection
                var parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
                // The collection is created on the first add, so an empty message section never
                // holds an empty list.
                if (parent.MedisinskDiagnoseCollection == null)
                {
                    parent.MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();
                }
                parent.MedisinskDiagnoseCollection.Add(medisinskDiagnose);
            }
        }

        /// <summary>
        /// Places the diagnosis exactly as AddMedisinskDiagnose does. It builds the CV by hand so
        /// it can carry a display name, and expands the code system with MessageCode.GetFullOID.
        /// </summary>
        public void AddDiagnosisWithCodeDescription(bool? hovedDiagnose, string diagnoseKode, string diagnoseKodeBeskrivelse, string diagnoseKodeverk, string diagnoseBeskrivelse)
        {
            // DN holds the code's description text, separate from the free-text
            // diagnoseBeskrivelse on the diagnosis itself.
            var diagnosekode = new CV() {__DN = diagnoseKodeBeskrivelse, __V = diagnoseKode, __S = MessageCode.GetFullOID(diagnoseKodeverk)};
            var medisinskDiagnose = new MedisinskDiagnose() { __Diagnosekode = diagnosekode, __DiagnoseBeskrivelse = diagnoseBeskrivelse};
            if (hovedDiagnose != null)
            {
                medisinskDiagnose.__Hoveddiagnose = hovedDiagnose.Value;
                medisinskDiagnose.__HoveddiagnoseSpecified = true;
            }

            // Finn kontainer for MedisinskDiagnose:
            var infoMedisinskDiagnose = GetNonMandatoryTarget<TidsperiodeDiagnose>();
            if (infoMedisinskDiagnose != null)
            {
                infoMedisinskDiagnose.__MedisinskDiagnose = medisinskDiagnose;
            }
            else
            {
                // For klassene InfoMedisinskDiagnoseBase og TidsperiodeDiagnoseBase finnes begge MedisinskDiagnose og MedisinskDiagnoseCollection
                var parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
                if (parent.MedisinskDiagnoseCollection == null)
                {
                    parent.MedisinskDiagnoseCollection = new MedisinskDiagnoseCollection();
                }
                parent.MedisinskDiagnoseCollection.Add(medisinskDiagnose);
            }
        }
        #endregion

        #region MedisinskfagligeOpplysninger

        /// <summary>
        /// Pushes the single MedisinskfagligeOpplysninger of the current parent, which the blood
        /// type and previous-illness methods then read through GetTarget.
        /// </summary>
        public bool TargetMedisinskfagligeOpplysninger()
        {
            var medisinskfagligeOpplysninger = GetTarget<IMedisinskfagligeOpplysningerParent>().MedisinskfagligeOpplysninger;
            return PushTarget(medisinskfagligeOpplysninger);
        }

        #endregion

        #region MedisinskfagligeOpplysninger / RegistrertBlodtype
        /// <summary>
        /// The current target must be MedisinskfagligeOpplysninger and must already hold a
        /// RegistrertBlodtype; a null one throws when its fields are read.
        /// </summary>
        public void GetRegistrertBlodtype(out string blodtype, out string rhesusgruppe, out string merknad)
        {
            var medisinskfagligeOpplysninger = GetTarget<MedisinskfagligeOpplysninger>();
            var registrertBlodtype = medisinskfagligeOpplysninger.__RegistrertBlodtype;
            
            blodtype          = MessageHandlerTargetingBase.GetCSValue(registrertBlodtype.__Blodtype);
            rhesusgruppe      = MessageHandlerTargetingBase.GetCSValue(registrertBlodtype.__Rhesusgruppe);
            merknad           = registrertBlodtype.__Merknad;
        }

        /// <summary>
        /// Replaces any existing blood type. Blood group and rhesus group use KITH lists 9160 and
        /// 9161.
        /// </summary>
        public void AddRegistrertBlodtype(string blodtype, string rhesusgruppe, string merknad)
        {
            var medisinskfagligeOpplysninger = GetTarget<MedisinskfagligeOpplysninger>();
            var registrertBlodtype = new RegistrertBlodtype();

            registrertBlodtype.__Blodtype = GetCS(MessageCode.KithCode.code_9160_Blodtype, blodtype);
            registrertBlodtype.__Rhesusgruppe = GetCS(MessageCode.KithCode.code_9161_Rhesusgruppe, rhesusgruppe);
            registrertBlodtype.__Merknad = merknad;

            medisinskfagligeOpplysninger.__RegistrertBlodtype = registrertBlodtype;
        }
        #endregion

        #region MedisinskfagligeOpplysninger / InfoTidligereSykdommer
        
        /// <summary>
        /// Steps out of a previous InfoTidligereSykdommer, then passes the collection and its
        /// enumeration state to CollectionHelper.GetEnumerator before TargetNext advances.
        /// </summary>
        public bool TargetNextInfoTidligereSykdommer()
        {
            StepOutIfCurrentTargetTypeOf<InfoTidligereSykdommer>();
            var parent = GetTarget<MedisinskfagligeOpplysninger>();
            var enumeration = parent.InfoTidligereSykdommerEnum;
            CollectionHelper.GetEnumerator(parent.__InfoTidligereSykdommerCollection, ref enumeration);

            return TargetNext(parent.__InfoTidligereSykdommerCollection, ref enumeration);
        }
        /// <summary>
        /// The collection field is passed by ref to InitCollection before the add. The new entry is
        /// appended empty and pushed, ready for AddTidligereSykdomFragment.
        /// </summary>
        public void AddInfoTidligereSykdommerTarget()
        {
            var parent = GetTarget<MedisinskfagligeOpplysninger>();
            CollectionHelper.InitCollection(ref parent.__InfoTidligereSykdommerCollection);
            var tidligereSykdom = new InfoTidligereSykdommer();
            parent.__InfoTidligereSykdommerCollection.Add(tidligereSykdom);
            PushTarget(tidligereSykdom);
        }


        /// <summary>
        /// The current InfoTidligereSykdommer must hold a fragment; its diagnosis code is split
        /// into value and code system.
        /// </summary>
        public void GetTidligereSykdomFragment(out bool funksjonshemmingKroniskSykdom, out string tidligereSykdom, out string diagnoseKode, out string diagnoseKodeverk)
        {
            var infoTidligereSykdommer = GetTarget<InfoTidligereSykdommer>();
            var tidligereSykdomFragment = infoTidligereSykdommer.__TidligereSykdomFragment;
            
            diagnoseKode = MessageHandlerTargetingBase.GetCVValue(tidligereSykdomFragment.__Diagnosekode);
            diagnoseKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(tidligereSykdomFragment.__Diagnosekode);
            tidligereSykdom = tidligereSykdomFragment.__TidligereSykdom;
            funksjonshemmingKroniskSykdom = tidligereSykdomFragment.__FunksjonshemmingKroniskSykdom;
        }

        /// <summary>
        /// Replaces the fragment of the current InfoTidligereSykdommer. The chronic-illness flag is
        /// always marked as set, so false is written.
        /// </summary>
        public void AddTidligereSykdomFragment(bool funksjonshemmingKroniskSykdom, string tidligereSykdom, string diagnosekode, string diagnosekodeverk)
        {
            var infoTidligereSykdommer = GetTarget<InfoTidligereSykdommer>();
            var tidligereSykdomFragment = new TidligereSykdomFragment();
            tidligereSykdomFragment.__Diagnosekode = GetCV(diagnosekodeverk, diagnosekode);
            tidligereSykdomFragment.__TidligereSykdom = tidligereSykdom;
            tidligereSykdomFragment.__FunksjonshemmingKroniskSykdom = funksjonshemmingKroniskSykdom;
            tidligereSykdomFragment.__FunksjonshemmingKroniskSykdomSpecified = true;

            infoTidligereSykdommer.__TidligereSykdomFragment = tidligereSykdomFragment;
        }
        #endregion
        

        #region Overføring / EPJ/Epikrise / EPJJournalnotat

        /// <summary>
        /// Journal text calls go unchanged to the journal-note helper, which shares this handler's
        /// TargetStack.
        /// </summary>
        public void AddJournaltekst(string overskriftskode, string overskriftskodeKodeverk, string notat, string merknad)
        {
            EpjJournalnotatHandler.AddJournaltekst(overskriftskode, overskriftskodeKodeverk, notat, merknad);
        }

        /// <summary>
        /// Passes the four out parameters straight through to the journal-note helper's method of
        /// the same name.
        /// </summary>
        public void GtalsaNixtekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            EpjJournalnotatHandler.GtalsaNixtekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
        }

        /// <summary>
        /// The helper decides when the sequence ends; its bool is returned unchanged.
        /// </summary>
        public bool GetNextJournaltekst(out string overskriftskode, out string overskriftskodeKodeverk, out string notat, out string merknad)
        {
            return EpjJournalnotatHandler.GetNextJournaltekst(out overskriftskode, out overskriftskodeKodeverk, out notat, out merknad);
        }
        #endregion
        #region CommonEPJPlo / MetaInfo
        /// <summary>
        /// Goes through EpjMessageHandler, a different EPJLegemiddelHandler instance from the one
        /// the medication methods use.
        /// </summary>
        public void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype,
            out informasjonskategori? informasjonskategori, out string komponentId, out string referanseViktigTilleggsinfo)
        {
            EpjMessageHandler.GetMetaInfo(out basiskomponenttype, out komponenttype, out informasjonskategori,
                out komponentId, out referanseViktigTilleggsinfo);
        }
        /// <summary>
        /// Forwards both identifiers to the MetaInfo helper.
        /// </summary>
        public void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo)
        {
            EpjMessageHandler.AddMetaInfo(komponentId, referanseViktigTilleggsinfo);
        }
        /// <summary>
        /// The overload without komponentId forwards to the helper's one-argument AddMetaInfo.
        /// </summary>
        public void AddMetaInfo(string referanseViktigTilleggsinfo)
        {
            EpjMessageHandler.AddMetaInfo(referanseViktigTilleggsinfo);
        }
        #endregion

        #region Overføring / EPJ/Epikrise/Varsel / EPJCave

        /// <summary>
        /// Every cave method in this region forwards to EpjCaveHandler unchanged, so cave targets
        /// are pushed on the shared stack by that helper.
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
        /// The returned string is whatever the cave helper returns for the new case header.
        /// </summary>
        public string AddSakshodeCaveTarget()
        {
            return EpjCaveHandler.AddSakshodeCaveTarget();
        }
        /// <summary>
        /// As above, the string comes back from the cave helper unchanged.
        /// </summary>
        public string AddAllerginotatTarget()
        {
            return EpjCaveHandler.AddAllerginotatTarget();
        }
        /// <summary>
        /// Returns the helper's bool, which drives the caller's loop over cave keywords.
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
        /// Advances over allergy notes through the cave helper.
        /// </summary>
        public bool TargetNextAllerginotat()
        {
            return EpjCaveHandler.TargetNextAllerginotat();
        }
        public void GetAllergi(
            out bool hensynVedForskrivning,
            out bool hensynMatDrikke,
            out bool kontaktallergi,
            out bool pollenInnsektstikk,
            out string allergiskMot,
            out string virkestoffLegemiddel,
            out string virkestoffLegemiddelKodeverk,
            out string kodeAnnetStoff,
            out string kodeAnnetStoffKodeverk,
            out string anafylaktiskeReaksjoner)
        {
            // The caller gets the drug code and code system but no display name, even though
            // AddAllergi accepts one.
            EpjCaveHandler.GetAllergi(out hensynVedForskrivning, out hensynMatDrikke, out kontaktallergi, out pollenInnsektstikk, out allergiskMot,
                out virkestoffLegemiddel, out virkestoffLegemiddelKodeverk,
                out kodeAnnetStoff, out kodeAnnetStoffKodeverk, out anafylaktiskeReaksjoner);
            
        }

        public void AddAllergi(
            bool hensynVedForskrivning,
            bool hensynMatDrikke,
            bool kontaktallergi,
            bool pollenInnsektstikk,
            string allergiskMot,
            string virkestoffLegemiddelKode,
            string virkestoffLegemiddelKodeverk,
            string virkestoffLegemiddelDN,
            string kodeAnnetStoff,
            string kodeAnnetStoffKodeverk,
            string anafylaktiskeReaksjoner)
        {
            // Forwards all eleven values in the same order, including the display name
            // virkestoffLegemiddelDN.
            EpjCaveHandler.AddAllergi(hensynVedForskrivning, hensynMatDrikke, kontaktallergi, pollenInnsektstikk, allergiskMot, virkestoffLegemiddelKode,
                virkestoffLegemiddelKodeverk, virkestoffLegemiddelDN, kodeAnnetStoff, kodeAnnetStoffKodeverk, anafylaktiskeReaksjoner);
        }
        #endregion

        #region Overføring / EPJ/Epikrise/Notater / EPJJournalnotat

        /// <summary>
        /// Note targets are handled by the journal-note helper; this class only forwards.
        /// </summary>
        public void TargetNotater()
        {
            EpjJournalnotatHandler.TargetNotater();
        }
        public string AddNotaterTarget()
        {
            // The string comes back unchanged from the journal-note helper.
            return EpjJournalnotatHandler.AddNotaterTarget();
        }
        public bool TargetNextGenereltJournalnotat()
        {
            // Advances over general journal notes through the helper and returns its bool.
            return EpjJournalnotatHandler.TargetNextGenereltJournalnotat();
        }
        public string AddGenereltJournalnotatTarget()
        {
            return EpjJournalnotatHandler.AddGenereltJournalnotatTarget();
        }
        #endregion
        #region Overføring / OverforingIPLOS / OverforingIPLOS / OverforingMedisinskeOpplysninger / MedisinskfagligeOpplysninger
        /// <summary>
        /// Does not walk a collection. It steps out of any current MedisinskfagligeOpplysninger and
        /// pushes the single one held by the current OverforingMedisinskeOpplysninger.
        /// </summary>
        public bool TargetNextMedisinskfagligeOpplysninger()
        {
            StepOutIfCurrentTargetTypeOf<MedisinskfagligeOpplysninger>();
            var parent = GetTarget<OverforingMedisinskeOpplysninger>();

            var medisinskfagligeOppysninger = parent.__MedisinskfagligeOpplysninger;
            return PushTarget(medisinskfagligeOppysninger);
        }
        /// <summary>
        /// Replaces any existing InfoAndreViktigeOpplysninger on the parent and pushes the new one.
        /// </summary>
        public void AddInfoAndreViktigeOpplysningerTarget()
        {
            var parent = GetTarget<IInfoAndreViktigeOpplysningerParent>();
            var infoAndreViktigeOpplysninger = new InfoAndreViktigeOpplysninger();
            
            parent.InfoAndreViktigeOpplysninger = infoAndreViktigeOpplysninger;
            PushTarget(infoAndreViktigeOpplysninger);
        }
        /// <summary>
        /// Pushes the parent's existing InfoAndreViktigeOpplysninger and returns PushTarget's
        /// result.
        /// </summary>
        public bool TargetInfoAndreViktigeOpplysninger()
        {
            var infoAndreViktigeOpplysninger = GetTarget<IInfoAndreViktigeOpplysningerParent>().InfoAndreViktigeOpplysninger;
            return PushTarget(infoAndreViktigeOpplysninger);
        }
        #endregion

        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon


        /// <summary>
        /// Pushes the single Sykepleierdokumentasjon of the current parent. Most
        /// nursing-documentation methods below need it, or one of its children, as the target.
        /// </summary>
        public bool TargetSykepleierdokumentasjon()
        {
            var sykepleierdokumentasjon = GetTarget<ISykepleierdokumentasjonParent>().Sykepleierdokumentasjon;
            return PushTarget(sykepleierdokumentasjon);
        }
        


        /// <summary>
        /// Replaces the parent's Sykepleierdokumentasjon with an empty one and pushes it, so the
        /// nursing sections can be added beneath it.
        /// </summary>
        public void AddSykepleierdokumentasjonTarget()
        {
            var parent = GetTarget<ISykepleierdokumentasjonParent>();
            var sykepleierdokumentasjon = new Sykepleierdokumentasjon();
            
            parent.Sykepleierdokumentasjon = sykepleierdokumentasjon;
            PushTarget(sykepleierdokumentasjon);
        }
        #endregion

        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoFraSykepleier
        /// <summary>
        /// Requires Sykepleierdokumentasjon as the current target. It replaces any
        /// InfoFraSykepleier there and pushes the new one.
        /// </summary>
        public void AddInfoFraSykepleierTarget()
        {
            var parent = GetTarget<Sykepleierdokumentasjon>();
            var infoFraSykepleier = new InfoFraSykepleier();
            parent.__InfoFraSykepleier = infoFraSykepleier;
            PushTarget(infoFraSykepleier);
        }

        /// <summary>
        /// Pushes the InfoFraSykepleier already held by the current Sykepleierdokumentasjon.
        /// </summary>
        public bool TargetInfoFraSykepleier()
        {
            var infoFraSykepleier = GetTarget<Sykepleierdokumentasjon>().__InfoFraSykepleier;
            return PushTarget(infoFraSykepleier);
        }
        #endregion

        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / Tilstandsvurde / InfoAvtaleOmLegemiddeladm

        /// <summary>
        /// Replaces the InfoAvtaleOmLegemiddeladm of the current Sykepleierdokumentasjon and pushes
        /// it, ready for AddAvtaleOmAdmLegemidlerTarget.
        /// </summary>
        public void AddInfoAvtaleOmLegemiddeladmTarget()
        {
            var parent = GetTarget<Sykepleierdokumentasjon>();
            var infoAvtaleOmLegemiddeladm = new InfoAvtaleOmLegemiddeladm();
            parent.__InfoAvtaleOmLegemiddeladm = infoAvtaleOmLegemiddeladm;
            PushTarget(infoAvtaleOmLegemiddeladm);
        }
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoFraSykepleier / OpplysningerRelevantOppfolging
      

        /// <summary>
        /// Returns false with all outputs null when the current InfoFraSykepleier has nothing. When
        /// present, each bool is still null if its Specified flag is unset.
        /// </summary>
        public bool GetOpplysningerRelevantOppfolging(out bool? bandasjemateriellEngangsutstyr, out bool? hjelpLegemiddeladm,
            out string endringFunksjonsnivaa, 
            out string merknadTilBandasjemateriell,
            out string merknadTilLegemiddeladministrering)
        {
            
            endringFunksjonsnivaa = null;
            hjelpLegemiddeladm = null;
            bandasjemateriellEngangsutstyr = null;
            merknadTilBandasjemateriell = null;
            merknadTilLegemiddeladministrering = null;
            var infoFraSykepleier = GetTarget<InfoFraSykepleier>();
            if (infoFraSykepleier.__OpplysningerRelevantOppfolging != null)
            {
                endringFunksjonsnivaa = infoFraSykepleier.__OpplysningerRelevantOppfolging.__EndringFunksjonsnivaa;

                if (infoFraSykepleier.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladmSpecified)
                {
                    hjelpLegemiddeladm = infoFraSykepleier.__OpplysningerRelevantOppfolging.__HjelpLegemiddeladm;
                }

                if (infoFraSykepleier.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyrSpecified)
                {
                    bandasjemateriellEngangsutstyr = infoFraSykepleier.__OpplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyr;
                }
                merknadTilBandasjemateriell = infoFraSykepleier.__OpplysningerRelevantOppfolging.__MerknadTilBandasjemateriell;

                merknadTilLegemiddeladministrering = infoFraSykepleier.__OpplysningerRelevantOppfolging.__MerknadTilLegemiddeladministrering;

                return true;
            }

            return false;
        }

        /// <summary>
        /// Builds the object before it looks up InfoFraSykepleier, replaces any previous one and
        /// does not push.
        /// </summary>
        public void AddOpplysningerRelevantOppfolging(bool? bandasjemateriellEngangsutstyr, bool? hjelpLegemiddeladm,
            string endringFunksjonsnivaa, 
            string merknadTilBandasjemateriell,
            string merknadTilLegemiddeladministrering)
        {
            var opplysningerRelevantOppfolging = new OpplysningerRelevantOppfolging();

            // Null leaves a flag unset; for example, hjelpLegemiddeladm false is written, but null
            // is omitted.
            if (bandasjemateriellEngangsutstyr != null)
            {
                opplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyr = bandasjemateriellEngangsutstyr.Value;
                opplysningerRelevantOppfolging.__BandasjemateriellEngangsutstyrSpecified = true;
            }

            if (hjelpLegemiddeladm != null)
            {
                opplysningerRelevantOppfolging.__HjelpLegemiddeladm = hjelpLegemiddeladm.Value;
                opplysningerRelevantOppfolging.__HjelpLegemiddeladmSpecified = true;
            }

            opplysningerRelevantOppfolging.__EndringFunksjonsnivaa = endringFunksjonsnivaa;
            opplysningerRelevantOppfolging.__MerknadTilBandasjemateriell = merknadTilBandasjemateriell;
            opplysningerRelevantOppfolging.__MerknadTilLegemiddeladministrering = merknadTilLegemiddeladministrering;

            var infoFraSykepleier = GetTarget<InfoFraSykepleier>();
            infoFraSykepleier.__OpplysningerRelevantOppfolging = opplysningerRelevantOppfolging;
        }

        #endregion

        #region LegemiddelAdministrert
        /// <summary>
        /// Every method in this region forwards to EpjLegemiddelHandler, which shares this
        /// handler's TargetStack.
        /// </summary>
        public bool TargetLegemidlerAdministrertVedOverforing()
        {
            return EpjLegemiddelHandler.TargetLegemidlerAdministrertVedOverforing();
        }

        public bool TargetNextLegemidlerAdministrertVedOverforing()
        {
            return EpjLegemiddelHandler.TargetNextLegemidlerAdministrertVedOverforing();
        }

        /// <summary>
        /// The two flags tell the caller which administration branches exist before it walks them.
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
            return EpjLegemiddelHandler.AddLegemidlerAdministrertVedOverforingTarget();
        }


        /// <summary>
        /// admStart is a plain DateTime while admSlutt is nullable, matching the helper's
        /// signature.
        /// </summary>
        public void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt, out string admStatus)
        {
            EpjLegemiddelHandler.GetAdmAvHelsepersonell(out admEnkeltdoseValue, out admEnkeltdoseUnit, out admStart, out admSlutt, out admStatus);
        }


        /// <summary>
        /// Forwards the dose, unit, times and status to the helper, which creates the entry.
        /// </summary>
        public void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt, string admStatus)
        {
            
            EpjLegemiddelHandler.AddAdmAvHelsepersonellTarget(admEnkeltdoseValue, admEnkeltdoseUnit, admStart, admSlutt, admStatus);
        }


        /// <summary>
        /// Returns the helper's bool, with kvantum filled by the helper.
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



        /// <summary>
        /// Same shape as GetAdmAvHelsepersonell but without a status.
        /// </summary>
        public void GetEgenadministrering(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt)
        {
            EpjLegemiddelHandler.GetEgenadministrering(out admEnkeltdoseValue, out admEnkeltdoseUnit, out admStart, out admSlutt);
        }

        public void AddEgenadministreringTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt)
        {
            EpjLegemiddelHandler.AddEgenadministreringTarget(admEnkeltdoseValue, admEnkeltdoseUnit, admStart, admSlutt);
        }
        /// <summary>
        /// The helper reports the end of the sequence through its bool.
        /// </summary>
        public bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser)
        {
            return EpjLegemiddelHandler.GetNextUtlevertLegemiddel(out AntEnkeltdoser);
        }
        /// <summary>
        /// Forwards the number of single doses to the helper unchanged.
        /// </summary>
        public void AddNextUtlevertLegemiddel(string AntEnkeltdoser)
        {
            EpjLegemiddelHandler.AddNextUtlevertLegemiddel(AntEnkeltdoser);
        }
        #endregion


        /// <summary>
        /// Pushes the InfoAvtaleOmLegemiddeladm held by any parent that implements the single-child
        /// interface.
        /// </summary>
        public bool TargetInfoAvtaleOmLegemiddeladm()
        {
            var infoAvtaleOmLegemiddeladm = GetTarget<IInfoAvtaleOmLegemiddeladmParent>().InfoAvtaleOmLegemiddeladm;
            return PushTarget(infoAvtaleOmLegemiddeladm);
        }

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoAvtaleOmLegemiddeladm / AvtaleOmAdmLegemidler

        /// <summary>
        /// Pushes the agreement held by the current InfoAvtaleOmLegemiddeladm. Unlike most Target*
        /// methods, it returns nothing.
        /// </summary>
        public void TargetAvtaleOmAdmLegemidler()
        {
            var avtaleOmAdmLegemidler = GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler;
            PushTarget(avtaleOmAdmLegemidler);
        }
        /// <summary>
        /// Returns false with both flags false and merknad null when no agreement exists. When one
        /// exists, an unset flag also reads false.
        /// </summary>
        public bool GetAvtaleOmAdmLegemidler(out bool avtaleAdmLegemidler, out bool avtaleAdmMultidose, out string merknad)
        {
            avtaleAdmMultidose = false;
            avtaleAdmLegemidler = false;
            merknad = null;
            var avtaleOmAdmLegemidler = GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler;
            if (avtaleOmAdmLegemidler != null)
            {
                if (avtaleOmAdmLegemidler.__AvtaleAdmLegemidlerSpecified)
                {
                    avtaleAdmLegemidler = avtaleOmAdmLegemidler.__AvtaleAdmLegemidler;
                }

                if (avtaleOmAdmLegemidler.__AvtaleAdmMultidoseSpecified)
                {
                    avtaleAdmMultidose = avtaleOmAdmLegemidler.__AvtaleAdmMultidose;
                }
                merknad = avtaleOmAdmLegemidler.__Merknad;
            }
            return (avtaleOmAdmLegemidler != null);
        }
        /// <summary>
        /// Both flags are always marked as set, so false is written explicitly. The agreement
        /// replaces any earlier one and is pushed for AddAdmInstrukserTarget.
        /// </summary>
        public void AddAvtaleOmAdmLegemidlerTarget(bool avtaleAdmLegemidler, bool avtaleAdmMultidose, string merknad)
        {
            var avtaleOmAdmLegemidler = new AvtaleOmAdmLegemidler();

            avtaleOmAdmLegemidler.__AvtaleAdmLegemidler = avtaleAdmLegemidler;
            avtaleOmAdmLegemidler.__AvtaleAdmLegemidlerSpecified = true;
            avtaleOmAdmLegemidler.__AvtaleAdmMultidose = avtaleAdmMultidose;
            avtaleOmAdmLegemidler.__AvtaleAdmMultidoseSpecified = true;
            avtaleOmAdmLegemidler.__Merknad = merknad;

            GetTarget<InfoAvtaleOmLegemiddeladm>().__AvtaleOmAdmLegemidler = avtaleOmAdmLegemidler;

            PushTarget(avtaleOmAdmLegemidler);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoAvtaleOmLegemiddeladm / AvtaleOmAdmLegemidler / Adm-instrukser

        /// <summary>
        /// Pushes the AdmInstrukser of the current AvtaleOmAdmLegemidler and returns PushTarget's
        /// result.
        /// </summary>
        public bool TargetAdmInstrukser()
        {
            var admInstrukser = GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser;
            return PushTarget(admInstrukser);
        }


        /// <summary>
        /// Reads from the parent AvtaleOmAdmLegemidler, not from a pushed AdmInstrukser.
        /// utleveringsform stays null when there are no instructions.
        /// </summary>
        public void GetAdmInstrukser(out string utleveringsform)
        {
            utleveringsform = null;
            var admInstrukser = GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser;
            if (admInstrukser != null)
            {
                utleveringsform = MessageHandlerTargetingBase.GetCSValue(admInstrukser.__Utleveringsform);
            }
        }


        /// <summary>
        /// The dispensing form is coded with list 9135. The instructions replace earlier ones and
        /// are pushed so special measures can be added.
        /// </summary>
        public void AddAdmInstrukserTarget(string utleveringsform)
        {
            var admInstrukser = new AdmInstrukser();

            admInstrukser.__Utleveringsform = GetCS(MessageCode.KithCode.code_9135_LegemiddelUtleveringsform, utleveringsform);

            GetTarget<AvtaleOmAdmLegemidler>().__AdmInstrukser = admInstrukser;

            PushTarget(admInstrukser);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoAvtaleOmLegemiddeladm / AvtaleOmAdmLegemidler / Adm-instrukser / Særskilte_tiltak

        /// <summary>
        /// Walks the CS collection of the current AdmInstrukser. Each step yields the code value,
        /// and true means a value was found.
        /// </summary>
        public bool GetNextSarskilteTiltak(out string sarskilTiltak)
        {
            var admInstrukser = GetTarget<AdmInstrukser>();
            var enumeration = admInstrukser.SarskilteTiltakEnum;

            var cs = GetNext<CS>(admInstrukser.__SarskilteTiltakCollection, ref enumeration);
            sarskilTiltak = MessageHandlerTargetingBase.GetCSValue(cs);
            return sarskilTiltak != null;
        }
        /// <summary>
        /// The measure is coded with list 9136 before the target is looked up. The CSCollection is
        /// created on the first add.
        /// </summary>
        public void AddNextSarskilteTiltak(string sarskilTiltak)
        {
            var cs = GetCS(MessageCode.KithCode.code_9136_SarskilteTiltak, sarskilTiltak);

            var admInstrukser = GetTarget<AdmInstrukser>();

            if (admInstrukser.__SarskilteTiltakCollection == null)
            {
                admInstrukser.__SarskilteTiltakCollection = new CSCollection();
            }

            admInstrukser.__SarskilteTiltakCollection.Add(cs);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / AnbefaltVidereTiltak  / Tiltaksbeskrivelse

        /// <summary>
        /// Pushes the single Tiltaksbeskrivelse of the current parent.
        /// </summary>
        public bool TargetTiltaksbeskrivelse()
        {
            var tiltaksbeskivelse = GetTarget<ITiltaksbeskrivelseParent>().Tiltaksbeskrivelse;
            return PushTarget(tiltaksbeskivelse);
        }

        /// <summary>
        /// Steps out of a previous Tiltaksbeskrivelse, then advances over the collection parent's
        /// list.
        /// </summary>
        public bool TargetNextTiltaksbeskrivelse()
        {
            StepOutIfCurrentTargetTypeOf<Tiltaksbeskrivelse>();
            var parent = GetTarget<ITiltaksbeskrivelseCollectionParent>();
            var enumeration = parent.TiltaksbeskrivelseEnum;
            return TargetNext(parent.TiltaksbeskrivelseCollection, ref enumeration);
        }

        /// <summary>
        /// The evaluation time is null unless its Specified flag is set, and the staff category
        /// comes back as a plain code value.
        /// </summary>
        public void GetTiltaksbeskrivelse(out string intervensjonTiltaksbeskrivelse, out string KategoriHelsepersonell, out DateTime? evalueringsTidspunkt, out string merknad)
        {
            evalueringsTidspunkt = null;
            var tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
            merknad = tiltaksbeskrivelse.__Merknad;
            if (tiltaksbeskrivelse.__EvalueringTidspunktSpecified)
            {
                evalueringsTidspunkt = tiltaksbeskrivelse.__EvalueringTidspunkt;
            }
            KategoriHelsepersonell = MessageHandlerTargetingBase.GetCSValue(tiltaksbeskrivelse.__KategoriHelsepersonell);
            intervensjonTiltaksbeskrivelse = tiltaksbeskrivelse.__IntervensjonTiltakBeskrivelse;
        }

        /// <summary>
        /// Builds the measure first, then places it by the shape of the current target. A single
        /// parent gets it assigned, a collection parent gets it appended, and anything else throws.
        /// The new measure is always pushed.
        /// </summary>
        public void AddTiltaksbeskrivelseTarget(string intervensjonTiltaksbeskrivelse, string kategoriHelsepersonell, DateTime? evalueringsTidspunk, string merknad)
        {
            var tiltaksbeskrivelse = new Tiltaksbeskrivelse();
            tiltaksbeskrivelse.__IntervensjonTiltakBeskrivelse = intervensjonTiltaksbeskrivelse;
            // The staff category is coded with list 9060, the same list used by the assessment and
            // goal methods.
            tiltaksbeskrivelse.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);
            if (evalueringsTidspunk != null)
            {
                tiltaksbeskrivelse.__EvalueringTidspunkt = evalueringsTidspunk.Value;
                tiltaksbeskrivelse.__EvalueringTidspunktSpecified = true;
            }
            tiltaksbeskrivelse.__Merknad = merknad;

            var parent = GetTarget();
            if (parent is ITiltaksbeskrivelseParent)
            {
                ((ITiltaksbeskrivelseParent)parent).Tiltaksbeskrivelse = tiltaksbeskrivelse;
            }
            else if (parent is ITiltaksbeskrivelseCollectionParent)
            {
                var collectionParent = (ITiltaksbeskrivelseCollectionParent)parent;
                if (collectionParent.TiltaksbeskrivelseCollection == null)
                {
                    collectionParent.TiltaksbeskrivelseCollection = new TiltaksbeskrivelseCollection();
                }
                collectionParent.TiltaksbeskrivelseCollection.Add(tiltaksbeskrivelse);

            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(ITiltaksbeskrivelseParent),
                    typeof(ITiltaksbeskrivelseCollectionParent));
            }
            PushTarget(tiltaksbeskrivelse);
        }

        /// <summary>
        /// Walks the code collection of the current Tiltaksbeskrivelse and returns false once
        /// GetNext yields null.
        /// </summary>
        public bool GetNextIntervensjonTiltakKode(out string intervensjonTiltakKode)
        {
            var parent = GetTarget<Tiltaksbeskrivelse>();
            var enumeration = parent.IntervensjonTiltakKodeEnum;
            var cs = GetNext<CS>(parent.__IntervensjonTiltakKodeCollection, ref enumeration);
            intervensjonTiltakKode = MessageHandlerTargetingBase.GetCSValue(cs);
            return cs != null;
        }

        /// <summary>
        /// Codes the value with list 9132 and appends it to a CVCollection that is created on first
        /// use.
        /// </summary>
        public void AddIntervensjonTiltakKode(string intervensjonTiltakKode)
        {
            var cv = GetCV(MessageCode.KithCode.code_9132_OppgaverVedLegemiddeladministrering, intervensjonTiltakKode);
            var tiltaksbeskrivelse = GetTarget<Tiltaksbeskrivelse>();
            if (tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection == null)
            {
                tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection = new CVCollection();
            }
            tiltaksbeskrivelse.__IntervensjonTiltakKodeCollection.Add(cv);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / AnbefaltVidereTiltak  / Tiltaksbeskrivelse / Gjennomforing

        /// <summary>
        /// Outputs start as null. When an item is found, each nullable value is filled only if its
        /// Specified flag is set.
        /// </summary>
        public bool GetNextGjennomforingAvTiltak(out DateTime? utforingsTidspunkt, out bool? tiltakKanTermineres, out string merknad)
        {
            tiltakKanTermineres = null;
            utforingsTidspunkt = null;
            merknad = null;

            var parent = GetTarget<Tiltaksbeskrivelse>();
            var enumeration = parent.GjennomforingAvTiltakEnum;

            var gjennomforingAvTiltak = GetNext<GjennomforingAvTiltak>(parent.__GjennomforingAvTiltakCollection, ref enumeration);
            if (gjennomforingAvTiltak != null)
            {

                if (gjennomforingAvTiltak.__UtfortTidspunktSpecified)
                {
                    utforingsTidspunkt = gjennomforingAvTiltak.__UtfortTidspunkt;
                }

                if (gjennomforingAvTiltak.__TiltakKanTermineresSpecified)
                {
                    tiltakKanTermineres = gjennomforingAvTiltak.__TiltakKanTermineres;
                }
                merknad = gjennomforingAvTiltak.__Merknad;
            }
            return (gjennomforingAvTiltak != null);
        }

        /// <summary>
        /// Appends an execution record to the current Tiltaksbeskrivelse without pushing it. A null
        /// argument leaves its value unset.
        /// </summary>
        public void AddGjennomforingAvTiltak(DateTime? utfortTidspunkt, bool? tiltakKanTermineres, string merknad)
        {
            var gjennomforingAvTiltak = new GjennomforingAvTiltak();
            if (utfortTidspunkt != null)
            {
                gjennomforingAvTiltak.__UtfortTidspunkt = utfortTidspunkt.Value;
                gjennomforingAvTiltak.__UtfortTidspunktSpecified = true;
            }

            if (tiltakKanTermineres != null)
            {
                gjennomforingAvTiltak.__TiltakKanTermineres = tiltakKanTermineres.Value;
                gjennomforingAvTiltak.__TiltakKanTermineresSpecified = true;
            }

            gjennomforingAvTiltak.__Merknad = merknad;

            var parent = GetTarget<Tiltaksbeskrivelse>();
            if (parent.__GjennomforingAvTiltakCollection == null)
            {
                parent.__GjennomforingAvTiltakCollection = new GjennomforingAvTiltakCollection();
            }
            parent.__GjennomforingAvTiltakCollection.Add(gjennomforingAvTiltak);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / AnbefaltVidereTiltak  / Tiltaksbeskrivelse / PlanlagtGjennomforingTiltak

        /// <summary>
        /// Pushes the PlanlagtGjennomforingTiltak of the current Tiltaksbeskrivelse so the weekday
        /// methods can use it.
        /// </summary>
        public bool TargetPlanlagtGjennomforingTiltak()
        {
            var parent = GetTarget<Tiltaksbeskrivelse>();
            return PushTarget(parent.__PlanlagtGjennomforingTiltak);
        }

        /// <summary>
        /// Always returns true. The interval value and unit come together from GetPQValue, and the
        /// dates are null unless their Specified flags are set.
        /// </summary>
        public bool GetPlanlagtGjennomforingTiltak(out DateTime? planlagtStart, out DateTime? planlagtSlutt, out string gjentakelsesIntervall, out string gjentakelsesIntervallEnhet, out bool? etterBehov)
        {
            planlagtSlutt = null;
            planlagtStart = null;
            var parent = GetTarget<PlanlagtGjennomforingTiltak>();
            etterBehov = parent.__EtterBehov;

            gjentakelsesIntervall = MessageHandlerTargetingBase.GetPQValue(parent.__GjentagelseIntervall, out gjentakelsesIntervallEnhet);

            if (parent.__PlanlagtSluttSpecified)
            {
                planlagtSlutt = parent.__PlanlagtSlutt;
            }

            if (parent.__PlanlagtStartSpecified)
            {
                planlagtStart = parent.__PlanlagtStart;
            }

            return true;
        }

        /// <summary>
        /// Replaces the plan on the current Tiltaksbeskrivelse and pushes it so weekdays can be
        /// added.
        /// </summary>
        public void AddPlanlagtGjennomforingTiltakTarget(DateTime? planlagtStart, DateTime? planlagtSlutt, string gjentakelsesIntervall, string gjentakelsesIntervallEnhet, bool? etterBehov)
        {
            var planlagtGjennomforingTiltak = new PlanlagtGjennomforingTiltak();
            if (planlagtStart != null)
            {
                planlagtGjennomforingTiltak.__PlanlagtStart = planlagtStart.Value;
                planlagtGjennomforingTiltak.__PlanlagtStartSpecified = true;
            }

            if (planlagtSlutt != null)
            {
                planlagtGjennomforingTiltak.__PlanlagtSlutt = planlagtSlutt.Value;
                planlagtGjennomforingTiltak.__PlanlagtSluttSpecified = true;
            }

            // The interval is written only when both value and unit are non-null, and the unit is
            // coded with list 9081. A value with a null unit therefore leaves the interval out.
            if (gjentakelsesIntervall != null && gjentakelsesIntervallEnhet != null)
            {
                planlagtGjennomforingTiltak.__GjentagelseIntervall = GetPQ(gjentakelsesIntervall, MessageCode.KithCode.code_9081_Tidsenhet, gjentakelsesIntervallEnhet);
            }

            if (etterBehov != null)
            {
                planlagtGjennomforingTiltak.__EtterBehov = etterBehov.Value;
                planlagtGjennomforingTiltak.__EtterBehovSpecified = true;
            }

            var parent = GetTarget<Tiltaksbeskrivelse>();
            parent.__PlanlagtGjennomforingTiltak = planlagtGjennomforingTiltak;

            PushTarget(planlagtGjennomforingTiltak);
        }

        /// <summary>
        /// Walks the weekday codes of the current plan; ukedag stays null when none is left.
        /// </summary>
        public bool GetNextFasteUkedager(out string ukedag)
        {
            ukedag = null;
            var parent = GetTarget<PlanlagtGjennomforingTiltak>();
            var enumeration = parent.FasteUkedagerEnum;
            var cs = GetNext<CS>(parent.FasteUkedagerCollection, ref enumeration);

            if (cs == null)
                return false;

            ukedag = MessageHandlerTargetingBase.GetCSValue(cs);
            return true;
        }
        /// <summary>
        /// The weekday is coded with list 9082 and appended to a CSCollection created on first use.
        /// </summary>
        public void AddNextFasteUkedager(string ukedag)
        {
            var parent = GetTarget<PlanlagtGjennomforingTiltak>();
            var cs = GetCS(MessageCode.KithCode.code_9082_Ukedag, ukedag);

            if (parent.FasteUkedagerCollection == null)
            {
                parent.FasteUkedagerCollection = new CSCollection();
            }

            parent.FasteUkedagerCollection.Add(cs);
        }

        #endregion
        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoVurdering

        /// <summary>
        /// Appends an empty InfoVurderinger to the current collection parent and pushes it, ready
        /// for AddInnholdVurderingTarget.
        /// </summary>
        public void AddInfoVurderingerTarget()
        {
            var parent = GetTarget<IInfoVurderingerCollectionParent>();
            var infoVurdering = new InfoVurderinger();
            if (parent.InfoVurderingerCollection == null)
            {
                parent.InfoVurderingerCollection = new InfoVurderingerCollection();
            }
            parent.InfoVurderingerCollection.Add(infoVurdering);
            PushTarget(infoVurdering);
        }

        /// <summary>
        /// Steps out of a previous InfoVurderinger before advancing, so repeated calls move through
        /// the list.
        /// </summary>
        public bool TargetNextInfoVurderinger()
        {
            StepOutIfCurrentTargetTypeOf<InfoVurderinger>();
            var parent = GetTarget<IInfoVurderingerCollectionParent>();
            var enumeration = parent.InfoVurderingerEnum;
            return TargetNext(parent.InfoVurderingerCollection, ref enumeration);

        }

        /// <summary>
        /// Pushes the InnholdVurdering of the current InfoVurderinger without reporting the result.
        /// </summary>
        public void TargetInnholdVurdering()
        {
            var parent = GetTarget<InfoVurderinger>();
            var innholdVurdering = parent.__InnholdVurdering;
            PushTarget(innholdVurdering);

        }

        /// <summary>
        /// The dates are null unless their Specified flags are set; for example, a stored FraDato
        /// with the flag cleared reads as null.
        /// </summary>
        public void GetInnholdVurdering(out string vurderingGjelder, out DateTime? fraDato, out DateTime? tilDato, out string kategoriHelsepersonell)
        {
            tilDato = null;
            fraDato = null;
            var innholdVurdering = GetTarget<InnholdVurdering>();
            vurderingGjelder = innholdVurdering.__VurderingenGjelder;

            if (innholdVurdering.__FraDatoSpecified)
            {
                fraDato = innholdVurdering.__FraDato;
            }

            if (innholdVurdering.__TilDatoSpecified)
            {
                tilDato = innholdVurdering.__TilDato;
            }
            kategoriHelsepersonell = MessageHandlerTargetingBase.GetCSValue(innholdVurdering.__KategoriHelsepersonell);
        }

        /// <summary>
        /// Replaces the content of the current InfoVurderinger and pushes it, so keywords and
        /// single assessments can be added beneath it.
        /// </summary>
        public void AddInnholdVurderingTarget(string vurderingGjelder, DateTime? fraDato, DateTime? tilDato, string kategoriHelsepersonell)
        {
            var parent = GetTarget<InfoVurderinger>();
            var innholdVurdering = new InnholdVurdering();

            innholdVurdering.__VurderingenGjelder = vurderingGjelder;
            if (fraDato != null)
            {
                innholdVurdering.__FraDato = fraDato.Value;
                innholdVurdering.__FraDatoSpecified = true;
            }

            if (tilDato != null)
            {
                innholdVurdering.__TilDato = tilDato.Value;
                innholdVurdering.__TilDatoSpecified = true;
            }

            innholdVurdering.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);
            parent.__InnholdVurdering = innholdVurdering;

            PushTarget(innholdVurdering);
        }

        /// <summary>
        /// Keywords are plain strings, so GetNext&lt;string&gt; returning null ends the walk.
        /// </summary>
        public bool GetNextStikkord(out string stikkord)
        {
            var parent = GetTarget<IStikkordCollectionParent>();
            var enumeration = parent.StikkordEnum;

            stikkord = GetNext<string>(parent.StikkordCollection, ref enumeration);

            return stikkord != null;
        }

        /// <summary>
        /// Appends a keyword to the current parent's StikkordCollection, which is created on first
        /// use.
        /// </summary>
        public void AddStikkord(string stikkord)
        {
            var parent = GetTarget<IStikkordCollectionParent>();
            if (parent.StikkordCollection == null)
            {
                parent.StikkordCollection = new StikkordCollection();
            }

            parent.StikkordCollection.Add(stikkord);
        }

        /// <summary>
        /// Returns each coded field as value and code system. When no item is left, all outputs
        /// stay null and false is returned.
        /// </summary>
        public bool GetNextEnkeltvurdering(out string funksjonsomrade, out string funksjonsomradeKodeverk, out string kodetVurdering, out string kodetVurderingKodeverk, out string vurderingTekst)
        {
            funksjonsomrade = null;
            funksjonsomradeKodeverk = null;
            kodetVurdering = null;
            kodetVurderingKodeverk = null;
            vurderingTekst = null;

            var parent = GetTarget<InnholdVurdering>();
            var enumeration = parent.EnkeltvurderingEnum;

            var enkeltvurdering = GetNext<Enkeltvurdering>(parent.__EnkeltvurderingCollection, ref enumeration);
            if (enkeltvurdering != null)
            {
                funksjonsomrade = MessageHandlerTargetingBase.GetCVValue(enkeltvurdering.__Funksjonsområde);
                funksjonsomradeKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(enkeltvurdering.__Funksjonsområde);
                kodetVurdering = MessageHandlerTargetingBase.GetCVValue(enkeltvurdering.__KodetVurdering);
                kodetVurderingKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(enkeltvurdering.__KodetVurdering);
                vurderingTekst = enkeltvurdering.__VurderingTekst;
            }
            return enkeltvurdering != null;
        }

        /// <summary>
        /// Both coded fields take their code system from the caller. The item is appended to the
        /// current InnholdVurdering, not pushed.
        /// </summary>
        public void AddEnkeltvurdering(string funksjonsomrade, string funksjonsomradeKodeverk, string kodetVurdering, string kodetVurderingKodeverk, string vurderingTekst)
        {
            var enkeltvurdering = new Enkeltvurdering();
            enkeltvurdering.__Funksjonsområde = GetCV(funksjonsomradeKodeverk, funksjonsomrade);
            enkeltvurdering.__KodetVurdering = GetCV(kodetVurderingKodeverk, kodetVurdering);
            enkeltvurdering.__VurderingTekst = vurderingTekst;

            var parent = GetTarget<InnholdVurdering>();
            if (parent.__EnkeltvurderingCollection == null)
            {
                parent.__EnkeltvurderingCollection = new EnkeltvurderingCollection();
            }
            parent.__EnkeltvurderingCollection.Add(enkeltvurdering);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / IverksatteTiltak
        
        /// <summary>
        /// This steps out of the previous item before advancing. A null
        /// result from GetNext goes to PushTarget, whose result is returned.
        /// </summary>
        public bool TargetNextIverksatteTiltak()
        {
            StepOutIfCurrentTargetTypeOf<IverksatteTiltak>();
            var parent = GetTarget<Sykepleierdokumentasjon>();
            var enumeration = parent.IverksatteTiltakEnum;

            var iverksatteTiltak = GetNext<IverksatteTiltak>(parent.__IverksatteTiltakCollection, ref enumeration);
            return PushTarget(iverksatteTiltak);
        }
        /// <summary>
        /// Requires Sykepleierdokumentasjon as the current target. It appends an empty measure and
        /// pushes it.
        /// </summary>
        public void AddIverksatteTiltakTarget()
        {
            var parent = GetTarget<Sykepleierdokumentasjon>();
            if (parent.__IverksatteTiltakCollection == null)
            {
                parent.__IverksatteTiltakCollection = new IverksatteTiltakCollection();
            }
            var iverksatteTiltak = new IverksatteTiltak();
            parent.__IverksatteTiltakCollection.Add(iverksatteTiltak);
            PushTarget(iverksatteTiltak);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / OpplysningerAndreFaggrupper
        /// <summary>
        /// Places the new object by the shape of the current target. A single parent gets it
        /// assigned, a collection parent gets it appended, and anything else throws. It is pushed
        /// in both valid cases.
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
                    // The collection type is named with its full 1.6 path so the 1.6 collection is
                    // used rather than a same-named type from the 1.5 aliases.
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

        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / AnbefaltVidereTiltak
        /// <summary>
        /// Steps out of a previous AnbefaltVidereTiltak. The walk accepts any
        /// IAnbefaltVidereTiltakCollectionParent as its parent.
        /// </summary>
        public bool TargetNextAnbefaltVidereTiltak()
        {
            StepOutIfCurrentTargetTypeOf<AnbefaltVidereTiltak>();

            var parent = GetTarget<IAnbefaltVidereTiltakCollectionParent>();
            var enumeration = parent.AnbefaltVidereTiltakEnum;

            return TargetNext(parent.AnbefaltVidereTiltakCollection, ref enumeration);
        }

        /// <summary>
        /// Unlike the walker, the add side requires Sykepleierdokumentasjon itself as the current
        /// target. The new empty item is appended and pushed.
        /// </summary>
        public void AddAnbefaltVidereTiltakTarget()
        {
            var parent = GetTarget<Sykepleierdokumentasjon>();
            if (parent.__AnbefaltVidereTiltakCollection == null)
            {
                parent.__AnbefaltVidereTiltakCollection = new AnbefaltVidereTiltakCollection();
            }
            var anbefaltVidereTiltak = new AnbefaltVidereTiltak();
            parent.__AnbefaltVidereTiltakCollection.Add(anbefaltVidereTiltak);
            PushTarget(anbefaltVidereTiltak);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoMaalForventetRes
        /// <summary>
        /// Appends an empty goal entry to the current Sykepleierdokumentasjon and pushes it, ready
        /// for AddInnholdMaaldokumentTarget.
        /// </summary>
        public void AddInfoMaalForventetResTarget()
        {
            var parent = GetTarget<Sykepleierdokumentasjon>();
            if (parent.__InfoMaalForventetResCollection == null)
            {
                parent.__InfoMaalForventetResCollection = new InfoMaalForventetResCollection();
            }
            var infoMaalForventetRes = new InfoMaalForventetRes();
            parent.__InfoMaalForventetResCollection.Add(infoMaalForventetRes);
            PushTarget(infoMaalForventetRes);
        }

        /// <summary>
        /// Steps out of a previous goal entry, then advances over the
        /// InfoMaalForventetResCollection of Sykepleierdokumentasjon.
        /// </summary>
        public bool TargetNextInfoMaalForventetRes()
        {
            StepOutIfCurrentTargetTypeOf<InfoMaalForventetRes>();
            var parent = GetTarget<Sykepleierdokumentasjon>();
            var enumeration = parent.InfoMaalForventetResEnum;
            return TargetNext(parent.InfoMaalForventetResCollection, ref enumeration);
        }

        #endregion
        #region InfoMaalForventetRes / InnholdMaaldokument

        /// <summary>
        /// The current InfoMaalForventetRes must hold an InnholdMaaldokument. The three dates are
        /// assigned directly from the stored fields.
        /// </summary>
        public void GetInnholdMaaldokument(out string maalForventetResultat, out string forventetGradMaaloppnaaelse, out string beskrivelse, out string kategoriHelsepersonell, out DateTime? forventesOppnaadd, out DateTime? fraDato, out DateTime? tilDato)
        {
            var innholdMaaldokument = GetTarget<InfoMaalForventetRes>().__InnholdMaaldokument;
            tilDato = innholdMaaldokument.__TilDato;
            fraDato = innholdMaaldokument.__FraDato;
            forventesOppnaadd = innholdMaaldokument.__ForventesOppnaadd;
            kategoriHelsepersonell = MessageHandlerTargetingBase.GetCSValue(innholdMaaldokument.__KategoriHelsepersonell);
            beskrivelse = innholdMaaldokument.__Beskrivelse;
            forventetGradMaaloppnaaelse = MessageHandlerTargetingBase.GetCVValue(innholdMaaldokument.__ForventetGradMaaloppnaaelse);
            maalForventetResultat = MessageHandlerTargetingBase.GetCVValue(innholdMaaldokument.__MaalForventetResultat);
        }
        /// <summary>
        /// Both coded goal fields take their code system from the caller, and the staff category
        /// uses list 9060. The document replaces any earlier one and is pushed.
        /// </summary>
        public void AddInnholdMaaldokumentTarget(string maalForventetResultat, string maalForventetResultatKodeverk, string forventetGradMaaloppnaaelse, string forventetGradMaaloppnaaelseKodeverk, string beskrivelse, string kategoriHelsepersonell, DateTime? forventesOppnaadd, DateTime? fraDato, DateTime? tilDato)
        {
            var innholdMaaldokument = new InnholdMaaldokument();
            innholdMaaldokument.__MaalForventetResultat = GetCV(maalForventetResultatKodeverk, maalForventetResultat);
            innholdMaaldokument.__ForventetGradMaaloppnaaelse = GetCV(forventetGradMaaloppnaaelseKodeverk, forventetGradMaaloppnaaelse);
            innholdMaaldokument.__Beskrivelse = beskrivelse;
            innholdMaaldokument.__KategoriHelsepersonell = GetCS(MessageCode.KithCode.code_9060_KategoriHelsepersonell, kategoriHelsepersonell);

            if (forventesOppnaadd != null)
            {
                innholdMaaldokument.__ForventesOppnaadd = forventesOppnaadd.Value;
                innholdMaaldokument.__ForventesOppnaaddSpecified = true;
            }

            // Of the three dates, only FraDato passes through GetDateTime; the other two are
            // stored as given.
            if (fraDato != null)
            {
                innholdMaaldokument.__FraDato = MessageHandlerTargetingBase.GetDateTime(fraDato.Value);
                innholdMaaldokument.__FraDatoSpecified = true;
            }

            if (tilDato != null)
            {
                innholdMaaldokument.__TilDato = tilDato.Value;
                innholdMaaldokument.__TilDatoSpecified = true;
            }
            GetTarget<InfoMaalForventetRes>().__InnholdMaaldokument = innholdMaaldokument;
            PushTarget(innholdMaaldokument);
        }

        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / Ansvarlig
        /// <summary>
        /// Pushes the single Ansvarlig of the current parent.
        /// </summary>
        public bool TargetAnsvarlig()
        {
            var ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;
            return PushTarget(ansvarlig);
        }
        /// <summary>
        /// Steps out of a previous Ansvarlig, then advances over the collection parent's list.
        /// </summary>
        public bool TargetNextAnsvarlig()
        {
            StepOutIfCurrentTargetTypeOf<Ansvarlig>();
            var parent = GetTarget<IAnsvarligCollectionParent>();
            var enumeration = parent.AnsvarligEnum;
            return TargetNext(parent.AnsvarligCollection, ref enumeration);
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoKartleggingFunksjonsniva
        /// <summary>
        /// Pushes the InfoKartleggingFunksjonsniva of the current parent and returns PushTarget's
        /// result.
        /// </summary>
        public bool TargetInfoKartleggingFunksjonsniva()
        {
            var infoKartlegging = GetTarget<IInfoKartleggingFunksjonsnivaParent>().InfoKartleggingFunksjonsniva;
            return PushTarget(infoKartlegging);
        }
        /// <summary>
        /// Replaces any earlier mapping with an empty one and pushes it, ready for the overall
        /// assessment and mapped functions.
        /// </summary>
        public void AddInfoKartleggingFunksjonsnivaTarget()
        {
            var parent = GetTarget<IInfoKartleggingFunksjonsnivaParent>();
            parent.InfoKartleggingFunksjonsniva = new InfoKartleggingFunksjonsniva();
            PushTarget(parent.InfoKartleggingFunksjonsniva);
        }
        /// <summary>
        /// The current mapping must hold a SamletVurderingFunksjonsniva. Pleietyngde is turned into
        /// a string by GetDecimal only when its Specified flag is set.
        /// </summary>
        public void GetSamletVurderingFunksjonsniva(out string pleietyngde, out string vurderingPleietyngde, out string merkad)
        {
            pleietyngde = null;
            var samletVurdering = GetTarget<InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva;
            merkad = samletVurdering.__Merknad;
            vurderingPleietyngde = samletVurdering.__VurderingPleietyngde;

            if (samletVurdering.__PleietyngdeSpecified)
            {
                pleietyngde = MessageHandlerTargetingBase.GetDecimal(samletVurdering.__Pleietyngde);
            }
        }
        /// <summary>
        /// Pleietyngde is always parsed with GetDecimal and marked as set. The assessment replaces
        /// any earlier one and is not pushed.
        /// </summary>
        public void AddSamletVurderingFunksjonsniva(string pleietyngde, string vurderingPleietyngde, string merknad)
        {
            var samletVurderingFunksjonsniva = new Pomelding_v16.XmlClasses.SamletVurderingFunksjonsniva();
            samletVurderingFunksjonsniva.__Pleietyngde = MessageHandlerTargetingBase.GetDecimal(pleietyngde);
            samletVurderingFunksjonsniva.__PleietyngdeSpecified = true;
            samletVurderingFunksjonsniva.__VurderingPleietyngde = vurderingPleietyngde;
            samletVurderingFunksjonsniva.__Merknad = merknad;
            GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>().__SamletVurderingFunksjonsniva = samletVurderingFunksjonsniva;
        }

        /// <summary>
        /// The item is fetched before the outputs are cleared. A false return still leaves all
        /// three outputs null.
        /// </summary>
        public bool GetNextKartlagtFunksjon(out string funksjonsvariabel, out string vurdering, out string merknad)
        {

            var parent = GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>();
            var enumeration = parent.KartlagtFunksjonEnum;
            var kartlagtFunksjon = GetNext<Pomelding_v16.XmlClasses.KartlagtFunksjon>(parent.__KartlagtFunksjonCollection, ref enumeration);
            merknad = null;
            vurdering = null;
            funksjonsvariabel = null;
            if (kartlagtFunksjon != null)
            {
                merknad = kartlagtFunksjon.__Merknad;
                vurdering = kartlagtFunksjon.__Vurdering;
                funksjonsvariabel = MessageHandlerTargetingBase.GetCVValue(kartlagtFunksjon.__Funksjonsvariabel);
            }

            return kartlagtFunksjon != null;
        }
        /// <summary>
        /// The function variable is coded with list 9111. The item is appended to the current
        /// mapping without being pushed.
        /// </summary>
        public void AddKartlagtFunksjon(string funksjonsvariabel, string vurdering, string merknad)
        {
            var kartlagtFunksjon = new Pomelding_v16.XmlClasses.KartlagtFunksjon();

            kartlagtFunksjon.__Vurdering = vurdering;
            kartlagtFunksjon.__Merknad = merknad;
            kartlagtFunksjon.__Funksjonsvariabel = GetCV(MessageCode.KithCode.code_9111_iPLOSFunksjonsvariabel, funksjonsvariabel);

            var parent = GetTarget<Pomelding_v16.XmlClasses.InfoKartleggingFunksjonsniva>();
            if (parent.__KartlagtFunksjonCollection == null)
            {
                parent.__KartlagtFunksjonCollection = new KartlagtFunksjonCollection();
            }
            parent.__KartlagtFunksjonCollection.Add(kartlagtFunksjon);
        }
        #endregion
        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / Ansvarlig
        /// <summary>
        /// Reads the single Ansvarlig of the current parent rather than a pushed Ansvarlig. That
        /// child must not be null.
        /// </summary>
        public void GetAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
        {
            tidspunktForHendelse = null;
            ekstern = false;
            var ansvarlig = GetTarget<IAnsvarligParent>().Ansvarlig;

            // The time is null and ekstern is false unless their Specified flags are set.
            if (ansvarlig.__TidspunktForHendelseSpecified)
            {
                tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;
            }
            typeHendelse = MessageHandlerTargetingBase.GetCVValue(ansvarlig.__TypeHendelse);
            merknad = ansvarlig.__Merknad;

            if (ansvarlig.__EksternSpecified)
            {
                ekstern = ansvarlig.__Ekstern;
            }
        }
        /// <summary>
        /// The next Ansvarlig from the collection is read directly. At the end of the collection
        /// all outputs keep their defaults.
        /// </summary>
        public void GetNextAnsvarlig(out string typeHendelse, out DateTime? tidspunktForHendelse, out bool ekstern, out string merknad)
        {
            // Defaults are set before the lookup; the early return below fills in the remaining
            // two outputs.
            tidspunktForHendelse = null;
            ekstern = false;
            var parent = GetTarget<IAnsvarligCollectionParent>();
            var enumeration = parent.AnsvarligEnum;
            var ansvarlig = GetNext<Ansvarlig>(parent.AnsvarligCollection, ref enumeration);
            if (ansvarlig == null)
            {
                typeHendelse = null;
                merknad = null;
                return;
            }

            if (ansvarlig.__TidspunktForHendelseSpecified)
            {
                tidspunktForHendelse = ansvarlig.__TidspunktForHendelse;

            }
            typeHendelse = MessageHandlerTargetingBase.GetCVValue(ansvarlig.__TypeHendelse);
            merknad = ansvarlig.__Merknad;

            if (ansvarlig.__EksternSpecified)
            {
                ekstern = ansvarlig.__Ekstern;
            }
        }
        /// <summary>
        /// Builds the responsible entry, then places it by parent shape: a single parent gets it
        /// assigned, a collection parent gets it appended, and anything else throws. The entry is
        /// always pushed afterwards.
        /// </summary>
        public void AddAnsvarligTarget(string typeHendelse, DateTime? tidspunktForHendelse, bool ekstern, string merknad)
        {
            var ansvarlig = new Ansvarlig();

            // The event type is coded with list 9131, the same list AddTidsfestetHendelse can use.
            ansvarlig.__TypeHendelse = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, typeHendelse);

            if (tidspunktForHendelse != null)
            {
                ansvarlig.__TidspunktForHendelse = MessageHandlerTargetingBase.GetDateTime(tidspunktForHendelse.Value);
                ansvarlig.__TidspunktForHendelseSpecified = true;
            }
            // ekstern is always marked as set, so false is written explicitly.
            ansvarlig.__Ekstern = ekstern;
            ansvarlig.__EksternSpecified = true;
            ansvarlig.__Merknad = merknad;

            var parent = GetTarget();
            if (parent is IAnsvarligParent)
            {
                ((IAnsvarligParent)parent).Ansvarlig = ansvarlig;
            }
            else if (parent is IAnsvarligCollectionParent)
            {
                var collectionParent = (IAnsvarligCollectionParent)parent;
                if (collectionParent.AnsvarligCollection == null)
                {
                    collectionParent.AnsvarligCollection = new AnsvarligCollection();
                }
                collectionParent.AnsvarligCollection.Add(ansvarlig);

            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(IAnsvarligParent),
                    typeof(IAnsvarligCollectionParent));
            }

            PushTarget(ansvarlig);
        }
        #endregion
        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InformasjonGitt


        /// <summary>
        /// Pushes the InfoInformasjonGitt held by the current single parent and returns
        /// PushTarget's result.
        /// </summary>
        public bool TargetInfoInformasjonGitt()
        {
            var parent = GetTarget<IInfoInformasjonGittParent>();
            return PushTarget(parent.InformasjonGitt);
        }

        /// <summary>
        /// Whichever parent shape is found, the new InfoInformasjonGitt is pushed so
        /// AddInformasjonGittTarget can find it as the current target.
        /// </summary>
        public void AddInfoInformasjonGittTarget()
        {
            var infoInformasjonGitt = new InfoInformasjonGitt();
            
            var parent = GetTarget();

            // Denne klassen kan ha foreldre som er enten *Parent- eller CollectionParent-klassene
            if (parent is IInfoInformasjonGittParent)
            {
                ((IInfoInformasjonGittParent)parent).InformasjonGitt = infoInformasjonGitt;
            }
            else if (parent is IInfoInformasjonGittCollectionParent)
            {
                var collectionParent = (IInfoInformasjonGittCollectionParent)parent;
                if (collectionParent.InfoInformasjonGittCollection == null) {
                    collectionParent.InfoInformasjonGittCollection = new System.Collections.ArrayList();
                }
                collectionParent.InfoInformasjonGittCollection.Add(infoInformasjonGitt);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType()
                    , typeof(IInfoInformasjonGittParent)
                    , typeof(IInfoInformasjonGittCollectionParent));
            }

            PushTarget(infoInformasjonGitt);
        }

      /// <summary>
      /// Marked obsolete. It steps through InfoInformasjonGitt entries of a collection parent,
      /// whereas TargetNextInformasjonGitt walks the items inside one InfoInformasjonGitt.
      /// </summary>
      [Obsolete]
        public bool TargetNextInfoInformasjonGitt()
        {
            StepOutIfCurrentTargetTypeOf<InfoInformasjonGitt>();

            var parent = GetTarget<IInfoInformasjonGittCollectionParent>();
            var enumeration = parent.InfoInformasjonGittEnum;

            return TargetNext(parent.InfoInformasjonGittCollection, ref enumeration);
        }

        /// <summary>
        /// Steps out of a previous InformasjonGitt, then advances over the
        /// InformasjonGittCollection of the current InfoInformasjonGitt.
        /// </summary>
        public bool TargetNextInformasjonGitt()
        {
            StepOutIfCurrentTargetTypeOf<InformasjonGitt>();
            var infoAvtaleOmLegemiddeladm = GetTarget<InfoInformasjonGitt>();
            var enumeration = infoAvtaleOmLegemiddeladm.InformasjonGittEnum;
            return TargetNext(infoAvtaleOmLegemiddeladm.InformasjonGittCollection, ref enumeration);
        }
        /// <summary>
        /// The date and the spoken-information flag are copied directly from the stored fields, and
        /// the type is reduced to its code value.
        /// </summary>
        public void GetInformasjonGitt(out string typeInformasjon, out string beskrivelseInformasjon, out bool muntligInformasjon, out DateTime? informasjonGittDato)
        {
            var informasjonGitt = GetTarget<InformasjonGitt>();
            informasjonGittDato = informasjonGitt.__InformasjonGittDato;
            muntligInformasjon = informasjonGitt.__MuntligInformasjon;
            beskrivelseInformasjon = informasjonGitt.__BeskrivelseInformasjon;
            typeInformasjon = MessageHandlerTargetingBase.GetCVValue(informasjonGitt.__TypeInformasjon);
        }

        /// <summary>
        /// The type is coded with list 9502, and the spoken flag is always marked as set. The item
        /// is appended to the current InfoInformasjonGitt and pushed.
        /// </summary>
        public void AddInformasjonGittTarget(string typeInformasjon, string beskrivelseInformasjon, bool muntligInformasjon, DateTime? informasjonGittDato)
        {
            var informasjonGitt = new InformasjonGitt();
            informasjonGitt.__TypeInformasjon = GetCV(MessageCode.KithCode.code_9502_TypeInformasjon, typeInformasjon);
            informasjonGitt.__BeskrivelseInformasjon = beskrivelseInformasjon;
            informasjonGitt.__MuntligInformasjon = muntligInformasjon;
            informasjonGitt.__MuntligInformasjonSpecified = true;
            // The date goes through GetDateTime and is marked as set only when one is given.
            if (informasjonGittDato != null)
            {
                informasjonGitt.__InformasjonGittDato = MessageHandlerTargetingBase.GetDateTime(informasjonGittDato.Value);
                informasjonGitt.__InformasjonGittDatoSpecified = true;
            }

            var infoInformasjonGitt = GetTarget<InfoInformasjonGitt>();
            if (infoInformasjonGitt.__InformasjonGittCollection == null)
            {
                infoInformasjonGitt.__InformasjonGittCollection = new InformasjonGittCollection();

            }
            infoInformasjonGitt.__InformasjonGittCollection.Add(informasjonGitt);
            PushTarget(informasjonGitt);

        }
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / AssistertKommunikasjon
        /// <summary>
        /// Steps out of a previous InfoAssistertKommunikasjon, then advances over the collection
        /// parent's list.
        /// </summary>
        public bool TargetNextInfoAssistertKommunikasjon()
        {
            StepOutIfCurrentTargetTypeOf<InfoAssistertKommunikasjon>();

            var parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
            var enumeration = parent.InfoAssistertKommunikasjonCollectionEnum;

            return TargetNext(parent.InfoAssistertKommunikasjonCollection, ref enumeration);
        }

        /// <summary>
        /// Appends an empty entry to the current collection parent, creating the ArrayList on first
        /// use, and pushes it.
        /// </summary>
        public void AddInfoAssistertKommunikasjonTarget()
        {
            var parent = GetTarget<IInfoAssistertKommunikasjonCollectionParent>();
            var infoAssistertKommunikasjon = new InfoAssistertKommunikasjon();

            if (parent.InfoAssistertKommunikasjonCollection == null) {
                parent.InfoAssistertKommunikasjonCollection = new System.Collections.ArrayList();
            }

            parent.InfoAssistertKommunikasjonCollection.Add(infoAssistertKommunikasjon);
            PushTarget(infoAssistertKommunikasjon);
        }

        /// <summary>
        /// Pushes the AssistertKommunikasjon of the current single parent and ignores PushTarget's
        /// result.
        /// </summary>
        public void TargetAssistertKommunikasjon()
        {
            var assistertKommunikasjon = GetTarget<IAssistertKommunikasjonSingleParent>().AssistertKommunikasjon;
            PushTarget(assistertKommunikasjon);
        }

        /// <summary>
        /// This steps out of the previous item, like the InfoAssistertKommunikasjon walk above.
        /// </summary>
        public bool TargetNextAssistertKommunikasjon()
        {
            StepOutIfCurrentTargetTypeOf<AssistertKommunikasjon>();
            var parent = GetTarget<IAssistertKommunikasjonCollectionParent>();
            var enumeration = parent.AssistertKommunikasjonCollectionEnum;

            return TargetNext(parent.AssistertKommunikasjonCollection, ref enumeration);
        }

        /// <summary>
        /// Prefers the child of a single parent found by GetNonMandatoryTarget. If there is none,
        /// or it has no AssistertKommunikasjon, it falls back to the current AssistertKommunikasjon
        /// target. This lets it work both after TargetAssistertKommunikasjon and during a
        /// collection walk.
        /// </summary>
        public void GetAssistertKommunikasjon(out bool? horselsvikt, out bool? synsvikt, out string behovTolkSprak, out DateTime? behovOpphortDato, out string merknad)
        {
            AssistertKommunikasjon assistertKommunikasjon = null;
            
            IAssistertKommunikasjonSingleParent parent = GetNonMandatoryTarget<IAssistertKommunikasjonSingleParent>();
            if (parent != null)
            {
                assistertKommunikasjon = parent.AssistertKommunikasjon;
            }

            if (assistertKommunikasjon == null)
            {
                assistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            }

            // An unspecified flag is reported as null, so a caller can tell "not given" apart
            // from "no" for hearing or vision loss.
            horselsvikt = assistertKommunikasjon.__HorselsviktSpecified ? assistertKommunikasjon.__Horselsvikt : null;
            synsvikt = assistertKommunikasjon.__SynsviktSpecified ? assistertKommunikasjon.__Synsvikt : null;

            behovTolkSprak = MessageHandlerTargetingBase.GetCSValue(assistertKommunikasjon.__BehovTolkSprak);
            // GetTSValue turns the stored timestamp into a nullable DateTime.
            behovOpphortDato = MessageHandlerTargetingBase.GetTSValue(assistertKommunikasjon.__BehovOpphortDato);            
            merknad = assistertKommunikasjon.__Merknad;
        }

        /// <summary>
        /// The end date is wrapped by GetTS and the interpreter language uses list 3303. The object
        /// is then placed by the shape of the current target and pushed.
        /// </summary>
        public void AddAssistertKommunikasjonTarget(bool? horselsvikt, bool? synsvikt, string behovTolkSprak, DateTime? behovOpphortDato, string merknad)
        {
            var assistertKommunikasjon = new AssistertKommunikasjon();
            assistertKommunikasjon.__Merknad = merknad;
            assistertKommunikasjon.__BehovOpphortDato = MessageHandlerTargetingBase.GetTS(behovOpphortDato);
            assistertKommunikasjon.__BehovTolkSprak = GetCS(MessageCode.KithCode.code_3303_Spraak, behovTolkSprak);

            // Each flag is set only when non-null; for example, synsvikt false with horselsvikt
            // null writes only the vision flag.
            if (synsvikt != null)
            {
                assistertKommunikasjon.__Synsvikt = synsvikt.Value;
                assistertKommunikasjon.__SynsviktSpecified = true;
            }

            if (horselsvikt != null)
            {
                assistertKommunikasjon.__Horselsvikt = horselsvikt.Value;
                assistertKommunikasjon.__HorselsviktSpecified = true;
            }
            
            var parent = GetTarget();

            if (parent is IAssistertKommunikasjonSingleParent)
            {
                ((IAssistertKommunikasjonSingleParent)parent).AssistertKommunikasjon = assistertKommunikasjon;
            }
            else if (parent is IAssistertKommunikasjonCollectionParent )
            {
                var collectionParent = (IAssistertKommunikasjonCollectionParent)parent;
                if (collectionParent.AssistertKommunikasjonCollection == null)
                {
                    collectionParent.AssistertKommunikasjonCollection = new System.Collections.ArrayList();
                }
                collectionParent.AssistertKommunikasjonCollection.Add(assistertKommunikasjon);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType()
                    , typeof(IAssistertKommunikasjonSingleParent)
                    , typeof(IAssistertKommunikasjonCollectionParent));
            }

            PushTarget(assistertKommunikasjon);
        }
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / infoReservasjon

        /// <summary>
        /// The collection on this parent is exposed under the name InfoReservasjon and is walked
        /// after stepping out of a previous item.
        /// </summary>
        public bool TargetNextInfoReservasjon()
        {
            StepOutIfCurrentTargetTypeOf<InfoReservasjon>();

            var parent = GetTarget<IInfoReservasjonCollectionParent>();
            var enumeration = parent.InfoReservasjonEnum;

            return TargetNext(parent.InfoReservasjon, ref enumeration);
        }

        /// <summary>
        /// Appends an empty InfoReservasjon, creating the collection when needed, and pushes it so
        /// wishes can be added.
        /// </summary>
        public void AddInfoReservasjonTarget()
        {
            var parent = GetTarget<IInfoReservasjonCollectionParent>();
            var infoReservasjon = new InfoReservasjon();

            if (parent.InfoReservasjon == null) {
                parent.InfoReservasjon = new InfoReservasjonCollection();
            }

            parent.InfoReservasjon.Add(infoReservasjon);
            PushTarget(infoReservasjon);
        }        
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / infoReservasjon / ReservasjonOnske
        
        /// <summary>
        /// Steps out of a previous ReservasjonOnske and advances over the wishes of the current
        /// InfoReservasjon.
        /// </summary>
        public bool TargetNextReservasjonOnske()
        {
            StepOutIfCurrentTargetTypeOf<ReservasjonOnske>();

            var parent = GetTarget<InfoReservasjon>();
            var enumeration = parent.ReservasjonOnskeEnum;

            return TargetNext(parent.__ReservasjonOnskeCollection, ref enumeration);
        }
        /// <summary>
        /// The proposal date is read without its Specified marker.
        /// </summary>
        public void GetReservasjonOnske(out string gjelder, out DateTime? framsattDato, out DateTime? trukketTilbakeDato, out string merknad)
        {
            var parent = GetTarget<ReservasjonOnske>();
            merknad = parent.__Merknad;
            trukketTilbakeDato = parent.__TrukketTilbakeDatoSpecified ? parent.__TrukketTilbakeDato : null;
            framsattDato = parent.__FramsattDato;
            gjelder = parent.__Gjelder;
        }

        /// <summary>
        /// FramsattDato passes through GetDateTime, while TrukketTilbakeDato is stored as given.
        /// Each is marked as set only when it has a value.
        /// </summary>
        public void AddReservasjonOnskeTarget(string gjelder, DateTime? framsattDato, DateTime? trukketTilbakeDato, string merknad)
        {
            var reservasjonOnske = new ReservasjonOnske();
            reservasjonOnske.__Gjelder = gjelder;
            
            if(framsattDato.HasValue) {
                reservasjonOnske.__FramsattDato = MessageHandlerTargetingBase.GetDateTime(framsattDato.Value);
                reservasjonOnske.__FramsattDatoSpecified = true;
            }
            
            if (trukketTilbakeDato.HasValue) {
                reservasjonOnske.__TrukketTilbakeDato = trukketTilbakeDato.Value;
                reservasjonOnske.__TrukketTilbakeDatoSpecified = true;
            }

            reservasjonOnske.__Merknad = merknad;

            // The wish is appended to the current InfoReservasjon and pushed, so TargetFramsattAv
            // and TargetTrukketTilbakeAv can reach its persons.
            var parent = GetTarget<InfoReservasjon>();
            if (parent.__ReservasjonOnskeCollection == null) {
                parent.__ReservasjonOnskeCollection = new ReservasjonOnskeCollection();
            }

            parent.__ReservasjonOnskeCollection.Add(reservasjonOnske);
            PushTarget(reservasjonOnske);
        }
        #endregion

        #region Overline Valg OpplysningerAndreFaggrupper

        /// <summary>
        /// Pushes the single OpplysningerAndreFaggrupper of the current parent.
        /// </summary>
        public bool TargetOpplysningerAndreFaggrupper()
        {
            var parent = GetTarget<IOpplysningerAndreFaggrupperParent>();
            return PushTarget(parent.OpplysningerAndreFaggrupper);
        }

        /// <summary>
        /// The collection parent interface is named with its full 1.6 path so the 1.6 type is
        /// matched.
        /// </summary>
        public bool TargetNextOpplysningerAndreFaggrupper()
        {
            StepOutIfCurrentTargetTypeOf<OpplysningerAndreFaggrupper>();

            var parent = GetTarget<Pomelding_v16.XmlClasses.IOpplysningerAndreFaggrupperCollectionParent>();
            var enumeration = parent.OpplysningerAndreFaggrupperEnum;

            return TargetNext(parent.OpplysningerAndreFaggrupperCollection, ref enumeration);
        }
        
        #endregion

        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InnholdKonsultasjon

        /// <summary>
        /// Pushes the AndreFagrapporter of the current parent and returns PushTarget's result.
        /// </summary>
        public bool TargetAndreFagrapporter()
        {
            var parent = GetTarget<IAndreFagrapporterParent>();
            return PushTarget(parent.AndreFagrapporter);
        }

        /// <summary>
        /// Reads the __ fields of the current AndreFagrapporter directly, including
        /// BehandlingStart.
        /// </summary>
        public void GetAndreFagrapporter(out DateTime? behandlingStart, out string statusInnleggelse, out string statusBehandlingsstart, out string forventetStatusUtskrivning)
        {
            var andreFagrapporter = GetTarget<AndreFagrapporter>();
            forventetStatusUtskrivning = andreFagrapporter.__ForventetStatusUtskriving;
            statusBehandlingsstart = andreFagrapporter.__StatusBehandlingsstart;
            statusInnleggelse = andreFagrapporter.__StatusInnleggelse;
            behandlingStart = andreFagrapporter.__BehandlingStart;
        }

        /// <summary>
        /// Writes through the public properties rather than the __ fields. BehandlingStart is
        /// assigned only when given. The report replaces any earlier one and is pushed.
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
        #endregion

        #region korp-pomelding-2013-02-04.xml

        /// <summary>
        /// Pushes the OpplysningerOmHjelpemidler of the current parent.
        /// </summary>
        public bool TargetOpplysningerOmHjelpemidler()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            return PushTarget(parent.OpplysningerOmHjelpemidler);
        }

        /// <summary>
        /// Replaces any earlier aids section with an empty one and pushes it, ready for fixed aids
        /// and aid statuses.
        /// </summary>
        public void AddOpplysningerOmHjelpemidlerTarget()
        {
            var parent = GetTarget<IOpplysningerOmHjelpemidlerParent>();
            var opplysningerOmHjelpemidler = new OpplysningerOmHjelpemidler();
            parent.OpplysningerOmHjelpemidler = opplysningerOmHjelpemidler;
            PushTarget(opplysningerOmHjelpemidler);
        }

        /// <summary>
        /// Outputs are cleared first. paceMaker is copied as stored, and glasses and hearing aid
        /// come back as plain code values.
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
        /// Both glasses and hearing aid are coded with list 8151. Pacemaker is marked as set only
        /// when given, and the item is appended without being pushed.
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
        /// This steps out of the previous StatusHjelpemiddel before advancing.
        /// </summary>
        public bool TargetNextStatusHjelpemiddel()
        {
            StepOutIfCurrentTargetTypeOf<StatusHjelpemiddel>();
            var parent = GetTarget<OpplysningerOmHjelpemidler>();
            var enumeration = parent.StatusHjelpemiddelEnum;
            var statusHjelpemiddel = GetNext<StatusHjelpemiddel>(parent.__StatusHjelpemiddelCollection, ref enumeration);
            return PushTarget(statusHjelpemiddel);
        }

        /// <summary>
        /// Reads the status code value of the StatusHjelpemiddel that was pushed last.
        /// </summary>
        public void GetStatusHjelpemiddel(out string status)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            status = MessageHandlerTargetingBase.GetCSValue(parent.__Status);
        }

        /// <summary>
        /// The collection field is passed by ref to InitCollection before the add. The status uses
        /// list 8230, and the item is pushed so AddHjelpemiddelbeskrivelse can reach it.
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
        /// The current StatusHjelpemiddel must hold a Hjelpemiddelbeskrivelse; a null one throws
        /// when its fields are read.
        /// </summary>
        public void GetHjelpemiddelbeskrivelse(out string sekvensnummer, out string hjelpemiddelkodeRTV, out string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();

            var hjelpemiddelbeskrivelse = parent.__Hjelpemiddelbeskrivelse;
            betegnelseHjelpemiddel = hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel;
            hjelpemiddelkodeRTV = MessageHandlerTargetingBase.GetCVValue(hjelpemiddelbeskrivelse.__HjelpemiddelkodeRTV);
            sekvensnummer = hjelpemiddelbeskrivelse.__Sekvensnummer;
        }

        /// <summary>
        /// Replaces the description on the current StatusHjelpemiddel and does not push it.
        /// </summary>
        public void AddHjelpemiddelbeskrivelse(string sekvensnummer, string hjelpemiddelkodeRTV, string betegnelseHjelpemiddel)
        {
            var parent = GetTarget<StatusHjelpemiddel>();
            var hjelpemiddelbeskrivelse = new Hjelpemiddelbeskrivelse();
            hjelpemiddelbeskrivelse.__Sekvensnummer = sekvensnummer;
            // The aid code becomes a CV with only a value and no code system; null stays null.
            hjelpemiddelbeskrivelse.__HjelpemiddelkodeRTV = hjelpemiddelkodeRTV == null ? null : new CV { __V = hjelpemiddelkodeRTV };
            hjelpemiddelbeskrivelse.__BetegnelseHjelpemiddel = betegnelseHjelpemiddel;
            parent.__Hjelpemiddelbeskrivelse = hjelpemiddelbeskrivelse;
        }
        #endregion

        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / TidsfestetHendelse


        /// <summary>
        /// Reads the single TidsfestetHendelse of the current parent. Every output keeps its
        /// default (null or false) when that child is absent.
        /// </summary>
        public void GetTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse, out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
        {
            stedForHendelse = null;
            merknad = null;
            anslag = false;
            tidspunktForHendelse = null;
            beskrivelseAvHendelse = null;
            hendelsekode = null;
            var tidsfestetHendelse = GetTarget<ITidsfestetHendelseParent>().TidsfestetHendelse;
            if (tidsfestetHendelse != null)
            {
                // The place lives in a nested object, so stedForHendelse stays null when that
                // object is missing.
                if (tidsfestetHendelse.__StedForHendelse != null)
                {
                    stedForHendelse = tidsfestetHendelse.__StedForHendelse.__StedHendelse;
                }
                merknad = tidsfestetHendelse.__Merknad;
                anslag = tidsfestetHendelse.__Anslag;
                tidspunktForHendelse = MessageHandlerTargetingBase.GetTSValue(tidsfestetHendelse.__TidspunktForHendelse);
                beskrivelseAvHendelse = tidsfestetHendelse.__BeskrivelseAvHendelse;
                hendelsekode = MessageHandlerTargetingBase.GetCVValue(tidsfestetHendelse.__Hendelsekode);
            }
        }

        /// <summary>
        /// Same fields as GetTidsfestetHendelse, taken from the next item of the collection parent.
        /// It returns false when the collection is exhausted.
        /// </summary>
        public bool GetNextTidsfestetHendelse(out string hendelsekode, out string beskrivelseAvHendelse, out DateTime? tidspunktForHendelse, out bool anslag, out string merknad, out string stedForHendelse)
        {
            stedForHendelse = null;
            merknad = null;
            anslag = false;
            tidspunktForHendelse = null;
            beskrivelseAvHendelse = null;
            hendelsekode = null;
            var parent = GetTarget<ITidsfestetHendelseCollectionParent>();
            var enumeration = parent.TidsfestetHendelseEnum;
            var tidsfestetHendelse = GetNext<TidsfestetHendelse>(parent.TidsfestetHendelseCollection, ref enumeration);
            if (tidsfestetHendelse != null)
            {
                if (tidsfestetHendelse.__StedForHendelse != null)
                {
                    stedForHendelse = tidsfestetHendelse.__StedForHendelse.__StedHendelse;
                }
                merknad = tidsfestetHendelse.__Merknad;
                anslag = tidsfestetHendelse.__Anslag;
                tidspunktForHendelse = MessageHandlerTargetingBase.GetTSValue(tidsfestetHendelse.__TidspunktForHendelse);
                beskrivelseAvHendelse = tidsfestetHendelse.__BeskrivelseAvHendelse;
                hendelsekode = MessageHandlerTargetingBase.GetCVValue(tidsfestetHendelse.__Hendelsekode);
            }

            return tidsfestetHendelse != null;
        }

        /// <summary>
        /// Places the event by the shape of the current target. A single parent gets it assigned, a
        /// collection parent gets it appended, and anything else throws. Unlike most adders here,
        /// the event is not pushed.
        /// </summary>
        public void AddTidsfestetHendelse(string hendelsekode, string hendelseskodeKodeverk, string beskrivelseAvHendelse, DateTime? tidspunktForHendelse,
            bool anslag, string merknad, string stedForHendelse)
        {


            var tidsfestetHendelse = new TidsfestetHendelse();
            CV hendelseskodeCV = null;

            // Only "9131" (event type) and "9121" (event code) select a code list. Any other
            // value, including null, leaves Hendelsekode null.
            if (hendelseskodeKodeverk == "9131")
            {
                hendelseskodeCV = GetCV(MessageCode.KithCode.code_9131_TypeHendelse, hendelsekode);
            }
            else if (hendelseskodeKodeverk == "9121")
            {
                hendelseskodeCV = GetCV(MessageCode.KithCode.code_9121_Hendelseskode, hendelsekode);
            }

            tidsfestetHendelse.__Hendelsekode = hendelseskodeCV;
            tidsfestetHendelse.__BeskrivelseAvHendelse = beskrivelseAvHendelse;
            // GetTS wraps the nullable time, and Anslag is always marked as set, so false is
            // written.
            tidsfestetHendelse.__TidspunktForHendelse = MessageHandlerTargetingBase.GetTS(tidspunktForHendelse);
            tidsfestetHendelse.__Anslag = anslag;
            tidsfestetHendelse.__AnslagSpecified = true;
            tidsfestetHendelse.__Merknad = merknad;


            var parent = GetTarget();
            if (parent is ITidsfestetHendelseParent)
            {
                ((ITidsfestetHendelseParent)parent).TidsfestetHendelse = tidsfestetHendelse;
            }
            else if (parent is ITidsfestetHendelseCollectionParent)
            {
                var collectionParent = (ITidsfestetHendelseCollectionParent)parent;
                if (collectionParent.TidsfestetHendelseCollection == null)
                {
                    collectionParent.TidsfestetHendelseCollection = new TidsfestetHendelseCollection();
                }
                collectionParent.TidsfestetHendelseCollection.Add(tidsfestetHendelse);
            }
            else
            {
                throw new Exceptions.InvalidTargetException(parent.GetType(),
                    typeof(ITidsfestetHendelseParent),
                    typeof(ITidsfestetHendelseCollectionParent));
            }
        }
        #endregion
        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / MeldingOmUtskrevetPasient

        /// <summary>
        /// The current MeldingOmUtskrevetPasient must hold an UtskrevetTil; a null one throws when
        /// its fields are read.
        /// </summary>
        public void GetUtskrevetTil(out string uttilstand, out string uttilstandKodeverk, out string utTil, out string utTilKodeverk, out string merknad)
        {
            var meldingOmUtskrevetPasient = GetTarget<MeldingOmUtskrevetPasient>();
            MessageHandlerTargetingBase.GetCV(meldingOmUtskrevetPasient.__UtskrevetTil.__Uttilstand, out uttilstand, out uttilstandKodeverk);
            MessageHandlerTargetingBase.GetCV(meldingOmUtskrevetPasient.__UtskrevetTil.__UtTil, out utTil, out utTilKodeverk);
            merknad = meldingOmUtskrevetPasient.__UtskrevetTil.__Merknad;
        }

        /// <summary>
        /// Both coded fields take their code system from the caller. The result replaces any
        /// earlier UtskrevetTil and is not pushed.
        /// </summary>
        public void AddUtskrevetTil(string uttilstand, string uttilstandKodeverk, string utTil, string utTilKodeverk, string merknad)
        {
            var meldingOmUtskrevetPasient = GetTarget<MeldingOmUtskrevetPasient>();
            var utskrevetTil = new UtskrevetTil();
            utskrevetTil.__Uttilstand = GetCV(uttilstandKodeverk, uttilstand);
            utskrevetTil.__UtTil = GetCV(utTilKodeverk, utTil);
            utskrevetTil.__Merknad = merknad;
            meldingOmUtskrevetPasient.__UtskrevetTil = utskrevetTil;
        }
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / TverrfaglingEpikrise / OpplysningOpphold


        /// <summary>
        /// The walker needs TverrfagligEpikrise as its parent, while AddOpplysningOppholdTarget
        /// accepts any IOpplysningOppholdCollectionParent.
        /// </summary>
        public bool TargetNextOpplysningOpphold()
        {
            StepOutIfCurrentTargetTypeOf<OpplysningOpphold>();

            var parent = GetTarget<TverrfagligEpikrise>();
            var enumeration = parent.OpplysningOppholdEnum;

            return TargetNext(parent.__OpplysningOppholdCollection, ref enumeration);
        }

        /// <summary>
        /// Appends an empty stay to the current collection parent, creating the collection on first
        /// use, and pushes it.
        /// </summary>
        public void AddOpplysningOppholdTarget()
        {
            var parent = GetTarget<IOpplysningOppholdCollectionParent>();
            if (parent.OpplysningOppholdCollection == null)
            {
                parent.OpplysningOppholdCollection = new OpplysningOppholdCollection();
            }
            var opplysningOpphold = new OpplysningOpphold();
            parent.OpplysningOppholdCollection.Add(opplysningOpphold);
            PushTarget(opplysningOpphold);
        }
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / TjenesteBehov
        /// <summary>
        /// All outputs are null when no item remains. Otherwise the amount is rendered by GetDouble
        /// and the service type is split into value and code system.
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

        /// <summary>
        /// The collection is created before the item, so even a failing parse leaves an empty
        /// collection on the parent.
        /// </summary>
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

            // The amount is parsed with ParseDouble and marked as set only when the string is
            // non-null.
            if (antallEnheterOnsket != null)
            {
                tjenesteBehov.__AntallEnheterOnsket = MessageHandlerTargetingBase.ParseDouble(antallEnheterOnsket);
                tjenesteBehov.__AntallEnheterOnsketSpecified = true;
            }
            tjenesteBehov.__Enhet = enhet;

            parent.TjenesteBehovCollection.Add(tjenesteBehov);

        }

        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / TverrfaglingEpikrise / InfoIPLOSrelevantInformasjon / InfoKontrolltime


        /// <summary>
        /// Steps out of a previous InfoKontrolltime, then advances over the follow-up entries of
        /// the current TverrfagligEpikrise.
        /// </summary>
        public bool TargetNextInfoKontrolltime()
        {
            StepOutIfCurrentTargetTypeOf<InfoKontrolltime>();

            var parent = GetTarget<TverrfagligEpikrise>();
            var enumeration = parent.InfoKontrolltimeEnum;

            return TargetNext(parent.__InfoKontrolltimeCollection, ref enumeration);
        }

        /// <summary>
        /// Reads the same InfoKontrolltimeEnum as TargetNextInfoKontrolltime but does not push the
        /// item. The two flags say which kind of appointment data the entry holds.
        /// </summary>
        public bool GetNextInfoKontrolltime(out bool hasInformasjonOmTime, out bool hasKontrolltimeBestilt)
        {
            hasKontrolltimeBestilt = false;
            hasInformasjonOmTime = false;

            var parent = GetTarget<TverrfagligEpikrise>();
            var enumeration = parent.InfoKontrolltimeEnum;

            var infoKontrolltime = GetNext<InfoKontrolltime>(parent.__InfoKontrolltimeCollection, ref enumeration);
            if (infoKontrolltime != null)
            {
                hasKontrolltimeBestilt = infoKontrolltime.__KontrolltimeBestill != null;
                hasInformasjonOmTime = infoKontrolltime.__InformasjonOmTime != null;
            }

            return infoKontrolltime != null;
        }

        /// <summary>
        /// The current InfoKontrolltime must hold an InformasjonOmTime. The informed flags stay
        /// false when it has no InformertOm.
        /// </summary>
        public void GetInformasjonOmTime(out bool bestiltKontrolltime, out DateTime? tidspunktTime, out string varighet, out string stedTime, out bool pasientInformert, out bool parorendeInformert)
        {
            parorendeInformert = false;
            pasientInformert = false;
            var informasjonOmTime = GetTarget<InfoKontrolltime>().__InformasjonOmTime;
            bestiltKontrolltime = informasjonOmTime.__BestiltKontrolltime;
            tidspunktTime = informasjonOmTime.__TidspunktTime;
            varighet = informasjonOmTime.__Varighet;
            stedTime = informasjonOmTime.__StedTime;
            var informertOm = informasjonOmTime.__InformertOm;
            if (informertOm != null)
            {
                pasientInformert = informertOm.__PasientInformert;
                parorendeInformert = informertOm.__ParorendeInformert;
            }
        }

        /// <summary>
        /// Always creates an InformertOm with both flags marked as set, so false values are written
        /// explicitly. The time replaces any earlier one and is not pushed.
        /// </summary>
        public void AddInformasjonOmTime(bool bestiltKontrolltime, DateTime? tidspunktTime, string varighet, string stedTime, bool pasientInformert, bool parorendeInformert)
        {
            var informasjonOmTime = new InformasjonOmTime();
            informasjonOmTime.__BestiltKontrolltime = bestiltKontrolltime;
            informasjonOmTime.__BestiltKontrolltimeSpecified = true;

            if (tidspunktTime != null)
            {
                informasjonOmTime.__TidspunktTime = tidspunktTime.Value;
                informasjonOmTime.__TidspunktTimeSpecified = true;
            }
            informasjonOmTime.__Varighet = varighet;
            informasjonOmTime.__StedTime = stedTime;
            var informertOm = new InformertOm();
            informertOm.__ParorendeInformert = parorendeInformert;
            informertOm.__ParorendeInformertSpecified = true;
            informertOm.__PasientInformert = pasientInformert;
            informertOm.__PasientInformertSpecified = true;
            informasjonOmTime.__InformertOm = informertOm;

            GetTarget<InfoKontrolltime>().__InformasjonOmTime = informasjonOmTime;
        }

        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / TverrfaglingEpikrise / InfoIPLOSrelevantInformasjon / InfoKontrolltime / TilknyttetEnhet
        /// <summary>
        /// Steps out of a previous TilknyttetEnhet, then advances over the collection parent's
        /// list.
        /// </summary>
        public bool TargetNextTilknyttetEnhet()
        {
            StepOutIfCurrentTargetTypeOf<TilknyttetEnhet>();

            var parent = GetTarget<ITilknyttetEnhetCollectionParent>();
            var enumeration = parent.TilknyttetEnhetEnum;

            return TargetNext(parent.TilknyttetEnhetCollection, ref enumeration);
        }

        /// <summary>
        /// Reads only the remark of the TilknyttetEnhet that was pushed last.
        /// </summary>
        public void GetTilknyttetEnhet(out string merknad)
        {
            var tilknyttetEnhet = GetTarget<TilknyttetEnhet>();
            merknad = tilknyttetEnhet.__Merknad;
        }

        /// <summary>
        /// Appends a unit holding just a remark, creating the collection on first use, and pushes
        /// it for nested data.
        /// </summary>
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
        #endregion
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon / TverrfaglingEpikrise / OpplysningOpphold / TypeInnholdIMelding
        /// <summary>
        /// Returns false with all outputs null when the parent has no TypeInnholdIMelding;
        /// otherwise the type is split into value and code system.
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
        /// Replaces any earlier content type with a new one whose code system comes from the
        /// caller.
        /// </summary>
        public void AddTypeInnholdIMelding(string typeInnhold, string typeInnholdKodeverk, string merknad)
        {
            var parent = GetTarget<ITypeInnholdIMeldingParent>();
            parent.TypeInnholdIMelding = new TypeInnholdIMelding();
            parent.TypeInnholdIMelding.__TypeInnhold = GetCV(typeInnholdKodeverk, typeInnhold);
            parent.TypeInnholdIMelding.__Merknad = merknad;
        }

        
        #endregion
        #region Overføring / OverføringIPLOS / OverføringIPLOS / OverføringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantinformasjon

        /// <summary>
        /// Pushes the InfoIPLOSrelevantInformasjon of the current OverforingMedisinskeOpplysninger
        /// and returns PushTarget's result.
        /// </summary>
        public bool TargetInfoIPLOSrelevantInformasjon()
        {
            var overforingMedisinskeOpplysninger = GetTarget<OverforingMedisinskeOpplysninger>();
            var infoIPLOSrelevantinformasjon = overforingMedisinskeOpplysninger.__InfoIPLOSrelevantInformasjon;
            return PushTarget(infoIPLOSrelevantinformasjon);
        }
        /// <summary>
        /// Replaces the section with an empty one and pushes it, ready for the event,
        /// diagnosis-period and follow-up methods.
        /// </summary>
        public void AddInfoIPLOSrelevantInformasjonTarget()
        {
            var overforingMedisinskeOpplysninger = GetTarget<OverforingMedisinskeOpplysninger>();
            overforingMedisinskeOpplysninger.__InfoIPLOSrelevantInformasjon = new InfoIPLOSrelevantInformasjon();
            PushTarget(overforingMedisinskeOpplysninger.__InfoIPLOSrelevantInformasjon);
        }

        /// <summary>
        /// Pushes the single TidsfestetHendelse of the current parent.
        /// </summary>
        public bool TargetTidsfestetHendelse()
        {
            var tidsfestetHendelse = GetTarget<ITidsfestetHendelseParent>().TidsfestetHendelse;
            return PushTarget(tidsfestetHendelse);
        }

        /// <summary>
        /// Steps out of a previous TidsfestetHendelse, then advances over the collection parent's
        /// list.
        /// </summary>
        public bool TargetNextTidsfestetHendelse()
        {
            StepOutIfCurrentTargetTypeOf<TidsfestetHendelse>();

            var infoIPLOSrelevantinformasjon = GetTarget<ITidsfestetHendelseCollectionParent>();
            var enumeration = infoIPLOSrelevantinformasjon.TidsfestetHendelseEnum;

            return TargetNext(infoIPLOSrelevantinformasjon.TidsfestetHendelseCollection, ref enumeration);
        }

        /// <summary>
        /// Steps out of a previous diagnosis and advances. This method returns void, so it does not
        /// report whether an item was found.
        /// </summary>
        public void TargetNextMedisinskDiagnose()
        {
            StepOutIfCurrentTargetTypeOf<MedisinskDiagnose>();

            var parent = GetTarget<IMedisinskDiagnoseCollectionParent>();
            var enumeration = parent.MedisinskDiagnoseEnum;

            TargetNext(parent.MedisinskDiagnoseCollection, ref enumeration);
        }

        #endregion
        #region Overfring / OverfringIPLOS / OverfringIPLOS / OverfringMedisinskeOpplysninger / MedisinskfagligeOpplysninger / Sykepleierdokumentasjon / InfoIPLOSrelevantInformasjon / TidsperiodeDiagnose / MedisinskDiagnose

        /// <summary>
        /// Replaces the parent's MedisinskfagligeOpplysninger with an empty one and pushes it for
        /// the blood type and previous-illness methods.
        /// </summary>
        public void AddMedisinskfagligeOpplysningerTarget()
        {
            IMedisinskfagligeOpplysningerParent parent = GetTarget<IMedisinskfagligeOpplysningerParent>();
            MedisinskfagligeOpplysninger medisinskeOpplysninger = new MedisinskfagligeOpplysninger();
            parent.MedisinskfagligeOpplysninger = medisinskeOpplysninger;
            PushTarget(medisinskeOpplysninger);
        }
        #endregion

        /// <summary>
        /// Forwarded to the cave helper, whose returned string is passed back.
        /// </summary>
        public string AddCaveTarget()
        {
            return EpjCaveHandler.AddCaveTarget();
        }

        /// <summary>
        /// The medication list and its entries are handled entirely by EpjLegemiddelHandler.
        /// </summary>
        public void TargetLegemidler()
        {
            EpjLegemiddelHandler.TargetLegemidler();
        }
        public string AddLegemidlerTarget()
        {
            return EpjLegemiddelHandler.AddLegemidlerTarget();
        }

        /// <summary>
        /// Returns the helper's bool for the single medication entry.
        /// </summary>
        public bool TargetLegemiddelinfo()
        {
            return EpjLegemiddelHandler.TargetLegemiddelinfo();
        }
        public bool TargetNextLegemiddelinfo()
        {
            return EpjLegemiddelHandler.TargetNextLegemiddelinfo();
        }
        /// <summary>
        /// Forwarded to the medication helper without a result.
        /// </summary>
        public void TargetForenkletForskrivning()
        {
            EpjLegemiddelHandler.TargetForenkletForskrivning();
        }
    public string AddLegemiddelinfoTarget()
    {
      return EpjLegemiddelHandler.AddLegemiddelinfoTarget();
    }
    /// <summary>
    /// The four values are filled by the medication helper.
    /// </summary>
    public void GetForenkletForskrivning(out string statusTilForskrivningen, out string inngaarIMultidose, out string reseptId, out string merknad)
    {
      EpjLegemiddelHandler.GetForenkletForskrivning(out statusTilForskrivningen, out inngaarIMultidose, out reseptId, out merknad);
    }
    public void AddForenkletForskrivningTarget(string statusTilForskrivningen, string inngaarIMultidose, string reseptId, string merknad)
    {
      EpjLegemiddelHandler.AddForenkletForskrivningTarget(statusTilForskrivningen, inngaarIMultidose, reseptId, merknad);
    }
    /// <summary>
    /// Forwards all thirteen outputs to the helper, whose bool says whether prescription data was
    /// found.
    /// </summary>
    public bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr, out string navn, out string generiskNavn, out string atc, out string legemiddelform, 
      out string styrkeValue, out string styrkeUnit, out string bruk, out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel)
    {
      return EpjLegemiddelHandler.GetForskrivningsinfo(out bruksomradeTekst, out dosVeiledEnkel, out nr, out navn, out generiskNavn, out atc, out legemiddelform,
        out styrkeValue, out styrkeUnit, out bruk, out doseringStarttidspunkt, out doseringSluttidspunkt, out skalIkkeTasSammenMedAnnetLegemiddel);
    }
    /// <summary>
    /// The add side takes both an ATC code and its display name, while the get side returns only
    /// the code.
    /// </summary>
    public void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr, string navn, string generiskNavn,
        string atcKode, string atcDN, string legemiddelform, string styrkeValue, string styrkeUnit, string bruk,
        DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt, bool skalIkkeTasSammenMedAnnetLegemiddel)
    {
      EpjLegemiddelHandler.AddForskrivningsinfo(bruksomradeTekst, dosVeiledEnkel, nr, navn, generiskNavn, atcKode, atcDN, legemiddelform, 
        styrkeValue, styrkeUnit, bruk, doseringStarttidspunkt, doseringSluttidspunkt, skalIkkeTasSammenMedAnnetLegemiddel);
    }

        /// <summary>
        /// Needs AssistertKommunikasjon as the current target; pushes the person who needs an
        /// interpreter.
        /// </summary>
        public bool TargetPersonTolkebehov()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PersonTolkebehov);
        }

        /// <summary>
        /// Pushes the preferred interpreter of the current AssistertKommunikasjon.
        /// </summary>
        public bool TargetPreferertTolk()
        {
            var infoAssistertKommunikasjon = GetTarget<AssistertKommunikasjon>();
            return PushTarget(infoAssistertKommunikasjon.__PreferertTolk);
        }

        /// <summary>
        /// Pushes the person who made the current reservation wish.
        /// </summary>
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

        /// <summary>
        /// Steps out of a previous TidsperiodeDiagnose, then walks the diagnosis periods of the
        /// current InfoIPLOSrelevantInformasjon.
        /// </summary>
        public bool TargetNextTidsperiodeDiagnose()
        {
            StepOutIfCurrentTargetTypeOf<TidsperiodeDiagnose>();

            var parent = GetTarget<InfoIPLOSrelevantInformasjon>();
            var enumeration = parent.TidsperiodeDiagnoseEnum;

            return TargetNext(parent.__TidsperiodeDiagnoseCollection, ref enumeration);
        }
        /// <summary>
        /// The start date is required and always marked as set. The period is appended and pushed,
        /// so AddMedisinskDiagnose attaches its diagnosis here.
        /// </summary>
        public void AddTidsperiodeDiagnoseTarget(DateTime startdatoDiagnose, DateTime? sluttdatoDiagnose)
        {
            var tidsperiodeDiagnose = new TidsperiodeDiagnose();
            tidsperiodeDiagnose.__StartdatoDiagnose = startdatoDiagnose;
            tidsperiodeDiagnose.__StartdatoDiagnoseSpecified = true;
            // A null end date stores default(DateTime) with the flag false. GetTidsperiodeDiagnose
            // then reports null, not year 1.
            tidsperiodeDiagnose.__SluttdatoDiagnose = sluttdatoDiagnose ?? new DateTime();
            tidsperiodeDiagnose.__SluttdatoDiagnoseSpecified = sluttdatoDiagnose != null;
            var parent = GetTarget<InfoIPLOSrelevantInformasjon>();
            CollectionHelper.InitCollection(ref parent.__TidsperiodeDiagnoseCollection);
            parent.__TidsperiodeDiagnoseCollection.Add(tidsperiodeDiagnose);
            PushTarget(tidsperiodeDiagnose);
        }

        /// <summary>
        /// The start date is returned as stored, and the end date is null unless its Specified flag
        /// is set.
        /// </summary>
        public void GetTidsperiodeDiagnose(out DateTime startdatoDiagnose, out DateTime? sluttdatoDiagnose)
        {
            var tidsperiodeDiagnose = GetTarget<TidsperiodeDiagnose>();
            startdatoDiagnose = tidsperiodeDiagnose.__StartdatoDiagnose;
            sluttdatoDiagnose = tidsperiodeDiagnose.__SluttdatoDiagnoseSpecified ? tidsperiodeDiagnose.__SluttdatoDiagnose : null;
        }

        /// <summary>
        /// The current Konsultasjon must hold an InnholdKonsultasjon; a null one throws when its
        /// fields are read.
        /// </summary>
        public void GetInnholdKonsultasjon(out string typeInnholdKonsultasjon, out string merknad)
        {
            var innholdKonsultasjon = GetTarget<Konsultasjon>().__InnholdKonsultasjon;
            typeInnholdKonsultasjon = MessageHandlerTargetingBase.GetCSValue(innholdKonsultasjon.__TypeInnholdKonsultasjon);
            merknad = innholdKonsultasjon.__Merknad;
        }

        /// <summary>
        /// The content type is coded with list 9137. The result replaces any earlier content and is
        /// not pushed.
        /// </summary>
        public void AddInnholdKonsultasjon(string typeInnholdKonsultasjon, string merknad)
        {
            var konsultasjon = GetTarget<Konsultasjon>();
            var innholdKonsultasjon = new InnholdKonsultasjon();

            innholdKonsultasjon.__TypeInnholdKonsultasjon = GetCS(MessageCode.KithCode.code_9137_TypeInnholdKonsultasjonsmelding, typeInnholdKonsultasjon);
            innholdKonsultasjon.__Merknad = merknad;

            konsultasjon.__InnholdKonsultasjon = innholdKonsultasjon;
        }

        /// <summary>
        /// Reads the tentative appointment that was pushed last. The time is free text, and the
        /// informed flags stay false when no InformertOm exists.
        /// </summary>
        public void GetInformasjonOmTentativTime(out string tentativtTidspunktTime, out string stedTime, out string merknad, out bool pasientInformert, out bool parorendeInformert)
        {
            parorendeInformert = false;
            pasientInformert = false;

            var informasjonOmTentativTime = GetTarget<InformasjonOmTentativTime>();
            tentativtTidspunktTime = informasjonOmTentativTime.__TentativtTidspunktTime;
            stedTime = informasjonOmTentativTime.__StedTime;
            merknad = informasjonOmTentativTime.__Merknad;
            var informertOM = informasjonOmTentativTime.__InformertOm;
            if (informertOM != null)
            {
                pasientInformert = informertOM.__PasientInformert;
                parorendeInformert = informertOM.__ParorendeInformert;
            }
        }

        /// <summary>
        /// Requires InfoKontrolltime as the current target. InformertOm is always created with both
        /// flags marked as set. The appointment replaces any earlier one and is pushed.
        /// </summary>
        public void AddInformasjonOmTentativTime(string tentativtTidspunktTime, string stedTime, string merknad, bool pasientInformert, bool parorendeInformert)
        {
            var parent = GetTarget<InfoKontrolltime>();
            var informasjonOmTentativTime = new InformasjonOmTentativTime();

            informasjonOmTentativTime.__TentativtTidspunktTime = tentativtTidspunktTime;
            informasjonOmTentativTime.__StedTime = stedTime;
            informasjonOmTentativTime.__Merknad = merknad;

            var informertOm = new InformertOm();
            informertOm.__ParorendeInformert = parorendeInformert;
            informertOm.__ParorendeInformertSpecified = true;
            informertOm.__PasientInformert = pasientInformert;
            informertOm.__PasientInformertSpecified = true;

            informasjonOmTentativTime.__InformertOm = informertOm;

            parent.__InformasjonOmTentativTime = informasjonOmTentativTime;

            PushTarget(informasjonOmTentativTime);
        }
    }
}
