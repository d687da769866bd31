/*
 * Declares the contract for assembling a Henvisning20 message and reading parts of it back.
 * CreateHenvisning takes the top-level fields, and the Add... members take the data for each part;
 * many of them are named ...Target. StepOut, CurrentTargetName and the
 * SaveTargetStack/RestoreTargetStack pair, keyed by one string id, move the current position.
 * TargetNext... members return bool and share a stem with a Get member, as TargetNextDiagnosis
 * does with GetDiagnosis. SerializeMessage and Preview produce the output, and the interface also
 * inherits IMessage.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20.Interfaces
{
    public interface IHenvisning20Handler :
        Common.Interfaces.IMessage
    {
        /// <summary>
        /// issueDate is a non-nullable DateTime, so every call must pass a concrete date; the other
        /// five fields are plain strings.
        /// </summary>
        void CreateHenvisning(string servType, System.DateTime issueDate, string paymentCat, string reqComment, string documentId, string basisForHealthServices);
        void AddTilleggsopplysningPasient(string sivilStatus, bool borAlene, string sprak, bool mottarKommunaleTjenester, string merknad);
        void AddParorendeForesattTarget(string slektskap, string merknad);
        void AddPerson(string familyName, string middleName, string givenName);
        void AddTilknyttetEnhetTarget(string merknad);
        void AddKontaktenhetTarget(string organisationName);
        void AddKontaktpersonHelsepersonellTarget(string merknad);
        void AddKontaktpersonTarget();
        bool TargetNextAnsvarForRapport();
        /// <summary>
        /// godkjentDato is DateTime?, so an approval date can come back as null, while typeRelasjon
        /// and merknad are plain strings.
        /// </summary>
        void GetAnsvarForRapport(out System.DateTime? godkjentDato, out string typeRelasjon, out string merknad);
        void AddAnsvarForRapportTarget(string merknad, string typeRelasjon);
        void AddAnsvarligRapportTarget();
        void AddSendtDokument(string opplysning, bool jaNei, System.DateTime datoSendt, string typeMottaker, string navnMottaker, string merknad);

        void AddTypeInnholdIMelding(string henvisningsType);
        /// <summary>
        /// Unlike most Get members here, this one returns bool alongside its three out strings.
        /// </summary>
        bool GetTypeInnholdIMelding(out string typeInnhold, out string typeInnholdKodeverk, out string merknad);
        void AddInfoAssistertKommunikasjonTarget();
        void AddAssistertKommunikasjonTarget();
        void AddOpplysningerOmIndividuellPlan(bool individuellPlanForeligger, bool koordinatorOppnevnt, string merknad);
        void AddPasientrelatertKontaktpersonTarget();
        void AddLegemiddelgjennomgang(System.DateTime datoLegemiddelgjennomgang, System.DateTime datoSamstemming, string merknad);
        /// <summary>
        /// Both bounds are non-nullable DateTime values that every call must supply.
        /// </summary>
        void AddPatientPrecaution(string precaution, System.DateTime startDateTime, System.DateTime endDateTime);
        void AddInfItemTarget(string type, System.DateTime startDateTime, System.DateTime endDateTime, System.DateTime orgDate);
        void AddResultItemTarget(string servType, System.DateTime invDate, string comment, string devResultInd);
        void AddClinInv(string id, string idKodeverk);
        void AddTextResult(string textResult);
        /// <summary>
        /// Each bound is passed as a string with its own code string, rather than as a number.
        /// </summary>
        void AddInterval(string low, string lowKode, string high, string highKode);
        void AddDateResult(System.DateTime dateResultValue);
        /// <summary>
        /// numResultValue is a string, so callers pass the number already formatted as text.
        /// </summary>
        void AddNumResult(string arithmeticComp, string numResultValue, string numResultValueKode);
        void AddMedication(string drugId, string drugName, string drugOid, string comment, string status, string intendedDuration, string intendedDurationKode, string quantitySupplied, string quantitySuppliedKode, string unitDose, string unitDoseKode, string dosageText);
        void AddObservation(string description, string comment);
        bool TargetNextReasonAsText();
        void GetReasonAsText(out string heading, out string textResultValue);
        void AddReasonAsTextTarget(string heading, string textResultValue);
        void AddTextCodeForReasonAsText(string textCode, string textCodeKodeverk);
        bool TargetNextDiagnosis();
        void GetDiagnosis(out string concept, out string conceptKodeverk);
        void AddDiagnosisTarget(string concept, string conceptKodeverk);
        /// <summary>
        /// Differs from AddDiagnosisTarget only by the extra conceptDescription string.
        /// </summary>
        void AddDiagnosisWithCodeDescriptionTarget(string concept, string conceptKodeverk, string conceptDescription);
        void AddReqServ(string servType, string internHastegrad);
        void AddCommentTarget(string heading, string textResultValue);
        void AddCodedComment(string codedComment);
        void AddVurderingAvHenvisningTarget();
        void AddDatoMottakOgVurdering(string typeDato, System.DateTime dato);
        void AddOpplysninger(string forlopsId, bool rettTilHelsehjelp, string utfallAvVurdering);
        void AddPakkeforlop(string kode, string merknad);
        void AddConsent(string status);
        /// <summary>
        /// Returns the serialized message as a MemoryStream; verifySchema is a flag supplied on
        /// each call.
        /// </summary>
        System.IO.MemoryStream SerializeMessage(bool verifySchema);
        void StepOut();
        void SaveTargetStack(string id);
        void RestoreTargetStack(string id);
        void CurrentTargetName(out string name);
        string Preview();
    }
}
