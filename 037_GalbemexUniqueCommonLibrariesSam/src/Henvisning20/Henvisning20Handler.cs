/*
 * Builds and reads a version 2.0 referral message held as an object tree rooted in _henvisning. A
 * handler starts either from an empty root or from one deserialized from an XML stream, and both
 * paths reset TargetStack so that it holds only that root. Add methods ask GetTarget for a parent
 * of the type they need and attach a new child to it. Collections are created lazily with ??= or
 * CollectionHelper.InitCollection. Methods whose names end in Target also push the child, so later
 * calls such as AddResultItemTarget or AddClinInv attach beneath it. Reading uses the TargetNext
 * methods, which step out of a previous item and advance through a collection, while the Get
 * methods copy fields of the current target into out parameters.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Schema;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.XmlClasses2;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20
{
    // The sibling namespace Messages.Henvisning would hide the root class, and XmlClasses2 repeats the root's
    // collection classes: these names mean the root's own.
    using Henvisning = XmlClasses.Henvisning;
    using ParorendeForesattCollection = XmlClasses.ParorendeForesattCollection;
    using TilknyttetEnhetCollection = XmlClasses.TilknyttetEnhetCollection;
    using KontaktpersonHelsepersonellCollection = XmlClasses.KontaktpersonHelsepersonellCollection;
    using AnsvarForRapportCollection = XmlClasses.AnsvarForRapportCollection;
    using SendtDokumentCollection = XmlClasses.SendtDokumentCollection;
    using PasientrelatertKontaktpersonCollection = XmlClasses.PasientrelatertKontaktpersonCollection;

    /// <summary>
    ///     Handler for Henvisning (version 2.0).
    /// </summary>
    public class Henvisning20Handler : MessageHandler, IHenvisning20Handler, IMessage
    {
        /// <summary>
        /// Root of the message tree. It is assigned only in the constructors, and RootNode returns
        /// it, so serialization and validation work on this object and everything the Add methods
        /// attach to it.
        /// </summary>
        private readonly Henvisning _henvisning;

        /// <summary>
        /// Public constructor used when a message is built from scratch: it creates an empty root
        /// and makes it the only target.
        /// </summary>
        public Henvisning20Handler():
            base()
        {
            _henvisning = new Henvisning();

            // After this push, the GetTarget<Henvisning>() call at the start of most Add methods
            // has a root to find without any earlier setup call.
            PushHenvisning();
        }

        /// <summary>
        ///     Creates a Henvisning Handler from an XML input stream.
        /// </summary>
        /// <param name="xmlStream"></param>
        /// <param name="verifySchema"></param>
        internal Henvisning20Handler(Stream xmlStream, bool verifySchema) :
            base()
        {
            // deserialize
            _henvisning = DeserializeMessage<Henvisning>(xmlStream, verifySchema, false);

            // Same stack reset as the empty constructor; if deserialization yields null,
            // PushHenvisning throws MandatoryTagMissingException before any builder method can
            // run.
            PushHenvisning();
        }

        /// <summary>
        ///     Creates handler from Xml message.
        /// </summary>
        public static Henvisning20Handler CreateHandler(Stream xmlMessage, bool verifySchema)
        {
            // Public entry point for reading, since the stream constructor is internal;
            // verifySchema is passed through unchanged to DeserializeMessage.
            return new Henvisning20Handler(xmlMessage, verifySchema);
        }


        /// <summary>
        ///     XmlRootNode to Serialize
        /// </summary>
        protected override object RootNode => _henvisning;

        /// <summary>
        ///     XSD schset to be used for message
        /// </summary>
        protected override XmlSchemaSet SchemaSet
        {
            // Each read builds a fresh XmlSchemaSet, so nothing is cached between validations.
            get
            {
                // The resolver is set before Add so that references inside the schema are resolved
                // through Tools.XmlResourceResolver rather than the default resolver.
                XmlSchemaSet schemaSet = new XmlSchemaSet
                {
                    XmlResolver = new Tools.XmlResourceResolver()
                };
                schemaSet.Add(Namespaces.Henvisning_v20_2017_11_30.schema);
                return schemaSet;
            }
        }
        

        /// <summary>
        ///     Namespace uri for this messagetype and version
        /// </summary>
        protected override string SerializeToNamespace => "http://ehelse.no/xmlstds/henvisning/2017-11-30";

        /// <summary>
        ///     XSL name
        ///     null if standard transformation
        /// </summary>
        protected override string XsltResourceName()
        {
            return "henvisning2html.xsl";
        }
        
        /// <summary>
        ///     Schema URI and filename
        /// </summary>
        protected override string SchemaLocation => "Henvisning-v2.0.xsd";

        /// <summary>
        ///     Pushes the internal henvisning reference to the TargetStack
        /// </summary>
        private Henvisning PushHenvisning()
        {
            // Clearing first keeps the root as the single, bottom entry. Because CreateHenvisning
            // calls this, any nested target left open by earlier calls, such as an InfItem, is
            // dropped, and later Add calls attach to the root again.
            TargetStack.Clear();

            // The stream constructor can reach this point with a null root, and the empty
            // constructor cannot; either way the stack is already empty when the exception is
            // thrown.
            if (_henvisning == null)
            {
                throw new MandatoryTagMissingException("Message");
            }

            TargetStack.Push(_henvisning);

            return _henvisning;
        }

        /// <summary>
        /// Resets the target stack to the root, then overwrites the header fields on the existing
        /// root rather than creating a new one. Calling it twice keeps the second set of values.
        /// servType, paymentCat and basisForHealthServices are turned into CS coded values from
        /// code lists 7309, 4101 and 8246 respectively, while issueDate, reqComment and documentId
        /// are stored as given.
        /// </summary>
        public void CreateHenvisning(string servType, DateTime issueDate, string paymentCat, string reqComment, string documentId, string basisForHealthServices)
        {
            var henvisning = PushHenvisning();

            henvisning.ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType);
            henvisning.IssueDate = issueDate;
            henvisning.PaymentCat = GetCS(MessageCode.KithCode.code_4101_Betalingskategori, paymentCat);
            henvisning.ReqComment = reqComment;
            henvisning.DocumentId = documentId;
            henvisning.BasisForHealthServices = GetCS(MessageCode.KithCode.code_8246_Refusjonsgrunnlag, basisForHealthServices);
        }

        /// <summary>
        /// Replaces any earlier TilleggsopplysningPasient on the root. sivilStatus and sprak go
        /// through code lists 8724 and 3303. Nothing is pushed, so the current target is unchanged.
        /// </summary>
        public void AddTilleggsopplysningPasient(string sivilStatus, bool borAlene, string sprak, bool mottarKommunaleTjenester, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            TilleggsopplysningPasient tilleggsopplysningPasient = new TilleggsopplysningPasient
            {
                SivilStatus = GetCS(MessageCode.KithCode.code_8724_JuridiskSivilstatus, sivilStatus),
                BorAlene = borAlene,
                Sprak = GetCS(MessageCode.KithCode.code_3303_Spraak, sprak),
                MottarKommunaleTjenester = mottarKommunaleTjenester,
                Merknad = merknad
            };

            henvisning.TilleggsopplysningPasient = tilleggsopplysningPasient;
        }

        /// <summary>
        /// Appends a relative entry with slektskap coded from list 9033 and pushes it, so later
        /// calls that need a target of its type find this entry.
        /// </summary>
        public void AddParorendeForesattTarget(string slektskap, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            ParorendeForesatt parorendeForesatt = new ParorendeForesatt
            {
                Slektskap = GetCS(MessageCode.KithCode.code_9033_Slektskap, slektskap),
                Merknad = merknad
            };
            // The collection is created only on the first call; later calls append, so entries
            // keep the order of the calls.
            henvisning.ParorendeForesattCollection ??= new ParorendeForesattCollection();
            henvisning.ParorendeForesattCollection.Add(parorendeForesatt);

            PushTarget(parorendeForesatt);
        }

        /// <summary>
        /// Works on any current target of type IPersonParent and replaces that parent's Person; the
        /// three name parts are stored as given, and nothing is pushed.
        /// </summary>
        public void AddPerson(string familyName, string middleName, string givenName)
        {
            IPersonParent targetPersonParent = GetTarget<IPersonParent>();

            Person person = new Person
            {
                FamilyName = familyName,
                MiddleName = middleName,
                GivenName = givenName
            };
            targetPersonParent.Person = person;
            
        }

        /// <summary>
        /// Appends a TilknyttetEnhet to the root and pushes it; AddKontaktenhetTarget needs this
        /// entry as its target.
        /// </summary>
        public void AddTilknyttetEnhetTarget(string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            TilknyttetEnhet tilknyttetEnhet = new TilknyttetEnhet
            {
                Merknad = merknad
            };
            henvisning.TilknyttetEnhetCollection ??= new TilknyttetEnhetCollection();
            henvisning.TilknyttetEnhetCollection.Add(tilknyttetEnhet);

            PushTarget(tilknyttetEnhet);
        }

        /// <summary>
        /// Requires a TilknyttetEnhet target, normally pushed by AddTilknyttetEnhetTarget. It
        /// replaces that entry's Kontaktenhet and pushes the new Organisation for calls that need
        /// one.
        /// </summary>
        public void AddKontaktenhetTarget(string organisationName)
        {
            TilknyttetEnhet tilknyttetEnhet = GetTarget<TilknyttetEnhet>();

            Organisation organisation = new Organisation
            {
                OrganisationName = organisationName
            };
            tilknyttetEnhet.Kontaktenhet = organisation;

            PushTarget(organisation);
        }

        /// <summary>
        /// Appends a KontaktpersonHelsepersonell with only a note and pushes it, so
        /// AddKontaktpersonTarget can attach the professional to it.
        /// </summary>
        public void AddKontaktpersonHelsepersonellTarget(string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            KontaktpersonHelsepersonell kontaktpersonHelsepersonell = new KontaktpersonHelsepersonell
            {
                Merknad = merknad
            };
            henvisning.KontaktpersonHelsepersonellCollection ??= new KontaktpersonHelsepersonellCollection();
            henvisning.KontaktpersonHelsepersonellCollection.Add(kontaktpersonHelsepersonell);

            PushTarget(kontaktpersonHelsepersonell);
        }

        /// <summary>
        /// Replaces the Kontaktperson of the current KontaktpersonHelsepersonell with an empty
        /// HealthcareProfessional and pushes it, leaving its details to later calls.
        /// </summary>
        public void AddKontaktpersonTarget()
        {
            KontaktpersonHelsepersonell kontaktpersonHelsepersonell = GetTarget<KontaktpersonHelsepersonell>();

            HealthcareProfessional healthcareProfessional = new HealthcareProfessional();
            kontaktpersonHelsepersonell.Kontaktperson = healthcareProfessional;

            PushTarget(healthcareProfessional);
        }

        #region AnsvarForRapport

        /// <summary>
        /// Stepping out of a current AnsvarForRapport first means that, on the second and later
        /// calls, the parent lookup reaches the collection's owner rather than the item visited
        /// last. The return value is whatever TargetNext reports for that collection and the
        /// parent's enumerator.
        /// </summary>
        public bool TargetNextAnsvarForRapport()
        {
            StepOutIfCurrentTargetTypeOf<AnsvarForRapport>();

            IAnsvarForRapportCollectionParent ansvarForRapportCollectionParent = GetTarget<IAnsvarForRapportCollectionParent>();

            IEnumerator ansvarForRapportCollectionEnum = ansvarForRapportCollectionParent.AnsvarForRapportCollectionEnum;

            return TargetNext(ansvarForRapportCollectionParent.AnsvarForRapportCollection, ref ansvarForRapportCollectionEnum);
        }


        /// <summary>
        /// Reads the current AnsvarForRapport, normally one selected by TargetNextAnsvarForRapport.
        /// godkjentDato stays nullable, and the coded TypeRelasjon is reduced to its value alone
        /// through GetCVValue.
        /// </summary>
        public void GetAnsvarForRapport(out DateTime? godkjentDato, out string typeRelasjon, out string merknad)
        {
            AnsvarForRapport ansvarForRapportTarget = GetTarget<AnsvarForRapport>();

            godkjentDato = ansvarForRapportTarget.__GodkjentDato;
            typeRelasjon = GetCVValue(ansvarForRapportTarget.__TypeRelasjon);
            merknad = ansvarForRapportTarget.__Merknad;
        }

        /// <summary>
        /// Appends a report-responsibility entry whose typeRelasjon is coded as a CV from list
        /// 8254, then pushes it so AddAnsvarligRapportTarget can attach the responsible
        /// professional.
        /// </summary>
        public void AddAnsvarForRapportTarget(string merknad, string typeRelasjon)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            AnsvarForRapport ansvarForRapport = new AnsvarForRapport
            {
                Merknad = merknad,
                TypeRelasjon = GetCV(MessageCode.KithCode.code_8254_TypeRelasjon, typeRelasjon) 
            };
            henvisning.AnsvarForRapportCollection ??= new AnsvarForRapportCollection();
            henvisning.AnsvarForRapportCollection.Add(ansvarForRapport);

            PushTarget(ansvarForRapport);
        }

        /// <summary>
        /// Replaces AnsvarligRapport on the current AnsvarForRapport with an empty
        /// HealthcareProfessional and pushes it for further detail calls.
        /// </summary>
        public void AddAnsvarligRapportTarget()
        {
            AnsvarForRapport ansvarForRapport = GetTarget<AnsvarForRapport>();

            HealthcareProfessional healthcareProfessional = new HealthcareProfessional();
            ansvarForRapport.AnsvarligRapport = healthcareProfessional;

            PushTarget(healthcareProfessional);

        }

        #endregion

        #region Sendt dokument
        /// <summary>
        /// Appends a sent-document entry; opplysning and typeMottaker are coded from lists 8329 and
        /// 8330, and the other values are stored as given. The entry is not pushed, so nothing can
        /// be attached beneath it.
        /// </summary>
        public void AddSendtDokument(string opplysning, bool jaNei, DateTime datoSendt, string typeMottaker, string navnMottaker, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            SendtDokument sendtDokument = new SendtDokument
            {
                Opplysning = GetCV(MessageCode.KithCode.code_8329_Dokumenttype, opplysning),
                JaNei = jaNei,
                DatoSendt = datoSendt,
                TypeMottaker = GetCV(MessageCode.KithCode.code_8330_Adressat, typeMottaker),
                NavnMottaker = navnMottaker,
                Merknad = merknad
            };

            henvisning.SendtDokumentCollection ??= new SendtDokumentCollection();
            henvisning.SendtDokumentCollection.Add(sendtDokument);
        }

        /// <summary>
        /// Replaces the root's TypeInnholdIMelding with one whose TypeInnhold is coded from list
        /// 8455; no note is set here.
        /// </summary>
        public void AddTypeInnholdIMelding(string henvisningsType)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            TypeInnholdIMelding typeInnholdIMelding = new TypeInnholdIMelding
            {
                TypeInnhold = GetCV(MessageCode.KithCode.code_8455_Henvisningstype, henvisningsType)
            };
            henvisning.TypeInnholdIMelding = typeInnholdIMelding;
        }

        /// <summary>
        /// Works on any ITypeInnholdIMeldingParent target. When the element is absent, all three
        /// outs are null and the result is false; otherwise GetCV splits the coded TypeInnhold into
        /// value and kodeverk, and the note is copied as is.
        /// </summary>
        public bool GetTypeInnholdIMelding(out string typeInnhold, out string typeInnholdKodeverk, out string merknad)
        {
            var typeInnholdIMeldingParent = GetTarget<ITypeInnholdIMeldingParent>();

            if (typeInnholdIMeldingParent.TypeInnholdIMelding == null)
            {
                typeInnhold = null;
                typeInnholdKodeverk = null;
                merknad = null;
                return false;
            }

            GetCV(typeInnholdIMeldingParent.TypeInnholdIMelding.__TypeInnhold, out typeInnhold, out typeInnholdKodeverk);
            merknad = typeInnholdIMeldingParent.TypeInnholdIMelding.__Merknad;

            return true;
        }
        #endregion

        #region Assistert kommunikasjon
        /// <summary>
        /// Appends an empty InfoAssistertKommunikasjon and pushes it, so
        /// AddAssistertKommunikasjonTarget can fill it.
        /// </summary>
        public void AddInfoAssistertKommunikasjonTarget()
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            InfoAssistertKommunikasjon infoAssistertKommunikasjon = new InfoAssistertKommunikasjon();
            henvisning.InfoAssistertKommunikasjonCollection ??= new InfoAssistertKommunikasjonCollection();
            henvisning.InfoAssistertKommunikasjonCollection.Add(infoAssistertKommunikasjon);

            PushTarget(infoAssistertKommunikasjon);
        }

        /// <summary>
        /// Replaces AssistertKommunikasjon on the current InfoAssistertKommunikasjon with an empty
        /// instance and pushes it for later calls.
        /// </summary>
        public void AddAssistertKommunikasjonTarget()
        {
            InfoAssistertKommunikasjon infoAssistertKommunikasjon = GetTarget<InfoAssistertKommunikasjon>();

            AssistertKommunikasjon assistertKommunikasjon = new AssistertKommunikasjon();
            infoAssistertKommunikasjon.AssistertKommunikasjon = assistertKommunikasjon;

            PushTarget(assistertKommunikasjon);
        }
        #endregion

        #region OpplysningerOmIndividuellPlan
        /// <summary>
        /// Replaces any earlier individual-plan element on the root; the two flags are
        /// non-nullable, so both are always written with whatever the caller passes.
        /// </summary>
        public void AddOpplysningerOmIndividuellPlan(bool individuellPlanForeligger, bool koordinatorOppnevnt, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            OpplysningerOmIndividuellPlan opplysningerOmIndividuellPlan = new OpplysningerOmIndividuellPlan
            {
                IndividuellPlanForeligger = individuellPlanForeligger,
                KoordinatorOppnevnt = koordinatorOppnevnt,
                Merknad = merknad
            };

            henvisning.OpplysningerOmIndividuellPlan = opplysningerOmIndividuellPlan;

        }
        #endregion

        #region Pasientrelatert kontaktperson
        /// <summary>
        /// Appends an empty patient-related contact and pushes it, so following calls that need a
        /// target of its type attach to this entry.
        /// </summary>
        public void AddPasientrelatertKontaktpersonTarget()
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            PasientrelatertKontaktperson pasientrelatertKontaktperson = new PasientrelatertKontaktperson();
            henvisning.PasientrelatertKontaktpersonCollection ??= new PasientrelatertKontaktpersonCollection();
            henvisning.PasientrelatertKontaktpersonCollection.Add(pasientrelatertKontaktperson);

            PushTarget(pasientrelatertKontaktperson);
        }
        #endregion

        #region Legemiddelgjennomgang
        /// <summary>
        /// Replaces the root's medication review; both dates are non-nullable parameters, so a
        /// caller cannot leave either one out here.
        /// </summary>
        public void AddLegemiddelgjennomgang(DateTime datoLegemiddelgjennomgang, DateTime datoSamstemming, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            Legemiddelgjennomgang legemiddelgjennomgang = new Legemiddelgjennomgang
            {
                DatoLegemiddelgjennomgang = datoLegemiddelgjennomgang,
                DatoSamstemming = datoSamstemming,
                Merknad = merknad
            };

            henvisning.Legemiddelgjennomgang = legemiddelgjennomgang;
        }
        #endregion

        /// <summary>
        /// The precaution text is stored without a code list. The double-underscore collection
        /// field is used directly because InitCollection takes it by ref, and C# allows ref only on
        /// a field or variable, not on a property.
        /// </summary>
        public void AddPatientPrecaution(string precaution, DateTime startDateTime, DateTime endDateTime)
        {
            Henvisning henvisning = GetTarget<Henvisning>();


            PatientPrecaution patientPrecaution = new PatientPrecaution
            {
                // parameters
                __Precaution = precaution,
                __StartDateTime = startDateTime,
                __EndDateTime = endDateTime
            };

            CollectionHelper.InitCollection(ref henvisning.__PatientPrecautionCollection);

            henvisning.__PatientPrecautionCollection.Add(patientPrecaution);
        }


        /// <summary>
        /// Appends a clinical information item whose Type is coded from list 8233 and pushes it.
        /// AddResultItemTarget, AddMedication and AddObservation all look for an InfItem target, so
        /// they attach to the item pushed last.
        /// </summary>
        public void AddInfItemTarget(string type, DateTime startDateTime, DateTime endDateTime, DateTime orgDate)
        {

            Henvisning henvisning = GetTarget<Henvisning>();

            InfItem infItem = new InfItem()
            {
                // parameters
                __Type = GetCV(MessageCode.KithCode.code_8233_KliniskOpplysning, type),
                __StartDateTime = startDateTime,
                __EndDateTime = endDateTime,
                __OrgDate = orgDate
            };

            CollectionHelper.InitCollection(ref henvisning.__InfItemCollection);

            // push target
            henvisning.__InfItemCollection.Add(infItem);

            PushTarget(infItem);

        }

        /// <summary>
        /// Each InfItem holds a single ResultItem, so a second call on the same item replaces the
        /// first. servType is coded from list 7309 and devResultInd from list 1203. The ResultItem
        /// is pushed, so AddClinInv, AddTextResult, AddInterval, AddDateResult and AddNumResult
        /// attach to it.
        /// </summary>
        public void AddResultItemTarget(string servType, DateTime invDate, string comment, string devResultInd)
        {
            InfItem infItem = GetTarget<InfItem>();


            ResultItem resultItem = new ResultItem()
            {
                __ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType),
                __InvDate = invDate,
                __Comment = comment,
                __DevResultInd = GetCS(MessageCode.KithCode.code_1203_ForholdsOperatorer, devResultInd)
            };

            // Dette er ikke en kollektion så settes direkte på  InfItem
            infItem.__ResultItem = resultItem;

            PushTarget(resultItem);
        }


        /// <summary>
        /// Builds the CV by hand instead of through GetCV: the id becomes the value and
        /// MessageCode.GetFullOID(idKodeverk) becomes the code system, with no display name. The
        /// result replaces any earlier ClinInv.
        /// </summary>
        public void AddClinInv(string id, string idKodeverk)
        {
            ResultItem resultItem = GetTarget<ResultItem>();

            ClinInv clinInv = new ClinInv();
            CV clinInvId = new CV
            {
                __V = id,
                __S = MessageCode.GetFullOID(idKodeverk)
            };
            clinInv.__Id = clinInvId;

            resultItem.__ClinInv = clinInv;
        }

        /// <summary>
        /// Wraps the text in TextResult and Result and replaces any earlier text result on the
        /// current ResultItem.
        /// </summary>
        public void AddTextResult(string textResult)
        {

            ResultItem resultItem = GetTarget<ResultItem>();

            TextResult textResultClass = new TextResult()
            {
                Result = new Result()
                {
                    TextResultValue = textResult
                }
            };

            resultItem.__TextResult = textResultClass;
        }

        /// <summary>
        /// Builds each bound with GetPQ, pairing the value with a unit from list 9085. For example,
        /// low "3.5" with lowKode "mmol/L" becomes one PQ, and high is built the same way on its
        /// own.
        /// </summary>
        public void AddInterval(string low, string lowKode, string high, string highKode)
        {

            ResultItem resultItem = GetTarget<ResultItem>();

            Interval intervalClass = new Interval()
            {
                __Low = GetPQ(low, MessageCode.KithCode.code_9085_Maaleenhet, lowKode),
                __High = GetPQ(high, MessageCode.KithCode.code_9085_Maaleenhet, highKode),
            };

            resultItem.__Interval = intervalClass;
        }

        /// <summary>
        /// Replaces the current ResultItem's date result with the given DateTime.
        /// </summary>
        public void AddDateResult(DateTime dateResultValue)
        {

            ResultItem resultItem = GetTarget<ResultItem>();

            DateResult dateResultClass = new DateResult()
            {
                __DateResultValue = dateResultValue
            };

            resultItem.__DateResult = dateResultClass;
        }

        /// <summary>
        /// arithmeticComp is coded from list 1203, the same list used for devResultInd, and the
        /// numeric value is paired with its unit from list 9085 through GetPQ.
        /// </summary>
        public void AddNumResult(string arithmeticComp, string numResultValue, string numResultValueKode)
        {

            ResultItem resultItem = GetTarget<ResultItem>();

            NumResult numResultClass = new NumResult()
            {
                __ArithmeticComp = GetCS(MessageCode.KithCode.code_1203_ForholdsOperatorer, arithmeticComp),
                __NumResultValue = GetPQ(numResultValue, MessageCode.KithCode.code_9085_Maaleenhet, numResultValueKode)
            };

            resultItem.__NumResult = numResultClass;

        }


        /// <summary>
        /// Builds the drug identifier by hand as a CV with name, id and full OID, and codes status
        /// from list 9101. Each optional quantity is written only when its value is non-null, with
        /// __VSpecified set and the unit stored raw, without a code list. For example, unitDose
        /// null and unitDoseKode "mg" leaves __UnitDose unset. The medication replaces any earlier
        /// one on the current InfItem.
        /// </summary>
        public void AddMedication(string drugId, string drugName, string drugOid, string comment, string status, string intendedDuration, string intendedDurationKode, string quantitySupplied, string quantitySuppliedKode, string unitDose, string unitDoseKode, string dosageText)
        {

            InfItem infItem = GetTarget<InfItem>();

            Medication medication = new Medication
            {
                __DrugId = new CV() { __DN = drugName, __V = drugId, __S = MessageCode.GetFullOID(drugOid) },
                __Comment = comment,
                __Status = GetCS(MessageCode.KithCode.code_9101_Legemiddel_bruksomraade, status)
            };

            if (intendedDuration != null)
            {
                medication.__IntendedDuration = new PQ() { __V = intendedDuration, __VSpecified = true, __U = intendedDurationKode };
            }
            if (quantitySupplied != null)
            {
                medication.__QuantitySupplied = new PQ() { __V = quantitySupplied, __VSpecified = true, __U = quantitySuppliedKode };
            }
            if (unitDose != null)
            {
                medication.__UnitDose = new PQ() { __V = unitDose, __VSpecified = true, __U = unitDoseKode };
            }

            medication.__DosageText = dosageText;

            // Dette er ikke en kollektion så settes direkte på  InfItem
            infItem.__Medication = medication;
        }

        /// <summary>
        /// Description and comment are stored as given and replace any earlier observation on the
        /// current InfItem; nothing is pushed.
        /// </summary>
        public void AddObservation(string description, string comment)
        {

            InfItem infItem = GetTarget<InfItem>();

            Observation observation = new Observation()
            {
                __Description = description,
                __Comment = comment
            };

            // Dette er ikke en kollektion så settes direkte på  InfItem
            infItem.__Observation = observation;
        }


        #region ReasonAsText
        /// <summary>
        /// Same pattern as TargetNextAnsvarForRapport, but the collection and enumerator are always
        /// taken from the root instead of from an interface parent.
        /// </summary>
        public bool TargetNextReasonAsText()
        {
            StepOutIfCurrentTargetTypeOf<ReasonAsText>();


            Henvisning henvisning = GetTarget<Henvisning>();

            IEnumerator enumerator = henvisning.ReasonAsTextEnumerator;

            return TargetNext(henvisning.ReasonAsTextCollection, ref enumerator);
        }

        /// <summary>
        /// Reads the current ReasonAsText; the heading keeps only the value of its coded CV, and
        /// any text codes are not returned.
        /// </summary>
        public void GetReasonAsText(out string heading, out string textResultValue)
        {
            ReasonAsText reasonAsText = GetTarget<ReasonAsText>();

            textResultValue = reasonAsText.__TextResultValue;

            heading = GetCVValue(reasonAsText.__Heading);
        }

        /// <summary>
        /// Appends a reason text with a heading coded from list 8231 and pushes it, so
        /// AddTextCodeForReasonAsText adds codes to this entry.
        /// </summary>
        public void AddReasonAsTextTarget(string heading, string textResultValue)
        {

            Henvisning henvisning = GetTarget<Henvisning>();

            // parameters
            ReasonAsText reasonAsText = new ReasonAsText
            {
                // parameters
                __Heading = GetCV(MessageCode.KithCode.code_8231_typeTekstsvar, heading),
                __TextResultValue = textResultValue
            };

            CollectionHelper.InitCollection(ref henvisning.__ReasonAsTextCollection);

            // push target
            henvisning.__ReasonAsTextCollection.Add(reasonAsText);
            PushTarget(reasonAsText);
        }

        /// <summary>
        /// Uses the GetCV overload that takes a kodeverk string instead of a KithCode, with
        /// kodeverk first and code second; each call appends one more code to the current
        /// ReasonAsText.
        /// </summary>
        public void AddTextCodeForReasonAsText(string textCode, string textCodeKodeverk)
        {

            ReasonAsText reasonAsText = GetTarget<ReasonAsText>();


            reasonAsText.TextCodeCollection ??= new CVCollection();

            reasonAsText.TextCodeCollection.Add(GetCV(textCodeKodeverk, textCode));
        }
        #endregion

        /// <summary>
        /// Steps out of a previously visited Diagnosis, then moves through the root's diagnosis
        /// collection with the root's own enumerator.
        /// </summary>
        public bool TargetNextDiagnosis()
        {

            StepOutIfCurrentTargetTypeOf<Diagnosis>();


            Henvisning henvisning = GetTarget<Henvisning>();

            IEnumerator enumerator = henvisning.DiagnosisEnumerator;

            return TargetNext(henvisning.__DiagnosisCollection, ref enumerator);
        }

        /// <summary>
        /// Returns the value and the kodeverk of the current diagnosis concept through two separate
        /// helper calls.
        /// </summary>
        public void GetDiagnosis(out string concept, out string conceptKodeverk)
        {

            Diagnosis diagnosis = GetTarget<Diagnosis>();

            concept = GetCVValue(diagnosis.__Concept);
            conceptKodeverk = GetCVKodeverk(diagnosis.__Concept);
        }

        /// <summary>
        /// The code system is supplied by the caller rather than fixed to one list. Whatever the
        /// collection's Add returns is pushed as the new target.
        /// </summary>
        public void AddDiagnosisTarget(string concept, string conceptKodeverk)
        {
            Henvisning henvisning = GetTarget<Henvisning>();


            Diagnosis diagnosis = new Diagnosis
            {
                __Concept = GetCV(conceptKodeverk, concept)
            };

            CollectionHelper.InitCollection(ref henvisning.__DiagnosisCollection);

            PushTarget(henvisning.__DiagnosisCollection.Add(diagnosis));
        }

        /// <summary>
        /// Like AddDiagnosisTarget, but it builds the CV by hand so that the description becomes
        /// its display name; the kodeverk is expanded with GetFullOID.
        /// </summary>
        public void AddDiagnosisWithCodeDescriptionTarget(string concept, string conceptKodeverk, string conceptDescription)
        {

            Henvisning henvisning = GetTarget<Henvisning>();

            var cv = new Kith.XmlClasses.CV
            {
                __DN = conceptDescription,
                __V = concept,
                __S = MessageCode.GetFullOID(conceptKodeverk)
            };
            var diagnosis = new Diagnosis
            {
                __Concept = cv
            };

            CollectionHelper.InitCollection(ref henvisning.__DiagnosisCollection);

            PushTarget(henvisning.__DiagnosisCollection.Add(diagnosis));
        }

        /// <summary>
        /// Replaces the root's requested service, coding servType from list 7309 and the urgency
        /// from list 8304.
        /// </summary>
        public void AddReqServ(string servType, string internHastegrad)
        {

            Henvisning henvisning = GetTarget<Henvisning>();

            ReqServ reqServ = new ReqServ
            {
                ServType = GetCS(MessageCode.KithCode.code_7309_tjenestetype, servType),
                Priority = GetCS(MessageCode.KithCode.code_8304_InternHastegrad, internHastegrad)
            };

            henvisning.ReqServ = reqServ;
        }

        /// <summary>
        /// Appends a comment with a heading coded from list 8234 and pushes it, so AddCodedComment
        /// can add codes to it.
        /// </summary>
        public void AddCommentTarget(string heading, string textResultValue)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            Comment comment = new Comment
            {
                __Heading = GetCV(MessageCode.KithCode.code_8234_TypeTekstsvarIKommentarTilRekvisisjonOgHenvisning, heading),
                __TextResultValue = textResultValue
            };
            henvisning.CommentCollection ??= new CommentCollection();
            henvisning.CommentCollection.Add(comment);

            PushTarget(comment);
        }

        /// <summary>
        /// Needs a Comment target, normally pushed by AddCommentTarget; each call appends one CV to
        /// that comment's coded collection.
        /// </summary>
        public void AddCodedComment(string codedComment)
        {
            Comment comment = GetTarget<Comment>();

            CV commentCV = GetCV(MessageCode.KithCode.code_8403_BarnevernetsRolle, codedComment);
            CollectionHelper.InitCollection(ref comment.__CodedCommentCollection);
            comment.__CodedCommentCollection.Add(commentCV);
        }

        /// <summary>
        /// Replaces the root's assessment element with an empty one and pushes it;
        /// AddDatoMottakOgVurdering and AddOpplysninger both need it as their target.
        /// </summary>
        public void AddVurderingAvHenvisningTarget()
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            VurderingAvHenvisning vurderingAvHenvisning = new VurderingAvHenvisning();
            henvisning.VurderingAvHenvisning = vurderingAvHenvisning;

            PushTarget(vurderingAvHenvisning);
        }

        /// <summary>
        /// Appends a dated entry to the current assessment, with the kind of date coded from list
        /// 9147; repeated calls add entries rather than replacing them.
        /// </summary>
        public void AddDatoMottakOgVurdering(string typeDato, DateTime dato)
        {
            VurderingAvHenvisning vurderingAvHenvisning = GetTarget<VurderingAvHenvisning>();

            DatoMottakOgVurdering datoMottakOgVurdering = new DatoMottakOgVurdering
            {
                TypeDato = GetCV(MessageCode.KithCode.code_9147_DatoerForMottakOgVurderingAvHenvisning, typeDato),
                Dato = dato
            };
            vurderingAvHenvisning.DatoMottakOgVurderingCollection ??= new DatoMottakOgVurderingCollection();
            vurderingAvHenvisning.DatoMottakOgVurderingCollection.Add(datoMottakOgVurdering);
        }

        /// <summary>
        /// Replaces the assessment's details; forlopsId is stored as given, and the outcome is
        /// coded from list 8485.
        /// </summary>
        public void AddOpplysninger(string forlopsId, bool rettTilHelsehjelp, string utfallAvVurdering)
        {
            VurderingAvHenvisning vurderingAvHenvisning = GetTarget<VurderingAvHenvisning>();

            Opplysninger opplysninger = new Opplysninger
            {
                ForlopsId = forlopsId, 
                RettTilHelsehjelp = rettTilHelsehjelp,
                UtfallAvVurdering = GetCV(MessageCode.KithCode.code_8485_UtfallAvVurderingAvHenvisningen, utfallAvVurdering)
            };
            vurderingAvHenvisning.Opplysninger = opplysninger;
        }

        /// <summary>
        /// Appends a care-pathway entry to the root, with its code taken from list 8480; it is not
        /// pushed.
        /// </summary>
        public void AddPakkeforlop(string kode, string merknad)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            Pakkeforlop pakkeforlop = new Pakkeforlop
            {
                Pakkeforlopskode = GetCV(MessageCode.KithCode.code_8480_PakkeforløpKreft, kode),
                Merknad = merknad
            };
            henvisning.PakkeforlopCollection ??= new PakkeforlopCollection();
            henvisning.PakkeforlopCollection.Add(pakkeforlop);
        }

        /// <summary>
        /// Appends a consent entry with its status coded from list 9064; it is not pushed, so
        /// repeated calls collect several statuses.
        /// </summary>
        public void AddConsent(string status)
        {
            Henvisning henvisning = GetTarget<Henvisning>();

            Consent consent = new Consent
            {
                ConsentStatus = GetCV(MessageCode.KithCode.code_9064_StatusForInnhentingAvPasientensSamtykke, status)
            };
            henvisning.ConsentCollection ??= new ConsentCollection();
            henvisning.ConsentCollection.Add(consent);
        }

        public MessageType MessageType { get; }
        public MessageVersion MessageVersion { get; }

        /// <summary>
        /// Validation is whatever SerializeMessage(true) does with the tree reachable from
        /// RootNode; its serialized output, if any, is not kept here.
        /// </summary>
        public void Validate()
        {
            SerializeMessage(true);
        }
    }
}
