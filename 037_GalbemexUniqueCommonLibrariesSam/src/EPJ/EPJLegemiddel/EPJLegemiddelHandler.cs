/*
 * Builds and reads one medication record message. The record is a tree rooted at a Legemidler
 * object, and a target stack tracks which node calls act on. Both constructors end with the root
 * as the only stack entry: one creates an empty root with metadata and a fresh GUID id, and the
 * other deserializes it from a stream. Target methods move into child nodes, and Add…Target
 * methods create a child, attach it to the current target and push it. Plain Add… methods attach a
 * leaf without pushing, and Get… methods copy the current target's values into out parameters.
 * Every Get/Add asks GetTarget for a specific node type, so callers must navigate to the matching
 * node first.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using static Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Namespaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel
{
    /// <summary>
    /// Handler for the medication message type; serialization details come from the overrides
    /// below, and navigation and value conversion come from the base handler.
    /// </summary>
    public class EPJLegemiddelHandler : EPJMessageHandler, IEPJLegemiddelHandler
    {
        /// <summary>
        /// Root of the message tree. All navigation restarts from it, and the IBasiskomponent and
        /// ICommonMessage properties read their values from it.
        /// </summary>
        private Legemidler _legemidler;

        /// <summary>
        /// Starts a new, empty message. The root gets its metadata and a GUID string as component
        /// id, and that id is also what MessageId returns.
        /// </summary>
        public EPJLegemiddelHandler()
        {
            _legemidler = new Legemidler();
            _legemidler.setMetaData();
            _legemidler.__komponentID = Guid.NewGuid().ToString();

            // Makes the root the current target so Add… calls can start straight away.
            PushLegemidler();
        }

        /// <summary>
        /// Loads an existing message, passing verifySchema through to DeserializeMessage. If no
        /// root comes back, PushLegemidler throws MandatoryTagMissingException.
        /// </summary>
        public EPJLegemiddelHandler(Stream xmlStream, bool verifySchema)
        {
            _legemidler = DeserializeMessage<Legemidler>(xmlStream, verifySchema);

            PushLegemidler();
        }

        /// <summary>
        /// Root object the base handler works from.
        /// </summary>
        protected override object RootNode => _legemidler;

        /// <summary>
        /// A new schema set is built on every read of this property.
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            get
            {
                XmlSchemaSet result = new XmlSchemaSet();
                // The resolver is set before the schema is added so it is in place when references
                // inside the schema are resolved.
                result.XmlResolver = new XmlResourceResolver();
                result.Add(EPJLegemiddel_2008_02_20.schema);
                return result;
            }
        }

        /// <summary>
        /// Same URI as the epj3 prefix declared in ExtraNamespaces.
        /// </summary>
        protected override string SerializeToNamespace => "http://www.kith.no/xmlstds/epj/epj3/2008-02-20";

        protected override string XsltResourceName()
        {
            // No XSLT resource is used for this message type.
            return null;
        }

        protected override string SchemaLocation => "EPJ-legemiddel-mv.xsd";

        /// <summary>
        /// Prefix and URI pairs declared on output; a new list is returned on each call.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>
            {
                new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                new KeyValuePair<string, string>("m1", "http://www.kith.no/xmlstds/epj/meta/2008-02-20"),
                new KeyValuePair<string, string>("epj3", "http://www.kith.no/xmlstds/epj/epj3/2008-02-20"),
                new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1"),
            };
        }

        #region Legemidler_2008_02_20

        /// <summary>
        /// Resets navigation so the root is the only entry on the stack.
        /// </summary>
        private void PushLegemidler()
        {
            TargetStack.Clear();
            // A missing root throws after the clear, so in that case the stack is left empty.
            if (_legemidler == null)
            {
                throw new MandatoryTagMissingException("Legemidler");
            }

            TargetStack.Push(_legemidler);
        }

        /// <summary>
        /// Public way back to the root, dropping any depth reached before.
        /// </summary>
        public void TargetLegemidler()
        {
            PushLegemidler();
        }

        /// <summary>
        /// The current target must implement ILegemiddelinfoSingleParent; the result is whatever
        /// PushTarget reports for its Legemiddelinfo.
        /// </summary>
        public bool TargetLegemiddelinfo()
        {
            ILegemiddelinfoSingleParent target = GetTarget<ILegemiddelinfoSingleParent>();
            return PushTarget(target.Legemiddelinfo);
        }

        /// <summary>
        /// Walks Legemiddelinfo siblings one per call.
        /// </summary>
        public bool TargetNextLegemiddelinfo()
        {
            // If the previous call left a Legemiddelinfo as current target, this steps back to its
            // parent first so the next sibling is reached rather than a child.
            StepOutIfCurrentTargetTypeOf<Legemiddelinfo>();

            ILegemiddelinfoCollectionParent target = GetTarget<ILegemiddelinfoCollectionParent>();
            // The enumerator lives on the parent as a property, and a property cannot be passed by
            // ref. It is copied into a local, advanced, and written back, so the position survives
            // to the next call.
            IEnumerator enumerator = target.LegemiddelinfoEnum;
            bool found = TargetNext(target.LegemiddelinfoCollection, ref enumerator);
            target.LegemiddelinfoEnum = enumerator;
            return found;
        }

        /// <summary>
        /// Same as TargetLegemiddelinfo, for the single LegemidlerAdministrertVedOverforing child.
        /// </summary>
        public bool TargetLegemidlerAdministrertVedOverforing()
        {
            ILegemidlerAdministrertVedOverforingSingleParent target = GetTarget<ILegemidlerAdministrertVedOverforingSingleParent>();
            return PushTarget(target.LegemidlerAdministrertVedOverforing);
        }

        /// <summary>
        /// Same stepping-out and enumerator write-back pattern as TargetNextLegemiddelinfo, over
        /// LegemidlerAdministrertVedOverforing items.
        /// </summary>
        public bool TargetNextLegemidlerAdministrertVedOverforing()
        {
            StepOutIfCurrentTargetTypeOf<LegemidlerAdministrertVedOverforing>();

            ILegemidlerAdministrertVedOverforingCollectionParent target = GetTarget<ILegemidlerAdministrertVedOverforingCollectionParent>();
            IEnumerator enumerator = target.LegemidlerAdministrertVedOverforingEnum;
            bool found = TargetNext(target.LegemidlerAdministrertVedOverforingCollection, ref enumerator);
            target.LegemidlerAdministrertVedOverforingEnum = enumerator;
            return found;
        }

        /// <summary>
        /// Unlike the bool-returning Target methods, this one treats the child as required. It
        /// throws when the current Legemiddelinfo has none and ignores PushTarget's result.
        /// </summary>
        public void TargetForenkletForskrivning()
        {
            Legemiddelinfo target = GetTarget<Legemiddelinfo>();

            if (target.__ForenkletForskrivning == null)
            {
                throw new MandatoryTagMissingException("ForenkletForskrivning");
            }

            PushTarget(target.__ForenkletForskrivning);
        }

        /// <summary>
        /// The current target must be a LegemidlerAdministrertVedOverforing. Its enumerator is a
        /// field, so it can be passed by ref directly.
        /// </summary>
        public bool TargetNextAdmAvHelsepersonell()
        {
            LegemidlerAdministrertVedOverforing target = GetTarget<LegemidlerAdministrertVedOverforing>();
            return TargetNext(target.__AdmAvHelsepersonellCollection, ref target.AdmAvHelsepersonellEnumerator);
        }

        /// <summary>
        /// Same as TargetNextAdmAvHelsepersonell, over the Egenadministrering collection.
        /// </summary>
        public bool TargetNextEgenadministrering()
        {
            LegemidlerAdministrertVedOverforing target = GetTarget<LegemidlerAdministrertVedOverforing>();
            return TargetNext(target.__EgenadministreringCollection, ref target.EgenadministreringEnumerator);
        }

        //Targeting builders

        public string AddLegemidlerTarget()
        {
            // Replaces the whole root with a new, empty Legemidler, so anything built or loaded
            // before is dropped. The stack is then reset to the new root, and the new root's id is
            // returned.
            _legemidler = new Legemidler();
            _legemidler.setMetaData();
            _legemidler.__komponentID = Guid.NewGuid().ToString();

            TargetLegemidler();
            return _legemidler.__komponentID;
        }

        /// <summary>
        /// The current target must hold a Legemiddelinfo collection. The new item is appended and
        /// pushed, so following Add… calls fill it, and its new GUID is returned.
        /// </summary>
        public string AddLegemiddelinfoTarget()
        {
            ILegemiddelinfoCollectionParent target = GetTarget<ILegemiddelinfoCollectionParent>();

            Legemiddelinfo legemiddelinfo = new Legemiddelinfo();
            legemiddelinfo.setMetaData();
            legemiddelinfo.__komponentID = Guid.NewGuid().ToString();

            // The collection is created lazily on the first add.
            if (target.LegemiddelinfoCollection == null)
            {
                target.LegemiddelinfoCollection = new LegemiddelinfoCollection();
            }
            target.LegemiddelinfoCollection.Add(legemiddelinfo);

            PushTarget(legemiddelinfo);

            return legemiddelinfo.__komponentID;
        }


        /// <summary>
        /// Attaches a new LegemidlerAdministrertVedOverforing under whichever parent kind the
        /// current target is, pushes it and returns its GUID.
        /// </summary>
        public string AddLegemidlerAdministrertVedOverforingTarget()
        {
            // Stepping out first means repeated calls add siblings under the same parent instead
            // of trying to nest under the previous one.
            StepOutIfCurrentTargetTypeOf<LegemidlerAdministrertVedOverforing>();

            // Untyped read, since either parent interface is accepted.
            object currentTarget = GetTarget();

            LegemidlerAdministrertVedOverforing laVO = new LegemidlerAdministrertVedOverforing();
            laVO.setMetaData();
            laVO.__komponentID = Guid.NewGuid().ToString();

            ILegemidlerAdministrertVedOverforingSingleParent singleParent = currentTarget as ILegemidlerAdministrertVedOverforingSingleParent;
            ILegemidlerAdministrertVedOverforingCollectionParent collectionParent = currentTarget as ILegemidlerAdministrertVedOverforingCollectionParent;

            // The single-parent check comes first, so a target implementing both interfaces is
            // treated as a single parent. That assignment replaces any existing child.
            if (singleParent != null)
            {
                singleParent.LegemidlerAdministrertVedOverforing = laVO;
            }
            else if (collectionParent != null)
            {
                if (collectionParent.LegemidlerAdministrertVedOverforingCollection == null)
                {
                    collectionParent.LegemidlerAdministrertVedOverforingCollection = new ArrayList();
                }

                collectionParent.LegemidlerAdministrertVedOverforingCollection.Add(laVO);
            }
            else
            {
                // A current target that is neither parent kind throws.
                throw new MandatoryTagMissingException("LegemidlerAdministrertVedOverforing parent");
            }

            PushTarget(laVO);

            return laVO.__komponentID;
        }

        /// <summary>
        /// Reports which kinds of administration are present by whether each collection exists, not
        /// whether it has items. A created but empty collection still gives true.
        /// </summary>
        public void GetLegemidlerAdministrertVedOverforing(out bool isAdmAvHelsepersonell, out bool isEgenadministrering)
        {
            LegemidlerAdministrertVedOverforing target = GetTarget<LegemidlerAdministrertVedOverforing>();
            isAdmAvHelsepersonell = target.__AdmAvHelsepersonellCollection != null;
            isEgenadministrering = target.__EgenadministreringCollection != null;
        }

        /// <summary>
        /// Copies the Forskrivningsinfo of the current IForskrivningsinfoParent into out
        /// parameters, returning false and leaving the defaults below when there is none.
        /// </summary>
        public bool GetForskrivningsinfo(out string bruksomradeTekst, out string dosVeiledEnkel, out string nr, out string navn,
            out string generiskNavn, out string atc, out string legemiddelform, out string styrkeValue, out string styrkeUnit,
            out string bruk, out DateTime? doseringStarttidspunkt, out DateTime? doseringSluttidspunkt, out bool skalIkkeTasSammenMedAnnetLegemiddel)
        {
            // Out parameters must all be assigned before any return, including the early false
            // return, so every one is given a default first.
            skalIkkeTasSammenMedAnnetLegemiddel = false;
            doseringSluttidspunkt = default(DateTime?);
            doseringStarttidspunkt = default(DateTime?);
            bruk = null;
            styrkeUnit = null;
            styrkeValue = null;
            legemiddelform = null;
            atc = null;
            generiskNavn = null;
            navn = null;
            nr = null;
            dosVeiledEnkel = null;
            bruksomradeTekst = null;
            Forskrivningsinfo target = GetTarget<IForskrivningsinfoParent>().Forskrivningsinfo;
            if (target == null)
            {
                return false;
            }

            bruksomradeTekst = target.__BruksomradeTekst;
            dosVeiledEnkel = target.__DosVeiledEnkel;
            nr = target.__Nr;
            navn = target.__Navn;
            generiskNavn = target.__GeneriskNavn;
            // Only the coded value is read back. The ATC display name stored by
            // AddForskrivningsinfo is not returned.
            atc = GetCSValue(target.__Atc);
            legemiddelform = GetCSValue(target.__Legemiddelform);
            // Strength is split into a value and a unit by GetPQValue.
            styrkeValue = GetPQValue(target.__Styrke, out styrkeUnit);
            bruk = GetCSValue(target.__Bruk);
            doseringStarttidspunkt = GetTSValue(target.__DoseringStarttidspunkt);
            doseringSluttidspunkt = GetTSValue(target.__DoseringSluttidspunkt);
            skalIkkeTasSammenMedAnnetLegemiddel = target.__SkalIkkeTasSammenMedAnnetLegemiddel;
            return true;
        }

        /// <summary>
        /// Builds a new Forskrivningsinfo and sets it on the current target, replacing any existing
        /// one. It is not pushed, so the current target stays the same.
        /// </summary>
        public void AddForskrivningsinfo(string bruksomradeTekst, string dosVeiledEnkel, string nr, string navn,
            string generiskNavn, string atcKode, string atcDN, string legemiddelform, string styrkeValue,
            string styrkeUnit, string bruk, DateTime? doseringStarttidspunkt, DateTime? doseringSluttidspunkt,
            bool skalIkkeTasSammenMedAnnetLegemiddel)
        {
            IForskrivningsinfoParent target = GetTarget<IForskrivningsinfoParent>();

            Forskrivningsinfo forskrivningsinfo = new Forskrivningsinfo();
            forskrivningsinfo.__BruksomradeTekst = bruksomradeTekst;
            forskrivningsinfo.__DosVeiledEnkel = dosVeiledEnkel;
            forskrivningsinfo.__Nr = nr;
            forskrivningsinfo.__Navn = navn;
            forskrivningsinfo.__GeneriskNavn = generiskNavn;
            // The ATC code is built inline only when atcKode is given. With a null code, Atc stays
            // unset and atcDN is ignored.
            if (atcKode != null)
            {
                forskrivningsinfo.__Atc = new CS();
                forskrivningsinfo.__Atc.__V = atcKode;
                forskrivningsinfo.__Atc.__DN = atcDN;
            }
            // Form, strength unit and use are coded against KITH lists 9078, 9090 and 9101.
            forskrivningsinfo.__Legemiddelform = GetCS(MessageCode.KithCode.code_9078_Legemiddelform, legemiddelform);
            forskrivningsinfo.__Styrke = GetPQ(styrkeValue, MessageCode.KithCode.code_9090_Benevning_for_legemidlers_styrke, styrkeUnit);
            forskrivningsinfo.__Bruk = GetCS(MessageCode.KithCode.code_9101_Legemiddel_bruksomraade, bruk);
            forskrivningsinfo.__DoseringStarttidspunkt = GetTS(doseringStarttidspunkt);
            forskrivningsinfo.__DoseringSluttidspunkt = GetTS(doseringSluttidspunkt);
            forskrivningsinfo.SkalIkkeTasSammenMedAnnetLegemiddel = skalIkkeTasSammenMedAnnetLegemiddel;

            target.Forskrivningsinfo = forskrivningsinfo;
        }



        /// <summary>
        /// The current target must be a ForenkletForskrivning, as reached through
        /// TargetForenkletForskrivning.
        /// </summary>
        public void GetForenkletForskrivning(out string statusTilForskrivningen, out string inngaarIMultidose, out string reseptId, out string merknad)
        {
            ForenkletForskrivning target = GetTarget<ForenkletForskrivning>();
            statusTilForskrivningen = GetCSValue(target.__StatusTilForskrivningen);
            inngaarIMultidose = GetCSValue(target.__InngaarIMultidose);
            reseptId = target.__ReseptId;
            merknad = target.__Merknad;
        }

        /// <summary>
        /// Replaces any ForenkletForskrivning on the current Legemiddelinfo and pushes the new one.
        /// Status and multidose are coded against lists 9104 and 9103.
        /// </summary>
        public void AddForenkletForskrivningTarget(string statusTilForskrivningen, string inngaarIMultidose, string reseptId, string merknad)
        {
            Legemiddelinfo target = GetTarget<Legemiddelinfo>();

            ForenkletForskrivning forenkletForskrivning = new ForenkletForskrivning();
            forenkletForskrivning.__StatusTilForskrivningen = GetCS(MessageCode.KithCode.code_9104_Status_til_forskrivning, statusTilForskrivningen);
            forenkletForskrivning.__InngaarIMultidose = GetCS(MessageCode.KithCode.code_9103_Multidose, inngaarIMultidose);
            forenkletForskrivning.__ReseptId = reseptId;
            forenkletForskrivning.__Merknad = merknad;

            target.__ForenkletForskrivning = forenkletForskrivning;

            PushTarget(forenkletForskrivning);
        }


        /// <summary>
        /// The current target must be an AdmAvHelsepersonell.
        /// </summary>
        public void GetAdmAvHelsepersonell(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart,
            out DateTime? admSlutt, out string admStatus)
        {
            AdmAvHelsepersonell target = GetTarget<AdmAvHelsepersonell>();

            admEnkeltdoseValue = GetPQValue(target.__AdmEnkeltdose, out admEnkeltdoseUnit);
            // The start time is treated as required. If GetTSValue yields null, Nullable.Value
            // throws InvalidOperationException, while the end time may stay null.
            admStart = GetTSValue(target.__AdmStart).Value;
            admSlutt = GetTSValue(target.__AdmSlutt);
            admStatus = GetCSValue(target.__AdmStatus);
        }

        /// <summary>
        /// Appends a new AdmAvHelsepersonell to the current LegemidlerAdministrertVedOverforing and
        /// pushes it, so AddAdministrertLegemiddel can follow. The dose unit uses list 9090 and the
        /// status uses list 9083.
        /// </summary>
        public void AddAdmAvHelsepersonellTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt, string admStatus)
        {
            LegemidlerAdministrertVedOverforing target = GetTarget<LegemidlerAdministrertVedOverforing>();

            AdmAvHelsepersonell admAvHelsepersonell = new AdmAvHelsepersonell();
            admAvHelsepersonell.__AdmEnkeltdose = GetPQ(admEnkeltdoseValue, MessageCode.KithCode.code_9090_Benevning_for_legemidlers_styrke, admEnkeltdoseUnit);
            admAvHelsepersonell.__AdmStart = GetTS(admStart);
            admAvHelsepersonell.__AdmSlutt = GetTS(admSlutt);
            admAvHelsepersonell.__AdmStatus = GetCS(MessageCode.KithCode.code_9083_AdministrasjonsstatusForskrevetLegemiddel, admStatus);

            // The collection is created lazily on the first add.
            if (target.__AdmAvHelsepersonellCollection == null)
            {
                target.__AdmAvHelsepersonellCollection = new AdmAvHelsepersonellCollection();
            }

            target.__AdmAvHelsepersonellCollection.Add(admAvHelsepersonell);

            PushTarget(admAvHelsepersonell);
        }

        /// <summary>
        /// Same reading as GetAdmAvHelsepersonell without a status, and the start time is required
        /// in the same way.
        /// </summary>
        public void GetEgenadministrering(out string admEnkeltdoseValue, out string admEnkeltdoseUnit, out DateTime admStart, out DateTime? admSlutt)
        {
            Egenadministrering target = GetTarget<Egenadministrering>();

            admEnkeltdoseValue = GetPQValue(target.__AdmEnkeltdose, out admEnkeltdoseUnit);
            admStart = GetTSValue(target.__AdmStart).Value;
            admSlutt = GetTSValue(target.__AdmSlutt);
        }

        /// <summary>
        /// Appends and pushes a new Egenadministrering, so AddNextUtlevertLegemiddel can follow.
        /// The dose unit is coded against list 9090.
        /// </summary>
        public void AddEgenadministreringTarget(string admEnkeltdoseValue, string admEnkeltdoseUnit, DateTime admStart, DateTime? admSlutt)
        {
            LegemidlerAdministrertVedOverforing target = GetTarget<LegemidlerAdministrertVedOverforing>();

            Egenadministrering egenadministrering = new Egenadministrering();
            egenadministrering.__AdmEnkeltdose = GetPQ(admEnkeltdoseValue, MessageCode.KithCode.code_9090_Benevning_for_legemidlers_styrke, admEnkeltdoseUnit);
            egenadministrering.__AdmStart = GetTS(admStart);
            egenadministrering.__AdmSlutt = GetTS(admSlutt);

            if (target.__EgenadministreringCollection == null)
            {
                target.__EgenadministreringCollection = new EgenadministreringCollection();
            }

            target.__EgenadministreringCollection.Add(egenadministrering);

            PushTarget(egenadministrering);
        }

        /// <summary>
        /// Reads from the current AdmAvHelsepersonell; returns false with a null kvantum when it
        /// has no AdministrertLegemiddel.
        /// </summary>
        public bool GetAdministrertLegemiddel(out string kvantum)
        {
            kvantum = null;
            AdministrertLegemiddel target = GetTarget<AdmAvHelsepersonell>().__AdministrertLegemiddel;
            if (target == null)
            {
                return false;
            }

            kvantum = target.__Kvantum;

            return true;
        }

        /// <summary>
        /// Sets or replaces the single child without pushing it, so the AdmAvHelsepersonell remains
        /// the current target.
        /// </summary>
        public void AddAdministrertLegemiddel(string kvantum)
        {
            AdmAvHelsepersonell target = GetTarget<AdmAvHelsepersonell>();

            AdministrertLegemiddel administrertLegemiddel = new AdministrertLegemiddel();
            administrertLegemiddel.__Kvantum = kvantum;

            target.__AdministrertLegemiddel = administrertLegemiddel;
        }

        /// <summary>
        /// Returns the next UtlevertLegemiddel of the current Egenadministrering on each call. The
        /// position is kept in that object's enumerator field. When GetNext gives null, the result
        /// is false and the out value stays null.
        /// </summary>
        public bool GetNextUtlevertLegemiddel(out string AntEnkeltdoser)
        {
            AntEnkeltdoser = null;
            Egenadministrering target = GetTarget<Egenadministrering>();
            UtlevertLegemiddel utlevertLegemiddel = GetNext<UtlevertLegemiddel>(target.__UtlevertLegemiddelCollection, ref target.UtlevertLegemiddelEnumerator);

            if (utlevertLegemiddel != null)
            {
                AntEnkeltdoser = utlevertLegemiddel.__AntEnkeltdoser;
            }

            return utlevertLegemiddel != null;
        }

        /// <summary>
        /// Appends without pushing, so the Egenadministrering stays current and repeated calls add
        /// siblings.
        /// </summary>
        public void AddNextUtlevertLegemiddel(string AntEnkeltdoser)
        {
            Egenadministrering target = GetTarget<Egenadministrering>();
            UtlevertLegemiddel utlevertLegemiddel = new UtlevertLegemiddel();
            utlevertLegemiddel.__AntEnkeltdoser = AntEnkeltdoser;

            if (target.__UtlevertLegemiddelCollection == null)
            {
                target.__UtlevertLegemiddelCollection = new UtlevertLegemiddelCollection();
            }

            target.__UtlevertLegemiddelCollection.Add(utlevertLegemiddel);
        }

        #endregion

        #region IBasiskomponent

        /// <summary>
        /// These component values always come from the current root, so after AddLegemidlerTarget
        /// they describe the new root.
        /// </summary>
        public basiskomponenttype Basiskomponenttype => _legemidler.basiskomponenttype;

        public string Komponenttype => _legemidler.__komponenttype;

        public informasjonskategori Informasjonskategori => _legemidler.informasjonskategori;

        public string KomponentId => _legemidler.__komponentID;

        #endregion

        #region ICommonMessage (parts)

        /// <summary>
        /// Fixed type and version for this handler regardless of content.
        /// </summary>
        public MessageType MessageType => MessageType.EPJLEGEMIDDEL;

        public MessageVersion MessageVersion => MessageVersion.v10;

        /// <summary>
        /// The message id is the root's component id, the same value as KomponentId.
        /// </summary>
        public string MessageId => _legemidler.__komponentID;

        #endregion

        /// <summary>
        /// Validates by running SerializeMessage(true). Nothing it returns is kept, so the only
        /// effect is whatever that call checks or throws.
        /// </summary>
        public void Validate()
        {
            SerializeMessage(true);
        }
    }
}
