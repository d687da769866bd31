/*
 * Declares one contract for reading and writing a message of this kind, on top of the four
 * interfaces after the colon. Target and TargetNext methods take no arguments and Get methods have
 * only out parameters, so the part a Get reads or an Add writes can only come from state the
 * implementation holds between calls. That makes the order of Target, StepOut, Get and Add calls
 * significant. GetNext methods move and read in one call, reference documents travel either as a
 * string or as a MemoryStream, and several Add methods have overloads taking an extra code value.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.Interfaces
{
    public interface IHenvisning11Handler: IKithMessage, ICompleteMessage, IMessage, IAppRecSupport
    {
		/// <summary>
		/// Gives the caller no result, so there is nothing to test after stepping out.
		/// </summary>
		void StepOut();
		/// <summary>
		/// Returns void, as do TargetClinInv, TargetTextResult and TargetResultItem; every other
		/// Target method in this interface returns bool for the caller to check.
		/// </summary>
		void TargetServReq();
		bool TargetReqServ();
		bool TargetPatient();
		bool TargetRequester();
		bool TargetServProvider();
		bool TargetHCP();
		bool TargetInst();
		bool TargetHCProf();
		bool TargetNextDept();
		bool TargetNextHCPerson();
		bool TargetAddress();
		bool TargetNextPatRelHCP();

        bool TargetNextReasonAsText();
		void GetReasonAsText(out string heading, out string textResultValue);
		void AddReasonAsTextTarget(string heading, string textResultValue);

		/// <summary>
		/// Reads one entry and reports a bool in the same call. Since C# requires each out
		/// parameter to be assigned, both strings hold some value, possibly null, even when the
		/// result is false.
		/// </summary>
		bool GetNextTextCode(
			out string textCode,
			out string textCodeKodeverk);
		void AddTextCode(
			string textCode,
			string textCodeKodeverk);

		bool TargetNextDiagnosis(); 
		void GetDiagnosis(
			out string concept,
			out string conceptKodeverk);
		void AddDiagnosisTarget(
			string concept,
			string conceptKodeverk);	
        /// <summary>
        /// GetDiagnosis has no out parameter for conceptDescription, so the description written
        /// here cannot be read back through it.
        /// </summary>
        void AddDiagnosisWithCodeDescriptionTarget(
            string concept,
            string conceptKodeverk,
            string conceptDescription);
		

		bool TargetNextModifier();
		/// <summary>
		/// Hands back one name, while AddModifierTarget takes nameKode and nameTekst, so the two
		/// sides do not pair up by position.
		/// </summary>
		void GetModifier(out string name);
		void AddModifierTarget(
			string nameKode,
			string nameTekst);

		bool GetNextValue(
			out string value, 
			out string valueKodeverk);
		void AddValue(
			string value,
			string valueKodeverk);
		         
        /// <summary>
        /// genDate is non-nullable, so unlike the other dates here it cannot report a missing value
        /// as null.
        /// </summary>
        void GetHenvisning(
			out string type,
			out string msgVersion,
			out string MIGversion,
			out DateTime genDate,
			out string msgId,
			out string status);
		/// <summary>
		/// Takes no message id; the two-argument overload is for callers that must supply the id
		/// themselves.
		/// </summary>
		void CreateHenvisning(
			string status);
		void CreateHenvisning(
			string msgId,
			string status);
		void GetServReq(
			out string servType,
			out DateTime? issueDate,
			out string paymentCat,
			out string reqComment,
			out string ack,
			out string msgDescr,
			out string id);
		void AddServReqTarget(
			string servType,
			DateTime? issueDate,
			string paymentCat,
			string reqComment,
			string ack,
			string msgDescr, 
			string id);
		void GetReqServ(
			out string servType,
			out string purpose,
			out DateTime? reqDate,
			out string priority,
			out string comment);
		void AddReqServTarget(
			string servType, 
			string purpose,
			DateTime? reqDate,
			string priority,
			string comment);
		void GetPatient(
			out string basisForHealthServices, 
			out string sex, 
			out DateTime? dateOfBirth,
			out DateTime? dateOfDeath,
			out string name, 
			out string idByRequester,
			out string offId,
			out string typeOffId);
		void AddPatientTarget(
			string basisForHealthServices, 
			string sex, 
			DateTime? dateOfBirth,
			DateTime? dateOfDeath,
			string name, 
			string idByRequester,
			string offId,
			string typeOffId);
		
		bool TargetNextCopyDest();
		void GetCopyDest(out string role);
		void AddCopyDestTarget(string role);
		bool GetNextCopyDestRole(
			out string msgType,
			out string reqComMethod,
			out string actComMethod);
		void AddCopyDestRole(
			string msgType,
			string reqComMethod,
			string actComMethod);

		bool TargetNextRefDoc();
		/// <summary>
		/// Returns content as a string; GetRefDocStream returns the same eight fields but hands
		/// content over as a MemoryStream.
		/// </summary>
		void GetRefDoc(
			out DateTime? issueDate,
			out string msgType,
			out string id,
			out string mimeType,
            out string description,
            out string compression,
            out string fileReference,
            out string content);

		/// <summary>
		/// Only the type of content differs from GetRefDoc, so the choice depends on whether the
		/// caller wants the body as text or as a stream.
		/// </summary>
		void GetRefDocStream(
			out DateTime? issueDate,
			out string msgType,
			out string id,
			out string mimeType,
            out string description,
            out string compression,
            out string fileReference,
            out System.IO.MemoryStream content);

        /// <summary>
        /// Takes the eight values in GetRefDoc's order, so a read document can be written back
        /// position by position; AddRefDocStreamTarget is the MemoryStream counterpart.
        /// </summary>
        void AddRefDocTarget(
			DateTime? issueDate,
			string msgType,
            string id,
            string mimeType,
            string description,
            string compression,
            string fileReference,
            string content);
	
		bool TargetNextComment();			
		void GetComment(
			out string heading, 
			out string textResultValue);
		void AddCommentTarget(
			string heading,
			string textResultValue);
		bool GetNextCodedComment(
			out string codedComment);
		void AddCodedComment(
			string codedComment);
		void GetService(
			out string servId,
			out string medSpeciality,
			out string admCat);
		void AddService(
			string servId,
			string medSpeciality,
			string admCat);
		bool GetNextPatientPrecaution(
			out string precaution,
			out DateTime? startDateTime,
			out DateTime? endDateTime);
		void AddPatientPrecaution(
			string precaution,
			DateTime? startDateTime,
			DateTime? endDateTime);
		bool TargetNextInfItem();
		void GetInfItem(
			out string type,
			out DateTime? startDateTime,
			out DateTime? endDateTime,
			out DateTime? orgDate,
			out bool hasResultItem,
			out bool hasMedication,
			out bool hasObservation);
		void AddInfItemTarget(
			string type,
			DateTime? startDateTime,
			DateTime? endDateTime,
			DateTime? orgDate);
		void GetAddress(
			out string type,
			out string streetAdr,
			out string postalCode,
			out string city,
			out string county,
			out string country,
			out string cityDistr);
		/// <summary>
		/// Takes an eighth value, cityDistrText, that GetAddress has no out parameter for.
		/// </summary>
		void AddAddress(
			string type,
			string streetAdr,
			string postalCode,
			string city,
			string county,
			string country,
			string cityDistr,
			string cityDistrText);
		bool GetNextTeleAddress(
			out string teleAddress);
		void AddTeleAddress(
			string teleAddress);
		void GetRequester(
			out string role);
		void AddRequesterTarget();
		void GetServProvider(
			out string role);
		void AddServProviderTarget();
		/// <summary>
		/// isInst and isHCProf have no counterpart in AddHCPTarget; they are named after TargetInst
		/// and TargetHCProf, which a caller can pick between after reading them.
		/// </summary>
		void GetHCP(
			out string medSpeciality,
			out string partyIdByRequester,
			out string partyIdByServProv,
			out bool isInst,
			out bool isHCProf);
		void AddHCPTarget(
			string medSpeciality,
			string partyIdByRequester,
			string partyIdByServProv);
		void GetInst(
			out string name,
			out string id,
			out string typeId);
		void AddInstTarget(
            string name,
            string id,
            string typeId);
		void GetHCProf(
			out string type,
			out string name,
			out string id,
			out string typeId);
        void AddHCProfTarget(
            string type,
            string name,
            string id,
            string typeId);
        /// <summary>
        /// Overload with a trailing typeIdOid code value; GetHCProf has no out parameter for it.
        /// </summary>
        void AddHCProfTarget(
            string type,
            string name,
            string id,
            string typeId, MessageCodes.MessageCode.KithCode typeIdOid);
		void GetDept(
            out string type,
			out string name,
			out string id,
			out string typeId);
        void AddDeptTarget(
            string type,
            string name,
            string id,
            string typeId);
		void GetHCPerson(
			out string name,
			out string id,
			out string typeId);
        void AddHCPersonTarget(
            string name,
            string id,
            string typeId);
        
        bool TargetSubOrg();
		void GetSubOrg(
			out string name,
			out string id,
			out string typeId);
		void AddSubOrgTarget(
			string name,
			string id,
			string typeId);
        bool GetNextAdditionalId(
            out string id,
            out string type);
        void AddAdditionalId(
            string id,
            string type);

        void GetPatRelHCP(
            out string relation,
            out DateTime? startDateTime,
            out DateTime? endDateTime);
        void AddPatRelHCPTarget(
            string relation,
            DateTime? startDateTime,
            DateTime? endDateTime);
        /// <summary>
        /// Here relationOid sits between relation and startDateTime rather than at the end, as
        /// typeIdOid does in AddHCProfTarget, so moving a call to this overload means inserting the
        /// argument in the middle.
        /// </summary>
        void AddPatRelHCPTarget(
            string relation,
            MessageCodes.MessageCode.KithCode relationOid,
            DateTime? startDateTime,
            DateTime? endDateTime);
		
		bool TargetNextPatRelperson();
		/// <summary>
		/// Nine out values in the same order AddPatRelpersonTarget takes them, mostly strings, so a
		/// swapped position still compiles.
		/// </summary>
		void GetPatRelperson(
            out string description,
            out DateTime? dateOfBirth, 
            out string sex,
			out string occupation,
			out string role,
            out string ethnicBelonging,
			out string name,
			out string offId,
			out string typeOffId);
        /// <summary>
        /// The attribute makes the compiler warn at each call; it does not block the call at run
        /// time.
        /// </summary>
        [Obsolete]
		void AddPatRelpersonTarget(
			string description,
			DateTime? dateOfBirth, 
			string sex,
			string occupation,
			string role,
			string ethnicBelonging,
			string name,
			string offId, 
			string typeOffId);
        [Obsolete]
        bool TargetNextPatRelInst();
        [Obsolete]
        void GetPatRelInst(
			out string nameInst,
			out string workingTime,
			out string contactPerson);
        void AddPatRelInstTarget(
			string nameInst, 
			string workingTime,
			string contactPerson);

        void GetMedication(
			out string drugId,
			out string comment,
			out string status,
			out string intendedDuration,
			out string intendedDurationKode,
			out string quantitySupplied,
			out string quantitySuppliedKode,
			out string unitDose,
			out string unitDoseKode,
			out string dosageText);
		void AddMedication(
			string drugId,
			string comment,
			string status,
			string intendedDuration,
			string intendedDurationKode,
			string quantitySupplied,
			string quantitySuppliedKode,
			string unitDose,
			string unitDoseKode,
			string dosageText); 
        /// <summary>
        /// Inserts drugOid as the second argument. Both AddMedication overloads take only strings,
        /// so the compiler tells them apart only by count, 10 or 11, and an argument left in its
        /// old place would still compile.
        /// </summary>
        void AddMedication(
            string drugId,
            string drugOid,
            string comment,
            string status,
            string intendedDuration,
            string intendedDurationKode,
            string quantitySupplied,
            string quantitySuppliedKode,
            string unitDose,
            string unitDoseKode,
            string dosageText); 
        void GetObservation(
			out string description,
			out string comment);
		void AddObservation(
			string description,
			string comment);
		void GetRelation(
			out bool? guardien,
			out string relationCode,
			out string description);
		void AddRelation(
			bool? guardien,
			string relationCode,
			string description);
		void GetConsent(
			out string consentStatus,
			out DateTime? consentDate,
			out string merknad);
		void AddConsent(
			string consentStatus,
			DateTime? consentDate,
			string merknad);
		/// <summary>
		/// numResultValue and its Kode are strings, so turning the value into a number is left to
		/// the caller.
		/// </summary>
		void GetNumResult(
			out string arithmeticComp,
			out string numResultValue,
			out string numResultValueKode);
		void AddNumResult(
			string arithmeticComp,
			string numResultValue,
			string numResultValueKode);
		void GetDateResult(
            out DateTime? dateResultValue);
		void AddDateResult(
			DateTime? dateResultValue);

        void TargetClinInv();
		void GetClinInv(
			out string id,
			out string idKodeverk);
		void AddClinInvTarget(
			string id,
			string idKodeverk);
		bool GetNextSpec(
			out string spec,
			out string specKodeverk);
		void AddSpec(
			string spec,
			string specKodeverk);

		void TargetTextResult();
		void AddTextResultTarget();
		
		void GetInterval(
			out string low,
			out string lowKode,
			out string high,
			out string highKode);
		void AddInterval(
			string low,
			string lowKode,
			string high,
			string highKode);

		void TargetResultItem();
		/// <summary>
		/// The four trailing flags are named after the text, interval, numeric and date results;
		/// AddResultItemTarget takes only the first four values.
		/// </summary>
		void GetResultItem(
			out string servType,
			out DateTime? invDate,
			out string comment,
			out string devResultInd,
			out bool hasTextResult,
			out bool hasInterval,
			out bool hasNumRestult,
			out bool hasDateResult);
		void AddResultItemTarget(
			string servType,
			DateTime? invDate, 
			string comment,
			string devResultInd);
		/// <summary>
		/// Returns bool, unlike TargetResultItem and TargetTextResult. GetResult and AddResult list
		/// their four strings in the same order.
		/// </summary>
		bool TargetResult();
		void GetResult(
			out string heading,
			out string textResultValue,
			out string textCode,
			out string textCodeKodeverk);
		void AddResult(
			string heading,
			string textResultValue,
			string textCode,
			string textCodeKodeverk);
        
		void GetCareSituation(
			out string description, 
			out string custodyType,
			out string custodyOwner,
			out string careSituation,
			out string nativeLanguage);
		void AddCareSituation(
			string description,
			string custodyType,
			string custodyOwner,
			string careSituation,
			string nativeLanguage);

        /// <summary>
        /// Both translator methods carry the attribute, so callers get a compile-time warning.
        /// </summary>
        [Obsolete]
        bool GetNextNeedTranslator(
            out string person,
            out bool? isDeaf,
            out bool? isBlind,
            out string language,
            out string preferredTranslator,
            out DateTime? translatorEndDate,
            out string note);
        [Obsolete]
        void AddNeedTranslator(
            string person,
            bool? isDeaf,
            bool? isBlind,
            string language,
            string preferredTranslator,
            DateTime? translatorEndDate,
            string note);

        /// <summary>
        /// horselsvikt and synsvikt are bool?, so null can be written alongside true and false;
        /// GetAssistertKommunikasjon returns the same five values in the same order.
        /// </summary>
        void AddAssistertKommunikasjonTarget(
            bool? horselsvikt,
            bool? synsvikt,
            string behovTolkSprak,
            DateTime? behovOpphortDato,
            string merknad);
        void GetAssistertKommunikasjon(
            out bool? horselsvikt,
            out bool? synsvikt,
            out string behovTolkSprak,
            out DateTime? behovOpphortDato,
            out string merknad);
		/// <summary>
		/// Returns bool, so a caller can test it before calling GetAssistertKommunikasjon.
		/// </summary>
		bool TargetNextAssistertKommunikasjon();
        /// <summary>
        /// Counterpart of AddRefDocTarget that takes content as a MemoryStream; the other seven
        /// parameters keep the same order.
        /// </summary>
        void AddRefDocStreamTarget(
            DateTime? issueDate,
            string msgType,
            string id,
            string mimeType,
            string description,
            string compression,
            string fileReference,
            System.IO.MemoryStream content);
        /// <summary>
        /// GetParorendeForesatt and AddParorendeForesatt share the slektskap, omsorgsfunksjon,
        /// merknad order, all strings, so they pair up by position.
        /// </summary>
        bool TargetNextParorendeForesatt();
        void GetParorendeForesatt(
            out string slektskap,
            out string omsorgsfunksjon,
            out string merknad);
        void AddParorendeForesatt(
            string slektskap,
            string omsorgsfunksjon,
            string merknad);
    }
}
