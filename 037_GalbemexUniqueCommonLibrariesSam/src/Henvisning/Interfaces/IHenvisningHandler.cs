/*
 * Declares one contract for both reading and writing a message of this kind, on top of the four
 * interfaces after the colon. Target and TargetNext methods take no arguments and Get methods have
 * only out parameters. What a Get reads or an Add writes can therefore only come from state the
 * implementing object keeps between calls, so the order of Target, StepOut, Get and Add calls
 * matters. GetNext methods read a value and report a bool in a single call, and nullable dates and
 * flags let absent values come back as null.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.Interfaces
{
    /// <summary>
    /// Any implementer must also fulfil the four interfaces listed after the colon, so a reference
    /// of this type can be passed wherever one of them is expected.
    /// </summary>
    public interface IHenvisningHandler: IKithMessage, ICompleteMessage, IMessage, IAppRecSupport
    {
		/// <summary>
		/// Returns no result, so unlike the bool-returning Target methods there is nothing for a
		/// caller to test after it.
		/// </summary>
		void StepOut();
		/// <summary>
		/// Returns void, as do TargetClinInv, TargetTextResult and TargetResultItem; every other
		/// Target method here returns bool for the caller to check.
		/// </summary>
		void TargetServReq();
		bool TargetReqServ();
		bool TargetPatient();
		bool TargetRequester();
		bool TargetServProvider();
		bool TargetBooking();
		bool TargetHCP();
		bool TargetInst();
		bool TargetHCProf();
		bool TargetNextDept();
		bool TargetNextHCPerson();
		bool TargetAddress();
		bool TargetNextPatRelHCP();
		
		/// <summary>
		/// Reading and writing use the same heading-then-text order, so values from GetReasonAsText
		/// can be handed to AddReasonAsTextTarget unchanged.
		/// </summary>
		bool TargetNextReasonAsText();
		void GetReasonAsText(out string heading, out string textResultValue);
		void AddReasonAsTextTarget(string heading, string textResultValue);

		/// <summary>
		/// Moves and reads in one call instead of a TargetNext/Get pair. C# forces every out
		/// parameter to be assigned, so both strings carry some value, possibly null, even when the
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
        /// GetDiagnosis has no out parameter for conceptDescription, so this third value cannot be
        /// read back through that Get method.
        /// </summary>
        void AddDiagnosisWithCodeDescriptionTarget(
            string concept,
            string conceptKodeverk,
            string conceptDescription);
		

		bool TargetNextModifier();
		/// <summary>
		/// Returns a single name, while AddModifierTarget takes both nameKode and nameTekst, so a
		/// read value cannot be passed straight back to the Add call.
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
        /// genDate is a plain DateTime, unlike the nullable dates elsewhere in this interface, so
        /// an absent generation date cannot come back as null.
        /// </summary>
        void GetHenvisning(
			out string type,
			out string MsgVersion,
			out string MIGversion,
			out DateTime genDate,
			out string msgId,
			out string status);
		/// <summary>
		/// This overload takes no message id from the caller; use the two-argument overload when
		/// the caller has to fix the id.
		/// </summary>
		void CreateHenvisning(
			string status);
		void CreateHenvisning(
			string msgId,
			string status);
		/// <summary>
		/// Returns the seven values in exactly the order AddServReqTarget takes them, so a read
		/// result can be passed back position by position.
		/// </summary>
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
		/// <summary>
		/// GetCopyDest yields only the role; msgType, reqComMethod and actComMethod come from this
		/// method, which returns its own bool alongside them.
		/// </summary>
		bool GetNextCopyDestRole(
			out string msgType,
			out string reqComMethod,
			out string actComMethod);
		void AddCopyDestRole(
			string msgType,
			string reqComMethod,
			string actComMethod);

		bool TargetNextRefDoc();
		void GetRefDoc(
			out DateTime? issueDate,
			out string msgType,
			out string id);
		void AddRefDocTarget(
			DateTime? issueDate,
			string msgType,
			string id);
	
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
		/// <summary>
		/// Besides the four values AddInfItemTarget takes, this returns hasResultItem,
		/// hasMedication and hasObservation, which a caller can test before reading those parts.
		/// </summary>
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
		/// <summary>
		/// Returns seven values, but AddAddress takes an eighth, cityDistrText, which has no out
		/// parameter here.
		/// </summary>
		void GetAddress(
			out string type,
			out string streetAdr,
			out string postalCode,
			out string city,
			out string county,
			out string country,
			out string cityDistr);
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
		/// isInst and isHCProf have no counterpart in AddHCPTarget. They are named after TargetInst
		/// and TargetHCProf, which a caller can choose between after reading them.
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
		/// GetPatRelperson and AddPatRelpersonTarget carry nine values in one order, mostly
		/// strings, so a swapped argument still compiles; named arguments make the mapping
		/// explicit.
		/// </summary>
		bool TargetNextPatRelperson();
		void GetPatRelperson(
            out string description,
            out DateTime? dateOfBirth, 
            out string sex,
			out string occupation,
			out string role,
            out string ethnicBelonging,
			out string name,
			out string offID,
			out string typeOffId);
		void AddPatRelpersonTarget(
			string description,
			DateTime? dateOfBirth, 
			string sex,
			string occupation,
			string role,
			string ethnicBelonging,
			string name,
			string offID, 
			string typeOffId);

		bool TargetNextPatRelInst();
		void GetPatRelInst(
			out string nameInst,
			out string workingTime,
			out string contactPerson);
		void AddPatRelInstTarget(
			string nameInst, 
			string workingTime,
			string contactPerson);

        bool GetNextNeedTranslator(
            out string person,
            out bool? isDeaf,
            out bool? isBlind,
            out string language,
            out string preferredTranslator,
            out DateTime? translatorEndDate,
            out string note);
        void AddNeedTranslator(
            string person,
            bool? isDeaf,
            bool? isBlind,
            string language,
            string preferredTranslator,
            DateTime? translatorEndDate,
            string note);

		/// <summary>
		/// Ten string out values; each Kode entry follows its same-named value, and AddMedication
		/// takes the same ten in the same order.
		/// </summary>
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
		void GetObservation(
			out string description,
			out string comment);
		void AddObservation(
			string description,
			string comment);
		void GetAppointment(
			out DateTime? startDateTime,
			out DateTime? endDateTime,
			out string resourceId, 
			out string index, 
			out string service);
		void AddAppointment(
			DateTime? startDateTime,
			DateTime? endDateTime,
			string resourceId, 
			string index, 
			string service);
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
		/// numResultValue comes back as a string with its own Kode string, so any numeric parsing
		/// is left to the caller.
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
		/// The four trailing bool flags are named after the text, interval, numeric and date
		/// results; AddResultItemTarget takes only the four values before them.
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
		/// Returns bool, unlike TargetResultItem and TargetTextResult. GetResult and AddResult
		/// share the heading, textResultValue, textCode, textCodeKodeverk order.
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

		void GetBooking(
			out string name,
			out string id,
			out string typeId);
		void AddBookingTarget(
			string name,
			string id,
			string typeId);
        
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

        void CurrentTargetName(out string name);
        /// <summary>
        /// SaveTargetStack and RestoreTargetStack both take a caller-chosen restoreId string, so a
        /// restore is matched to its save by passing the same value.
        /// </summary>
        void SaveTargetStack(string restoreId);
        void RestoreTargetStack(string restoreId);
    }
}
