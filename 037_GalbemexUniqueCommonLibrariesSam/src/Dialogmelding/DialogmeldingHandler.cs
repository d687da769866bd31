/*
 * Reads and builds a dialog message through a stack of targets. The root is pushed first. Each Add
 * method creates an element, hangs it under the root or under the current target, and pushes it.
 * Each Get method reads the object of its type that GetTarget returns, so it needs an earlier Add
 * or TargetNext call to have pushed that object. The TargetNext methods walk notes, requests and
 * roles one at a time, keeping their position in enumerator fields or on the parent. CreateHandler
 * chooses between this handler and Dialogmelding11Handler by the message's root namespace.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding {
    public class DialogmeldingHandler : MessageHandler, IDialogmeldingHandler {
        /// <summary>
        /// The message root. PushDialogmelding throws if it is null, and CreateDialogmelding
        /// recreates it in that case.
        /// </summary>
        Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding _dialogmelding;
        /// <summary>
        /// Position used by TargetNextNotat, passed by ref to TargetNext so each call continues
        /// where the previous one stopped; it starts null.
        /// </summary>
        IEnumerator _enumNotat=null;
        /// <summary>
        /// The same kind of position for the root's request list, used by TargetNextForesporsel.
        /// </summary>
        IEnumerator _enumForesporsel=null;

        protected override object RootNode
        {
            get
            {
                return _dialogmelding;
            }
        }

        protected override XmlSchemaSet SchemaSet
        {
            get {
                // A new set is built on every read. The resolver is set before Add, so references
                // that the schema imports or includes are resolved through it rather than the
                // default resolver.
                var xmlSchemaSet = new XmlSchemaSet { XmlResolver = new XmlResourceResolver() };
                xmlSchemaSet.Add(Namespaces.Dialogmelding_2006_10_11.schema);
                return xmlSchemaSet;
            }
        }

        /// <summary>
        /// The exception points callers to the header message; neither preview overload produces
        /// output for this message.
        /// </summary>
        public override string Preview()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Dialogmelding message");
        }

        public override MemoryStream PreviewStream()
        {
            throw new Exception("The preview function should be called on MsgHead, not the Dialogmelding message");
        }

        /// <summary>
        /// Starts an empty message and pushes its root, so the Add methods can be called straight
        /// away.
        /// </summary>
        public DialogmeldingHandler() {
            _dialogmelding = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding();
            PushDialogmelding();
        }

        /// <summary>
        /// Deserializes the stream into the root, checking it against the schema when verifySchema
        /// is true. A stream that yields no root makes PushDialogmelding throw
        /// MandatoryTagMissingException.
        /// </summary>
        public DialogmeldingHandler(Stream xmlStream, bool verifySchema) {
            _dialogmelding = DeserializeMessage<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding>(xmlStream, verifySchema, false);
            PushDialogmelding();
        }

        #region IMessageHandler members

        public MessageType MessageType {
            get { return MessageType.DIALOGMELDING; }
        }

        public MessageVersion MessageVersion {
            get { return MessageVersion.v12; }
        }

        // IMessage.Validate, as the other handlers do it: serialize with the schema check.
        public void Validate() {
            SerializeMessage(true);
        }

        /// <summary>
        /// Any stream whose namespace is not the 2013-01-23 one is read by this class, but output
        /// is always written in this 2006-10-11 namespace.
        /// </summary>
        protected override string SerializeToNamespace {
            get { return "http://www.kith.no/xmlstds/dialog/2006-10-11"; }
        }

        protected override string XsltResourceName() {
            return "Dialog2html.xsl";
        }

        protected override string SchemaLocation {
            get { return "dialogmelding.xsd"; }
        }

        /// <summary>
        /// Declares these prefixes on the output, so shared elements from the kith and
        /// felleskomponent1 namespaces are written with short prefixes.
        /// </summary>
        protected override List<KeyValuePair<string, string>> ExtraNamespaces() {
            return new List<KeyValuePair<string, string>>{
                new KeyValuePair<string,string>("kith","http://www.kith.no/xmlstds"),
                new KeyValuePair<string,string>("fk1","http://www.kith.no/xmlstds/felleskomponent1"),
            };
        }
        #endregion

        /// <summary>
        /// Pushes the root again on every call and returns it, so a child pushed next lies directly
        /// above the root. Throws MandatoryTagMissingException when there is no root.
        /// </summary>
        protected Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding PushDialogmelding() {
            if (_dialogmelding == null) {
                throw new MandatoryTagMissingException("Dialogmelding");
            }
            TargetStack.Push(_dialogmelding);
            return _dialogmelding;
        }

        /// <summary>
        /// Returns the case type as a value, its code system and a plain text. The first two both
        /// come from the single coded field __SakstypeKodet.
        /// </summary>
        public void GetDialogmelding(out string sakstypeKodet, out string sakstypeKodeverk, out string sakstype) {
            var dialogmelding = GetTarget<Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding>();
            sakstypeKodet = MessageHandlerTargetingBase.GetCVValue(dialogmelding.__SakstypeKodet);
            sakstypeKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(dialogmelding.__SakstypeKodet);
            sakstype = dialogmelding.__Sakstype;
        }

        /// <summary>
        /// Reuses an existing root, so calling this after the parameterless constructor overwrites
        /// the case type fields and keeps any notes or requests already added.
        /// </summary>
        // OPUS (022 KITHXmlHelper) calls these with only their leading arguments; the rest default to null.
        public void CreateDialogmelding(string sakstypeKodet = null, string sakstypeKodeverk = null, string sakstype = null) {
            if (_dialogmelding == null) {
                _dialogmelding = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses.Dialogmelding();
            }
            // GetCV takes the code system first and the value second, which is the reverse of this
            // method's parameter order.
            _dialogmelding.__SakstypeKodet = GetCV(sakstypeKodeverk, sakstypeKodet);
            _dialogmelding.__Sakstype = sakstype;
            PushDialogmelding();
        }

        /// <summary>
        /// Only the value is returned for purpose, urgency and journal category, because
        /// AddForesporselTarget fixes their code lists. The request type is returned with its code
        /// system.
        /// </summary>
        public void GetForesporsel(out string typeForesp, out string typeForespKodeverk,
            out string sporsmaal, out string formaal, out string begrunnelse, out string hastegrad,
            out DateTime? fraDato, out DateTime? tilDato,
            out string typeJournalinfo, out string dokIdForesp) {
            // Both dates start as null and are set only when the matching Specified flag is true.
            // An absent date therefore comes back null, not as DateTime's default.
            DateTime? temp_tilDato = null;
            tilDato = temp_tilDato; 
            DateTime? temp_fraDato = null;
            fraDato = temp_fraDato;
            var target = GetTarget<Foresporsel>();
            typeForesp = MessageHandlerTargetingBase.GetCVValue(target.__TypeForesp);
            typeForespKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(target.__TypeForesp);
            sporsmaal = target.__Sporsmal;
            formaal = MessageHandlerTargetingBase.GetCVValue(target.__Formal);
            begrunnelse = target.__Begrunnelse;
            hastegrad = MessageHandlerTargetingBase.GetCSValue(target.__Hastegrad);
            if (target.__FraDatoSpecified) {
                fraDato = target.__FraDato;
            }
            if (target.__TilDatoSpecified) {
                tilDato = target.__TilDato;
            }
            typeJournalinfo = MessageHandlerTargetingBase.GetCVValue(target.__TypeJournalinfo);
            dokIdForesp = target.__DokIdForesp;
        }

        /// <summary>
        /// Builds a request and attaches it where the current target decides. Purpose, urgency and
        /// journal category use fixed code lists, while the request type uses the code system the
        /// caller passes.
        /// </summary>
        public void AddForesporselTarget(string typeForesp, string typeForespKodeverk, string sporsmaal, string formaal = null, 
            string begrunnelse = null, string hastegrad = null,
            DateTime? fraDato = null, DateTime? tilDato = null,
            string typeJournalinfo = null, string dokIdForesp = null) {
            var foresporsel = new Foresporsel();
            foresporsel.__TypeForesp = GetCV(typeForespKodeverk, typeForesp);
            foresporsel.__Sporsmal = sporsmaal;
            foresporsel.__Formal = GetCV(MessageCode.KithCode.code_9068_FormalMedForesporselOmInformasjonFraEPJ, formaal);
            foresporsel.__Begrunnelse = begrunnelse;
            foresporsel.__Hastegrad = GetCS(MessageCode.KithCode.code_9067_HastegradForASvarePaForesporsel, hastegrad);
            // Dates pass through GetDateTime and are assigned only when given, so a null argument
            // leaves that field unset.
            if (fraDato!=null) {
                foresporsel.FraDato = GetDateTime(fraDato.Value);
            }
            if (tilDato != null) {
                foresporsel.TilDato = GetDateTime(tilDato.Value);
            }
            foresporsel.__TypeJournalinfo = GetCV(MessageCode.KithCode.code_9066_KategoriIJournalInformasjon, typeJournalinfo);
            foresporsel.__DokIdForesp = dokIdForesp;
            // If a note is the current target, the request becomes that note's single request and
            // replaces any it had. Otherwise it is appended to the root's list, which is created
            // on first use.
            var notat = GetNonMandatoryTarget<Notat>();
            if (notat == null) {
                var dMelding = PushDialogmelding();
                if (dMelding.__ForesporselCollection == null) {
                    dMelding.__ForesporselCollection = new ForesporselCollection();
                }
                dMelding.__ForesporselCollection.Add(foresporsel);
            }
            else {
                notat.__Foresporsel = foresporsel;
            }
            // The new request becomes the current target, so GetForesporsel and later calls act on
            // it.
            PushTarget(foresporsel);
        }

        /// <summary>
        /// Reports only whether a healthcare professional or a person is attached, not their
        /// details; both flags start false.
        /// </summary>
        public void GetRollerRelatertNotat(out string rolleNotat, out string rolleToPatient, out string rolleToPatientKodeverk, out bool hcp, out bool person) {
            person = false;
            hcp = false;
            var target = GetTarget<RollerRelatertNotat>();
            rolleNotat = MessageHandlerTargetingBase.GetCVValue(target.__RolleNotat);
            rolleToPatient = MessageHandlerTargetingBase.GetCVValue(target.__RoleToPatient);
            rolleToPatientKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(target.__RoleToPatient);
            if (target.__HealthcareProfessional != null) {
                hcp = true;
            }
            if (target.__Person != null) {
                person = true;
            }
        }

        /// <summary>
        /// Adds a role under whichever current target implements
        /// IRollerRelatertNotatCollectionParent, creating that collection on first use, then
        /// targets the new role. The role in the note uses a fixed code list; the role toward the
        /// patient uses the caller's code system.
        /// </summary>
        public void AddRollerRelatertNotatTarget(string rolleNotat = null, string rolleToPatient = null,
            string rolleToPatientKodeverk = null) {
            var rollerRelatertNotatParent = GetTarget<IRollerRelatertNotatCollectionParent>();
            if (rollerRelatertNotatParent.RollerRelatertNotatCollection == null) {
                rollerRelatertNotatParent.RollerRelatertNotatCollection = new RollerRelatertNotatCollection();
            }
            var rollerRelatertNotatCollection = rollerRelatertNotatParent.RollerRelatertNotatCollection;
            var rollerRelatertNotat = new RollerRelatertNotat();
            rollerRelatertNotat.__RolleNotat = GetCV(MessageCode.KithCode.code_9057_RollerRelatertTilProduksjonAvNotat, rolleNotat);
            rollerRelatertNotat.__RoleToPatient = GetCV(rolleToPatientKodeverk, rolleToPatient);
            rollerRelatertNotatCollection.Add(rollerRelatertNotat);
            PushTarget(rollerRelatertNotat);
        }

        /// <summary>
        /// The date stays null unless its Specified flag is set. The text is null when the note has
        /// none.
        /// </summary>
        public void GetNotat(out string temaKodet, out string temaKodetKodeverk, out string tema,
            out string tekstNotatInnhold,
            out string merknad, out string dokIdNotat, out DateTime? datoNotat) {
            DateTime? temp_datoNotat = null;
            datoNotat = temp_datoNotat;
            tekstNotatInnhold = null;
            var target = GetTarget<Notat>();
            temaKodet = MessageHandlerTargetingBase.GetCVValue(target.__TemaKodet);
            temaKodetKodeverk = MessageHandlerTargetingBase.GetCVKodeverk(target.__TemaKodet);
            tema = target.__Tema;
            if (target.__TekstNotatInnhold != null) {
                tekstNotatInnhold = target.__TekstNotatInnhold;
            }
            merknad = target.__Merknad;
            dokIdNotat = target.__DokIdNotat;
            if (target.__DatoNotatSpecified) {
                datoNotat = target.__DatoNotat;
            }
        }
        public void AddNotatTarget(string temaKodet, string temaKodetKodeverk, string tema, string tekstNotatInnhold,
            string merknad = null,
            string dokIdNotat = null, DateTime? datoNotat = null) {
            var notat = new Notat();
            notat.__TemaKodet = GetCV(temaKodetKodeverk, temaKodet);
            notat.__Tema = tema;
            notat.__TekstNotatInnhold = tekstNotatInnhold;
            notat.__Merknad = merknad;
            notat.__DokIdNotat = dokIdNotat;
            // Specified is set together with the date, so GetNotat treats the date as present when
            // reading it back.
            if (datoNotat != null) {
                notat.DatoNotat = GetDateTime(datoNotat.Value);
                notat.__DatoNotatSpecified = true;
            }
            // Notes always go under the root, whatever the current target is. The root is pushed
            // before the note becomes the new target.
            var dMelding = PushDialogmelding();
            if (dMelding.__NotatCollection == null) {
                dMelding.__NotatCollection = new NotatCollection();
            }
            dMelding.__NotatCollection.Add(notat);
            PushTarget(notat);
        }

        /// <summary>
        /// Inside a note, it targets the note's single request and returns true whenever that
        /// request exists; no position is stored for this case. Outside a note, it steps through
        /// the root's request list using _enumForesporsel.
        /// </summary>
        public bool TargetNextForesporsel() {
            var notat = GetNonMandatoryTarget<Notat>();
            if (notat != null) {
                if (notat.__Foresporsel==null) {
                    return false;
                }
                PushTarget(notat.__Foresporsel);
                return true;
            }
            var dialogmelding= PushDialogmelding();
            return TargetNext(dialogmelding.__ForesporselCollection, ref _enumForesporsel);
        }

        /// <summary>
        /// Steps through the root's notes, keeping the position in _enumNotat between calls.
        /// </summary>
        public bool TargetNextNotat() {
            var dialogmelding= PushDialogmelding();
            return TargetNext(dialogmelding.__NotatCollection, ref _enumNotat);
        }

        public bool TargetNextRollerRelatertNotat() {
            // If a role is already targeted, stepping out first makes its parent the target again,
            // so the next sibling is found from the parent.
            if (GetTargetType() == typeof(RollerRelatertNotat)) {
                StepOut();
            }
            var parentWithRollerRelatertNotatCollection = GetTarget<IRollerRelatertNotatCollectionParent>();
            var enumRollerRelatertNotat = parentWithRollerRelatertNotatCollection.RollerRelatertNotatEnumerator;
            if (enumRollerRelatertNotat == null) {
                return false;
            }
            // At the end, the enumerator is reset before false is returned, so a later loop starts
            // again from the first role.
            if (!enumRollerRelatertNotat.MoveNext()) {
                enumRollerRelatertNotat.Reset();
                return false;
            }
            PushTarget(enumRollerRelatertNotat.Current);
            return true;
        }
        public void TargetDialogmelding() {
            PushDialogmelding();
        }

        /// <summary>
        /// Only the 2013-01-23 namespace goes to Dialogmelding11Handler. Every other namespace,
        /// including the 2006-10-11 one, is handled by this class.
        /// </summary>
        public static IMessage CreateHandler(Stream xmlMessage, bool verifySchema) {
            if (GetMessageNamespace(xmlMessage) == "http://www.kith.no/xmlstds/dialog/2013-01-23")
            {
                return new Dialogmelding11Handler(xmlMessage, verifySchema);
            }
            return new DialogmeldingHandler(xmlMessage, verifySchema);
        }
    }
}
