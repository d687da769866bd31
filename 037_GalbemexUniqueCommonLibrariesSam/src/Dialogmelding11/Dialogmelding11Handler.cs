/*
 * Reads and builds a Dialogmelding version 1.1 message through a target stack inherited from
 * MessageHandler. PushDialogmelding clears the stack and puts the root object on it; each
 * Add…Target method creates a node, attaches it under the root or the current target and pushes
 * it, so later Get and Add calls work on that node. The TargetNext… methods walk collections with
 * enumerators kept in fields, so repeated calls continue where the last one stopped. Get methods
 * read the current target and split coded values into a value and a code-system string. The
 * message is built in order: CreateDialogmelding, then notes and queries, then role entries and
 * journal-info codes under them.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11
{
    public class Dialogmelding11Handler : MessageHandler, IDialogmelding11Handler
    {
        /// <summary>
        /// Root of the message; it is set once in a constructor, and every reset of the target
        /// stack starts from it.
        /// </summary>
        readonly private XmlClasses.Dialogmelding _dialogmelding;

        /// <summary>
        /// Kept between calls and passed by ref to GetNext/TargetNext, so each call moves one step
        /// further through the same collection.
        /// </summary>
        private IEnumerator _typeJournalinfoEnumerator;
        private IEnumerator _foresporselEnumerator;
        private IEnumerator _notatEnumerator;
        
        /// <summary>
        /// Starts an empty message and pushes its root, so CreateDialogmelding and the Add methods
        /// have a target at once.
        /// </summary>
        public Dialogmelding11Handler()
        {
            _dialogmelding = new XmlClasses.Dialogmelding();
            PushDialogmelding();
        }

        /// <summary>
        /// Deserializes an existing message from the stream, with schema checking when verifySchema
        /// is true, then pushes the root so navigation starts there.
        /// </summary>
        public Dialogmelding11Handler(Stream xmlStream, bool verifySchema)
        {
            _dialogmelding = DeserializeMessage<XmlClasses.Dialogmelding>(xmlStream, verifySchema, false);
            PushDialogmelding();
        }

        public XmlClasses.Dialogmelding Dialogmelding
        {
            get { return _dialogmelding; }
        }

        public MessageType MessageType { get { return MessageType.DIALOGMELDING; } }
        public MessageVersion MessageVersion { get { return MessageVersion.v11; } }

        // IMessage.Validate, as the other handlers do it: serialize with the schema check.
        public void Validate() { SerializeMessage(true); }


        /// <summary>
        /// Object the base class serializes.
        /// </summary>
        protected override object RootNode
        {
            get
            {
                return _dialogmelding;
            }
        }

        /// <summary>
        /// Builds a new schema set on every read, using XmlResourceResolver to resolve schema
        /// references.
        /// </summary>
        protected override System.Xml.Schema.XmlSchemaSet SchemaSet
        {
            get
            {
                var schemaSet = new XmlSchemaSet();
                schemaSet.XmlResolver = new XmlResourceResolver();
                schemaSet.Add(Namespaces.Dialogmelding_2013_01_23.schema);
                return schemaSet;
            }
        }

        /// <summary>
        /// Always throws.
        /// </summary>
        public override string Preview()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Dialogmelding message");
        }

        /// <summary>
        /// Always throws, like Preview.
        /// </summary>
        public override MemoryStream PreviewStream()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Dialogmelding message");
        }

        /// <summary>
        /// Default namespace used when the base class serializes the message.
        /// </summary>
        protected override string SerializeToNamespace
        {
            get { return "http://www.kith.no/xmlstds/dialog/2013-01-23"; }
        }

        protected override string XsltResourceName()
        {
            return "Dialog-v1_1-2html.xsl";
        }

        protected override string SchemaLocation
        {
            get { return "dialogmelding-v1.1.xsd"; }
        }

        /// <summary>
        /// Declares the kith and fk1 prefixes for the shared KITH and felleskomponent1 namespaces
        /// when the message is written.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces()
        {
            return new List<KeyValuePair<string, string>>
                       {
                           new KeyValuePair<string, string>("kith", "http://www.kith.no/xmlstds"),
                           new KeyValuePair<string, string>("fk1", "http://www.kith.no/xmlstds/felleskomponent1")
                       };
        }

        #region push funksjoner
        /// <summary>
        /// Clears the whole stack, so any nested Notat, Foresporsel or role target is dropped, and
        /// leaves only the root on top; the root is returned so callers can attach children to it
        /// directly.
        /// </summary>
        protected XmlClasses.Dialogmelding PushDialogmelding()
        {
            TargetStack.Clear();

            if (_dialogmelding == null)
                throw new MandatoryTagMissingException("Dialogmelding");
            else
                TargetStack.Push(_dialogmelding);

            return _dialogmelding;
        }

        #endregion

        #region GetDialogmelding
        /// <summary>
        /// Reads from the Dialogmelding target; the coded case type is split into its value and
        /// code system, and the free-text case type comes straight from the field.
        /// </summary>
        public void GetDialogmelding(out string sakstypeKodet, out string sakstypeKodeverk, out string sakstype)
        {
            var dialogmelding = GetTarget<XmlClasses.Dialogmelding>();
            sakstypeKodet = GetCVValue(dialogmelding.__SakstypeKodet);
            sakstypeKodeverk = GetCVKodeverk(dialogmelding.__SakstypeKodet);
            sakstype = dialogmelding.__Sakstype;
        }
        #endregion

        #region AddDialogmelding
        /// <summary>
        /// GetCV takes the code system first and the value second, the reverse of this method's
        /// parameter order; existing values are overwritten and the stack is reset to the root.
        /// </summary>
        public void CreateDialogmelding(string sakstypeKodet, string sakstypeKodeverk, string sakstype)
        {
            _dialogmelding.__SakstypeKodet = this.GetCV(sakstypeKodeverk, sakstypeKodet);
            _dialogmelding.__Sakstype = sakstype;

            PushDialogmelding();
        }
        #endregion

        #region GetForesporsel
        /// <summary>
        /// Reads the Foresporsel target; Formal is returned as a value without its code system, and
        /// Hastegrad is a CS code, so it has no code system either.
        /// </summary>
        public void GetForesporsel(out string typeForesp, out string typeForespKodeverk, out string emneSporsmaal,
            out object sporsmaal, out string formaal, out string begrunnelse, out string hastegrad, out DateTime? fraDato, out DateTime? tilDato, out string kodetOpplysning, out string kodetOpplysningKodeverk, out string dokIdForesp)
        {
            tilDato = null;
            fraDato = null;

            var target = GetTarget<XmlClasses.Foresporsel>();
            typeForesp = GetCVValue(target.__TypeForesp);
            typeForespKodeverk = GetCVKodeverk(target.__TypeForesp);
            emneSporsmaal = target.__EmneSporsmal;
            sporsmaal = target.__Sporsmal;
            formaal = GetCVValue(target.__Formal);
            begrunnelse = target.__Begrunnelse;
            hastegrad = GetCSValue(target.__Hastegrad);

            // The dates stay null unless their Specified flags are set, so a missing element is
            // told apart from a default DateTime.
            if (target.__FraDatoSpecified)
                fraDato = target.__FraDato;
            if (target.__TilDatoSpecified)
                tilDato = target.__TilDato;

            kodetOpplysning = GetCVValue(target.__KodetOpplysning);
            kodetOpplysningKodeverk = GetCVKodeverk(target.__KodetOpplysning);

            dokIdForesp = target.__DokIdForesp;
        }

        #endregion

        #region AddTypeJournalinfoTarget
        /// <summary>
        /// The code system is fixed to KITH 9066, and the code is appended to the current
        /// Foresporsel's list without pushing anything, so several calls add several codes under
        /// the same query.
        /// </summary>
        public void AddTypeJournalinfoTarget(string typeJournalinfo)
        {
            var typeJournalinfoCollection = GetCV(MessageCodes.MessageCode.KithCode.code_9066_KategoriIJournalInformasjon, typeJournalinfo);

            GetTarget<Foresporsel>().TypeJournalinfoCollection.Add(typeJournalinfoCollection);
        }

        /// <summary>
        /// Returns true and the code value while items remain; at the end it returns false with
        /// typeJournalinfo set to null.
        /// </summary>
        public bool GetNextTypeJournalinfo(out string typeJournalinfo)
        {
            var CVRel = GetNext<Kith.XmlClasses.CV>(GetTarget<Foresporsel>().TypeJournalinfoCollection, ref _typeJournalinfoEnumerator);
            if (CVRel != null)
            {
                typeJournalinfo = GetCVValue(CVRel);
                return true;
            }
            
            typeJournalinfo = null;
            return false;
        }
        #endregion

        #region AddForesporselTarget

        /// <summary>
        /// Purpose and urgency use the fixed code systems 9068 and 9067, while the query type and
        /// coded information take the code system from the caller; dates are only set when a value
        /// is given.
        /// </summary>
        public void AddForesporselTarget(string typeForesp, string typeForespKodeverk, string emneSporsmaal,
            object sporsmaal, string formaal, string begrunnelse, string hastegrad, DateTime? fraDato, DateTime? tilDato, string kodetOpplysning, string kodetOpplysningKodeverk, string dokIdForesp)
        {
            var foresporsel = new Foresporsel();

            foresporsel.__TypeForesp = GetCV(typeForespKodeverk, typeForesp);

            foresporsel.__EmneSporsmal = emneSporsmaal;

            foresporsel.__Sporsmal = sporsmaal;

            foresporsel.__Formal = GetCV(MessageCodes.MessageCode.KithCode.code_9068_FormalMedForesporselOmInformasjonFraEPJ, formaal);

            foresporsel.__Begrunnelse = begrunnelse;

            foresporsel.__Hastegrad = GetCS(MessageCodes.MessageCode.KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);

            if (fraDato.HasValue)
                foresporsel.FraDato = GetDateTime(fraDato.Value);

            if (tilDato.HasValue)
                foresporsel.TilDato = GetDateTime(tilDato.Value);

            foresporsel.__KodetOpplysning = GetCV(kodetOpplysningKodeverk, kodetOpplysning);

            foresporsel.__DokIdForesp = dokIdForesp;

            // The query's parent depends on the stack: under a Notat it becomes that note's single
            // Foresporsel, otherwise it is appended to the Dialogmelding's own list.
            var notat = GetNonMandatoryTarget<XmlClasses.Notat>();
            if (notat == null)
            {
                //Add Foresporsel to Dialogmelding
                var dialogmelding = PushDialogmelding();
                if (dialogmelding.__ForesporselCollection == null)
                    dialogmelding.__ForesporselCollection = new ForesporselCollection();

                dialogmelding.__ForesporselCollection.Add(foresporsel);
            }
            else
            {
                //Add foresporsel to Notat
                notat.__Foresporsel = foresporsel;
            }
            
            // The new query becomes the target for AddTypeJournalinfoTarget and the Get calls that
            // follow.
            PushTarget(foresporsel);
        }
        #endregion

        #region GetRollerRelatertTarget
        /// <summary>
        /// The hcp and person flags only report whether those child elements exist; their contents
        /// are not read here.
        /// </summary>
        public void GetRollerRelatertNotat(out string rolleNotat, out string rolleToPatient, out string rolleToPatientKodeverk, out bool hcp, out bool person)
        {
            person = false;
            hcp = false;
            var target = GetTarget<XmlClasses.RollerRelatertNotat>();
            // RollerRelatertNotat.RolleNotat
            rolleNotat = GetCVValue(target.__RolleNotat);

            // RollerRelatertNotat.RoleToPatient
            rolleToPatient = GetCVValue(target.__RoleToPatient);
            rolleToPatientKodeverk = GetCVKodeverk(target.__RoleToPatient);

            if (target.__HealthcareProfessional != null)
                hcp = true;

            if (target.__Person != null)
                person = true;
        }

        #endregion

        #region AddRollerRelatertNotatTarget
        /// <summary>
        /// The parent is whatever current target implements IRollerRelatertNotatCollectionParent;
        /// its collection is created on first use, and the role code system is fixed to KITH 9057.
        /// </summary>
        public void AddRollerRelatertNotatTarget(string rolleNotat, string rolleToPatient, string rolleToPatientKodeverk)
        {
            var target = GetTarget<XmlClasses.IRollerRelatertNotatCollectionParent>();
            if (target.RollerRelatertNotatCollection == null)
                target.RollerRelatertNotatCollection = new RollerRelatertNotatCollection();

            var collection = target.RollerRelatertNotatCollection;
            var rollerRelatertNotat = new RollerRelatertNotat();
            rollerRelatertNotat.__RolleNotat = GetCV(MessageCodes.MessageCode.KithCode.code_9057_RollerRelatertTilProduksjonAvNotat, rolleNotat);
            rollerRelatertNotat.__RoleToPatient = GetCV(rolleToPatientKodeverk, rolleToPatient);
            collection.Add(rollerRelatertNotat);

            PushTarget(rollerRelatertNotat);
        }
        #endregion

        #region GetNotatTarget
        /// <summary>
        /// Reads the Notat target; tekstNotatInnhold stays null when the content field is null, and
        /// datoNotat only gets a value when its Specified flag is set.
        /// </summary>
        public void GetNotat(out string temaKodet, out string temaKodetKodeverk, out string tema, out object tekstNotatInnhold, out string merknad, out string dokIdNotat, out DateTime? datoNotat)
        {
            datoNotat = null;
            tekstNotatInnhold = null;
            var target = GetTarget<XmlClasses.Notat>();

            temaKodet = GetCVValue(target.__TemaKodet);
            temaKodetKodeverk = GetCVKodeverk(target.__TemaKodet);
            tema = target.__Tema;

            if (target.__TekstNotatInnhold != null)
                tekstNotatInnhold = target.__TekstNotatInnhold;

            merknad = target.__Merknad;

            dokIdNotat = target.__DokIdNotat;

            if (target.__DatoNotatSpecified)
                datoNotat = target.__DatoNotat;
        }
        #endregion

        #region AddNotatTarget
        /// <summary>
        /// Always adds the Notat at the root, because PushDialogmelding clears the stack whatever
        /// the current target was.
        /// </summary>
        public void AddNotatTarget(string temaKodet, string temaKodetKodeverk, string tema, object tekstNotatInnhold, string merknad, string dokIdNotat, DateTime? datoNotat)
        {
            Notat notat = new Notat();
            notat.__TemaKodet = GetCV(temaKodetKodeverk, temaKodet);
            notat.__Tema = tema;
            notat.__TekstNotatInnhold = tekstNotatInnhold;
            notat.__Merknad = merknad;
            notat.__DokIdNotat = dokIdNotat;
            if (datoNotat.HasValue)
            {
                notat.DatoNotat = GetDateTime(datoNotat.Value);
                // The Specified flag is set by hand so the serializer writes DatoNotat.
                notat.__DatoNotatSpecified = true;
            }
            var dialogmelding = PushDialogmelding();
            if (dialogmelding.__NotatCollection == null)
                dialogmelding.__NotatCollection = new NotatCollection();
            dialogmelding.__NotatCollection.Add(notat);

            PushTarget(notat);
        }
        #endregion

        #region targeting
        /// <summary>
        /// Set the Foresporsel-item below Notat as handler target. Return false if there is
        /// no Foresporsel below the Notat on the target stack. Without a Notat, step to the
        /// next Foresporsel of the Dialogmelding.
        /// </summary>
        public bool TargetNextForesporsel()
        {
            // A Notat holds at most one Foresporsel, so no enumerator is used for it; it is pushed
            // directly.
            XmlClasses.Notat notat = GetNonMandatoryTarget<XmlClasses.Notat>();
            if (notat != null)
            {
                if (notat.__Foresporsel == null)
                    return false;
                else
                {
                    PushTarget(notat.__Foresporsel);
                    return true;
                }
            }
            
            // Without a Notat on the stack, the stack is reset and the shared Foresporsel
            // enumerator moves one step through the root's list.
            PushDialogmelding();
            return TargetNext(_dialogmelding.__ForesporselCollection, ref _foresporselEnumerator);
            
        }

        /// <summary>
        /// MoveNext on the notatList and set current as handler target
        /// </summary>
        public bool TargetNextNotat()
        {
            // Resets to the root before each step, so the Notat that is found sits directly above
            // the root.
            PushDialogmelding();
            return TargetNext(_dialogmelding.__NotatCollection, ref _notatEnumerator);
        }

        /// <summary>
        /// Steps to the next role entry of the current parent and pushes it; returns false when the
        /// parent has none left.
        /// </summary>
        public bool TargetNextRollerRelatertNotat()
        {
            // When the current target is itself a role entry, stepping out first brings its parent
            // back to the top, so consecutive calls walk siblings instead of looking inside the
            // entry.
            if (GetTargetType() == typeof(XmlClasses.RollerRelatertNotat))
                StepOut();

            var IEnumerator = GetTarget<XmlClasses.IRollerRelatertNotatCollectionParent>().RollerRelatertNotatEnumerator;
            // A null enumerator means the parent has no role collection.
            if (IEnumerator == null)
                return false;
            if (!IEnumerator.MoveNext())
            {
                // Reset at the end lets a later loop over the same parent start again from the
                // first entry.
                IEnumerator.Reset();
                return false;
            }
            PushTarget(IEnumerator.Current);
            return true;
        }


        /// <summary>
        /// Puts the target back on the message root and drops any nested target.
        /// </summary>
        public void TargetDialogmelding()
        {
            PushDialogmelding();
        }
        #endregion
    }
}
