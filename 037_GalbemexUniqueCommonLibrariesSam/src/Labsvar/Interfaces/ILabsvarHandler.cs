/*
 * Declares read access to a Labsvar message on top of the IKithMessage header data and
 * IAppRecSupport. Get... members return fields through out parameters. Target... members return
 * bool or nothing. Members named TargetNext... and GetNext... return bool, which a caller can test
 * on each call, and StepOut is declared beside them.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.Interfaces
{
    public interface ILabsvarHandler : 
		IKithMessage,
		AppRec.Interfaces.IAppRecSupport
    {
		void StepOut();
	   
		/// <summary>
		/// genDate is a plain DateTime, so it always yields a value, unlike most dates below.
		/// </summary>
		void GetLabsvar(out string type, out string MsgVersion, out string MIGversion, out DateTime genDate, out string msgId, out string status);
		/// <summary>
		/// issueDate is always a value while apprDate is nullable; the isPatient, isAnimal and
		/// isMaterial flags come back together with nine other values.
		/// </summary>
		void GetServReport(out string servType, out DateTime issueDate,  out DateTime? apprDate,  out string status,  out string cancellationCode,  out string ack,  out string msgDescr,  out string servProvId,  out string comment, out bool isPatient, out bool isAnimal, out bool isMaterial);
		void GetHCP(out string medSpeciality, out bool isInst, out bool isHCProf);
		void GetInst(out string name, out string id, out string typeId);
		void GetDept(out string type,  out string name,  out string id,  out string typeId);
		void GetHCPerson(out string name, out string id, out string typeId);
		void GetHCProf(out string type, out string name, out string id, out string typeId);
		bool TargetAddress();
		void GetAddress(out string type, out string streetAdr, out string postalCode, out string city, out string county, out string country, out string cityDistr);
		bool GetNextTeleAddress(out string teleAddress);
		bool GetNextAdditionalId(out string id, out string type);
		/// <summary>
		/// Ten values come back; dateOfBirth and dateOfDeath are both nullable.
		/// </summary>
		void GetPatient(out string basisForHealthServices, out string sex, out DateTime? dateOfBirth, out DateTime? dateOfDeath, out string name, out string idByServProvider, out string idByRequester, out string offId, out string typeOffId, out string relation);
		void GetPerson(out string name, out string id, out string typeId);
		void GetAnalysedSubject(out string servType, out string type, out string typeCoded, out string idByRequester, out string preservMaterial, out string comment, out string anatomicalOrigin, out string number, out string sampleCollInd, out string sampleCollProc, out string idByServProvider, out string accredited);
		bool GetNextComment(out string heading, out string textResultValue, out string textCode, out string textCodeKodeverk);
		void GetCollectedSample(out DateTime? collectedDate, out string collectorComment, out string logistics);
		bool GetCollectedStudyProduct(out string type, out DateTime? producedDate, out string refRelatedProd);
		bool GetNextCollectorCommentCoded(out string codedComment);
		bool GetNextId(out string id, out string idKodeverk, out string idDN);
		bool GetNextSpec(out string spec);
		/// <summary>
		/// Sixteen outputs come back: seven strings, five nullable dates, and four flags:
		/// isTextResult, isInterval, isDateResult and isNumResult.
		/// </summary>
		void GetResultItem(out string servType, out DateTime? invDate, out string comment, out string devResultInd, out string idResultItem, out string refIdResultItem, out string statusInvestigation, out DateTime? statusChangeDate, out DateTime? descrDate, out DateTime? counterSignDate, out DateTime? medicalValidationDate, out string accredited, out bool isTextResult, out bool isInterval, out bool isDateResult , out bool isNumResult);
		void GetInvestigation(out string comment);
		bool GetNumResult(out string arithmeticComp, out string resultValue, out string resultUnits);
		bool GetNextRefInterval(out string descr);
		void GetTextResult(out string heading, out string unit);
		/// <summary>
		/// The two overloads differ only by the extra textCodeDescription out parameter, so callers
		/// pick one by argument count.
		/// </summary>
		bool GetNextTextCode(out string textCode);
		bool GetNextTextCode(out string textCode, out string textCodeDescription);
		bool GetNextTextResultValue(out string textResultValue);
		/// <summary>
		/// Returns void, unlike most Target members, so it gives no success flag.
		/// </summary>
		void TargetServReport();
		bool TargetPatient();
		void TargetServProvider();
		bool TargetHCP();
        bool TargetInst();
		bool TargetNextDept();
		bool TargetNextHCPerson();
		bool TargetHCProf();
		void TargetRequester();
		bool TargetNextAnalysedSubject();
		bool TargetAnalysedSubject();
		bool TargetCollectedSample();
		bool TargetNextResultItem();
		bool TargetNextInvestigation();
		bool TargetTextResult();
		bool TargetNextCopyDest();
		bool TargetNextServReq();
		/// <summary>
		/// issueDate is nullable here, unlike the issueDate from GetServReport.
		/// </summary>
		void GetServReq(out string servType, out DateTime? issueDate, out string paymentCat, out string reqComment, out string ack, out string msgDescr, out string id);
	}
}
