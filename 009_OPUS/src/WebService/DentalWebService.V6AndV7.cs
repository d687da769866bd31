/*
 * Exposes the dental claim, contract, patient-check and statistics operations to callers by
 * delegating them to the server-side Dental facade. Most methods follow one pattern: create a new
 * facade in a using block, copy this instance's LoginInfo onto it, forward the arguments
 * unchanged, and return the facade's result. The facade is disposed when the call returns or
 * throws. Several methods do not take the active user's personal identity number, and in some
 * cases the active business's actor ID, organization number or clinic number, from the caller;
 * they read these from _opusGlb and insert them into the facade call. Methods with ref
 * SqlConnection and ref SqlTransaction parameters pass the caller's variables through by
 * reference, so whatever the facade leaves in them is what the caller continues to use.
 */
using System;
using System.IO;
using System.Data;
using System.Web;
using System.Web.Services;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.IO.Compression;
using System.ServiceModel;
using System.Windows.Forms;
using System.ServiceModel.Description;

using System.Xml.Serialization;

using System.Security.Cryptography.X509Certificates;

using OPUS.Data.Main;
using OPUS.Main;

using OPUS.Server;
using OPUS.Server.Facade;

namespace OPUS.WebService
{
	public partial class DentalWebService: BaseServer
	{

		#region TANDEN

		/// <summary>
		/// Reference example of the delegation pattern used below: the facade lives only for this
		/// call, and the DataSet it returns is handed back as is.
		/// </summary>
		public DataSet GetSeFKResponseMessageByID_V6(int messageID)
		{
			// The using block disposes the facade on both the normal return and an exception from
			// the facade call, so no facade outlives the method.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				// The facade is new for every call and not shared, so this instance's LoginInfo
				// has to be copied onto it each time, before any facade method is invoked.
				facade.LoginInfo = LoginInfo;

				return facade.GetSeFKResponseMessageByID_V6(messageID);
			}
		}

		public DataSet GetSeFKPatientByActorID_V6(int actorID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeFKPatientByActorID_V6(actorID);
			}
		}

		public DataSet GetSeDentalCareContractByActorID_V6(int actorID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeDentalCareContractByActorID_V6(actorID);
			}
		}

		public DataSet GetSeFKATBByActorID_V6(int actorID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeFKATBByActorID_V6(actorID);
			}
		}

		/// <summary>
		/// The caller's DataSet, the name of the table holding patients, and the name of its key
		/// column are passed through untouched, so the facade decides how the rows are read.
		/// </summary>
		public DataSet GetSeFKPatientByActors_V6(DataSet ds, string PatientTableName, string patientPK)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeFKPatientByActors_V6(ds, PatientTableName, patientPK);
			}
		}

		/// <summary>
		/// Returns the facade's int result directly. No default or sentinel value is added on this
		/// side when nothing is found.
		/// </summary>
		public int GetFaktIDByFKResponseMessageID_V6(int SeFKResponseMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetFaktIDByFKResponseMessageID_V6(SeFKResponseMessageID);
			}
		}

		/// <summary>
		/// The list of claim identifiers is forwarded as the same list object, together with the
		/// actor ID that scopes the lookup.
		/// </summary>
		public DataSet GetClaimInvoiceInfoByID_V6(int fkActorID, List<string> claims)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimInvoiceInfoByID_V6(fkActorID, claims);
			}
		}

		/// <summary>
		/// Same shape as the claim lookup above, but for contract identifiers. The list is passed
		/// through without filtering or deduplication here.
		/// </summary>
		public DataSet GetDentalConractInfoByID_V6(int fkActorID, List<string> ID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetDentalConractInfoByID_V6(fkActorID, ID);
			}
		}

		public DataSet GetSeDentalCareContractByID_V6(int ID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeDentalCareContractByID_V6(ID);
			}
		}

		/// <summary>
		/// The contract is identified by its integer ID together with the Guid of a message
		/// request. Both values go to the facade unchanged.
		/// </summary>
		public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V6(int seDentalCareContractId, Guid messageGuid)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeDentalCareContractByIdAndMessageRequestId_V6(seDentalCareContractId, messageGuid);
			}
		}

		public DataSet GetClaimInfoByID_V6(int SeClaimMessageID, int fkActorID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimInfoByID_V6(SeClaimMessageID, fkActorID);
			}
		}

		/// <summary>
		/// DateTime is a value type, so this method cannot return null. Any "no date" case is
		/// whatever value the facade chooses to return.
		/// </summary>
		public DateTime GetLastTreatmentDate_V6(int SeClaimMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetLastTreatmentDate_V6(SeClaimMessageID);
			}
		}

        public void TandenStatisticalVisitRequest_V6(DataRowView row, DataSet dataset)
        {
        }

        /// <summary>
        /// The six statistical-visit values are passed positionally in the order declared, and the
        /// facade's int result is returned.
        /// </summary>
        public int CreateStatisticalVisit_V6(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.CreateStatisticalVisit_V6(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
            }
        }

        /// <summary>
        /// No result is returned, so a failure reaches the caller only as an exception thrown by
        /// the facade. The facade is still disposed in that case.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V6(int patientID, int record_ID, string diagnosisCode, string treatmentCode, 
													string tooth, string position)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

				facade.CreateStatisticalVisitTreatment_V6(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);			   
            }
        }

        /// <summary>
        /// The clinic is identified here by a string clinic ID.
        /// </summary>
        public DataSet GetStatisticalVisits_V6(string clinicID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetStatisticalVisits_V6(clinicID);
            }
        }

        /// <summary>
        /// Takes the integer ID of a statistical visit and returns the facade's DataSet for it.
        /// </summary>
        public DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetStatisticalVisitsToSubmit_V6(seStatisticalVisit_ID);
            }
        }

        /// <summary>
        /// Takes no parameters. Which rows are affected is decided entirely inside the facade, and
        /// the only input from this side is LoginInfo.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V6()
        {
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.SetSubmittedStatisticalVisitAsDeleted_V6();
			}
		}

		/// <summary>
		/// Ta bort rader med visst RecordID från tabellen SE_STATISTICALVISITTREATMENT.
		/// </summary>
		public void DeleteStatisticalVisitTreatmentByRecordID_V6(int recordID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.DeleteStatisticalVisitTreatmentByRecordID_V6(recordID);
			}
		}

        /// <summary>
        /// Argument order matches the declared order here: contract ID first, then the actor ID.
        /// </summary>
        public DataSet GetFK32005ByClaimID_V6(string contractID, int fkActorID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetFK32005ByClaimID_V6(contractID, fkActorID);
            }
        }

		/// <summary>
		/// The identifiers arrive as one string rather than a list. Any splitting or parsing of
		/// that string happens in the facade.
		/// </summary>
		public bool CheckHasBeenPreAssessment_V6(string ids)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.CheckHasBeenPreAssessment_V6(ids);
			}
		}

		/// <summary>
		/// The two RecordMessageType values are forwarded in the order start-treatment, then
		/// high-cost. Swapping them at a call site would compile but set the wrong fields.
		/// </summary>
		public void UpdateSeFkPatientActorRecordMessage_V7(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				facade.UpdateSeFkPatientActorRecordMessage_V7(patientID, recordMessageStartTreatment, recordMessageHighCost);
			}
		}

		/// <summary>
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) 
		/// är att vi MÅSTE ha en separat anslutning med transaktion pga att 
		/// metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas 
		/// i andra metoder på klientsidan. Orsaken till att metoden nu hamnat på serversidan är att funktionaliteten
		/// för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, bl.a på grund av 
		/// en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void UpdateSeClaimMessageActive_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
		{
			// The ref parameters let the facade open or replace the connection and transaction.
			// After the call, the caller's own variables hold whatever the facade stored there.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				facade.UpdateSeClaimMessageActive_V7(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
			}
		}

		/// <summary>
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) är att vi MÅSTE ha en separat anslutning med transaktion pga 
		/// att metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas i andra metoder på klientsidan. Orsaken till att 
		/// metoden nu hamnat på serversidan är att funktionaliteten för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, 
		/// bl.a på grund av en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void UpdateSeClaimMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			// Shares the by-reference connection and transaction handling above and applies the
			// caller's modified DataSet through them.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeClaimMessageTreated_V7(ref sqlConn, ref sqlTransaction, updatedDataSet);
			}
		}
		/// <summary>
		/// Takes the same by-reference connection and transaction as its neighbours and forwards
		/// the list of message IDs to update as the same list object.
		/// </summary>
		public void UpdateSeContractMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeContractMessageTreated_V7(ref sqlConn, ref sqlTransaction, idToUpdate);
			}
		}

		/// <summary>
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) är att vi MÅSTE ha en separat anslutning med transaktion pga 
		/// att metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas i andra metoder på klientsidan. Orsaken till att 
		/// metoden nu hamnat på serversidan är att funktionaliteten för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, 
		/// bl.a på grund av en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void updateSeClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
		{
			// Delegates to the facade's UpdateSeClaimMessage_V7. The resetTreatments flag is
			// passed through unchanged alongside the updated DataSet.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeClaimMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
			}
		}

		/// <summary>
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) är att vi MÅSTE ha en separat anslutning med transaktion pga 
		/// att metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas i andra metoder på klientsidan. Orsaken till att 
		/// metoden nu hamnat på serversidan är att funktionaliteten för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, 
		/// bl.a på grund av en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void updateSeDentalCareContractMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
			// Forwards the updated contract DataSet on the caller's connection and transaction,
			// passed by reference.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeDentalCareContractMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet);
			}
		}

		/// <summary>
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) är att vi MÅSTE ha en separat anslutning med transaktion pga 
		/// att metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas i andra metoder på klientsidan. Orsaken till att 
		/// metoden nu hamnat på serversidan är att funktionaliteten för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, 
		/// bl.a på grund av en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void UpdateSeClaimMessageCorrection_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
		{
			// Several of these arguments share a type: the two int row IDs and the two bools. The
			// forwarding order must therefore match the facade signature exactly, because a swap
			// would compile silently.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeClaimMessageCorrection_V7(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
			}
		}

		/// <summary>
		/// Returns the facade's bool result for deleting the payment specification of the given
		/// response message.
		/// </summary>
		public bool DeletePaymentSpecificationByID_V7(int SeFkResponseMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.DeletePaymentSpecificationByID_V7(SeFkResponseMessageID);
			}
		}

		/// <summary>
		/// Same pattern as the deletion above, for a dental-contract message ID.
		/// </summary>
		public bool DeleteDentalContractMesssageByID_V7(int SeDentalCareContractMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.DeleteDentalContractMesssageByID_V7(SeDentalCareContractMessageID);
			}
		}

		/// <summary>
		/// The list of journal IDs is forwarded as one object, and the facade's bool is returned as
		/// is.
		/// </summary>
		public bool SetPatient100ByJournalID_V7(List<int> ID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.SetPatient100ByJournalID_V7(ID);
			}
		}

		/// <summary>
		/// Passes the claim message ID and the replacement claim ID string, and returns the
		/// facade's bool.
		/// </summary>
		public bool UpdateClaimIDBySeClaimMessageID_V7(int SeClaimMessageID, string newClaimID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.UpdateClaimIDBySeClaimMessageID_V7(SeClaimMessageID, newClaimID);
			}
		}

		/// <summary> 
		/// Denna metoden är "ersättare" till Tandens WebService-klients motsvarande. 
		/// Tanken med den metoden (alltså av Tandvårdens WebService-klient) är att vi MÅSTE ha en separat anslutning med transaktion pga 
		/// att metoden fyller sqlCon och sqlTransaction med data. Dessa förväntas sedan att användas i andra metoder på klientsidan. Orsaken till att 
		/// metoden nu hamnat på serversidan är att funktionaliteten för den här form av anslutning av någon anledning inte kunde återskapas på Tandvårdens sida, 
		/// bl.a på grund av en saknad Dll. Den saknade Dll:en finns numera för Tandvårdens nya webservice för version 6.
		/// </summary>
		public void SaveHandledFKResponseMessages_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
		{ 
			// Forwards the list of request Guids to be recorded as handled, using the caller's
			// connection and transaction by reference.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.SaveHandledFKResponseMessages_V7(ref sqlConn, ref sqlTransaction, requestID);
			}
		}

		#endregion

		/// <summary>
		/// The content bytes, the certificate and the transfer fields are all handed to the facade
		/// unchanged. No encoding, chunking or certificate handling happens on this side.
		/// </summary>
		public OPUS.DataAccess.Dental.TandenV6.ReceiptType FileSendAttachment_V6(int businessID,
			string clinicId,
			string orgNumber,
			string userId,
			string filename,
			string contentType,
			byte[] base64Content,
			string externalId,
			string transactionid,
			bool endflag,
			Guid requestId,
			X509Certificate2 cert)
		{
				using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
				{
						facade.LoginInfo = LoginInfo;

						return facade.FileSendAttachment_V6(businessID, clinicId, orgNumber, userId, filename, contentType, base64Content, externalId, transactionid, endflag, requestId, cert);
				}
		}

		/// <summary>
		/// The user's personal identity number and the business's actor ID are not parameters. They
		/// are read from _opusGlb and inserted right after contractRow, so the change is attributed
		/// to the currently active user and business.
		/// </summary>
		public Guid TandenModifyDentalCareContract_V7(DataRow contractRow, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;
				int actorID = _opusGlb.ActiveBusiness.ActorID;

				return facade.TandenModifyDentalCareContract_V7(contractRow, _personalIdentityNumber, actorID, country, displayedPersonalNo, euCertificate, passportNo);
			}
		}

		/// <summary>
		/// Works like the modify call above, with the diagnosis list placed between contractRow and
		/// the values taken from _opusGlb. The returned Guid comes straight from the facade.
		/// </summary>
		public Guid TandenSubmitDentalCareContract_V7(DataRow contractRow, List<string> diagnosisList, string country, string displayedPersonalNo, string euCertificate, string passportNo)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;
				int actorID = _opusGlb.ActiveBusiness.ActorID;

				return facade.TandenSubmitDentalCareContract_V7(contractRow, diagnosisList, _personalIdentityNumber, actorID, country, displayedPersonalNo, euCertificate, passportNo);
			}
		}



		/// <summary>
		/// Unlike the contract methods, the business and actor IDs come from the caller here. Only
		/// the personal identity number is taken from _opusGlb, and it is placed second in the
		/// facade call, after businessID.
		/// </summary>
		public DataSet TandenRegisterPatient_V7(int businessID, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertficate, string passportNo)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenRegisterPatient_V7(businessID, _personalIdentityNumber, orgNo, country, actorID, surname, name, birthdate, displayedPersonalNo, euCertficate, passportNo);
			}
		}

		/// <summary>
		/// The active user's personal identity number is prepended as the first facade argument.
		/// The remaining values, including the override24 flag, follow in the order declared here.
		/// </summary>
		public DataSet TandenCheckPatient_V7(int businessID, 
																string clinicID,
																string orgNo,
																int patientActorID, 
																string displayedPersonalNo, 
																string country, 
																string euCertificate, 
																string passportNo, 
																bool override24)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenCheckPatient_V7(_personalIdentityNumber, businessID, clinicID, orgNo, patientActorID, displayedPersonalNo, country, euCertificate, passportNo, override24);
			}
		}

		/// <summary>
		/// Declared virtual so a subclass can replace the bulk check. The column-name parameters
		/// tell the facade which columns of the named table hold each patient field; for example,
		/// columnNameCountry names the column containing the country.
		/// </summary>
		public virtual DataSet TandenCheckPatients_V7(int businessID, 
																		string clinicID,
																		string orgNo,
																		DataSet ds,
																		string tableName,
																		string columnNamePatientActorID,
																		string columnNameCountry,
																		string columnNameDisplayedPersonalNo,
																		string columnNameEuCertificate,
																		string columnNamePassportNo)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenCheckPatients_V7(_personalIdentityNumber, businessID, clinicID, orgNo, ds, tableName, columnNamePatientActorID, columnNameCountry, columnNameDisplayedPersonalNo, columnNameEuCertificate, columnNamePassportNo);
			}
		}

		/// <summary>
		/// Combines both patterns: the personal identity number from _opusGlb goes first, and the
		/// connection and transaction are passed by reference, so the caller continues on whatever
		/// the facade leaves in them.
		/// </summary>
		public DataSet TandenReverseAndSaveClaimRequest_V6(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
		{ 
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenReverseAndSaveClaimRequest_V6(_personalIdentityNumber, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
			}
		}

        /// <summary>
        /// Returns the certificate object produced by the facade for the given business. No lookup
        /// or caching happens in this class.
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V6(int businessID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetTandenCertificate_V6(businessID);
            }
        }

        /// <summary>
        /// The count comes from the facade as is. Zero is an ordinary result, not an error.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V6(int PatientID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.CountUnsubmittedDentalContractMsg_V6(PatientID);
            }
        }

        /// <summary>
        /// The includeTreatments flag is passed through, so the caller chooses whether treatment
        /// rows are requested together with the claim message.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V6(Guid requestID, bool includeTreatments)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetClaimMessageByRequestID_V6(requestID, includeTreatments);
            }
        }

        /// <summary>
        /// Returns the facade's count of invoices tied to the request Guid.
        /// </summary>
        public int CountInvoiceByRequestID_V6(Guid requestID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.CountInvoiceByRequestID_V6(requestID);
            }
        }

        /// <summary>
        /// Forwards the request Guid, the patient actor ID and the decimal amount. Nothing is
        /// returned, so failures surface only as exceptions.
        /// </summary>
        public void CorrectClaimAmountResult_V6(Guid requestID, int patientActorID, decimal amount)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

				facade.CorrectClaimAmountResult_V6(requestID, patientActorID, amount);
            }
        }

		public DataSet GetSePreDefDentalContractByBusinessID_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSePreDefDentalContractByBusinessID_V6(businessID);
			}
		}

		/// <summary>
		/// Looks up a dental examination by its integer ID through the facade.
		/// </summary>
		public DataSet GetDentalExaminationById_V6(int ExaminationID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetDentalExaminationById_V6(ExaminationID);
			}
		}

		/// <summary>
		/// Processes contract responses for the given business and clinic and returns the DataSet
		/// the facade produces.
		/// </summary>
		public DataSet ProcessDentalCareContractResponses_V6(int businessID, string clinicID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.ProcessDentalCareContractResponses_V6(businessID, clinicID);
			}
		}

		/// <summary>
		/// Overload that narrows response processing to one request Guid. Overload resolution picks
		/// it when three arguments are given; the two-argument form below has no request filter.
		/// </summary>
		public DataSet ProcessClaimResponses_V6(int businessID, string clinicID, Guid requestID)
		{
				using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
				{
						facade.LoginInfo = LoginInfo;

						return facade.ProcessClaimResponses_V6(businessID, clinicID, requestID);
				}
		}

		/// <summary>
		/// Two-argument overload: only business and clinic are passed, so no request Guid reaches
		/// the facade.
		/// </summary>
		public DataSet ProcessClaimResponses_V6(int businessID, string clinicID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.ProcessClaimResponses_V6(businessID, clinicID);
			}
		}

		/// <summary>
		/// Here the clinic is an int and the patient a string, unlike the string clinicID used
		/// elsewhere in this class. The onlyNonSubmitted flag is forwarded as given.
		/// </summary>
		public int CountPreviousClaims_V6(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.CountPreviousClaims_V6(ClinicID, PatientID, date, onlyNonSubmitted);
			}
		}

		/// <summary>
		/// Takes a list of record IDs. Selection of new claim messages is left to the facade.
		/// </summary>
		public DataSet GetNewClaimMessageByRecordID_V6(List<int> recordID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetNewClaimMessageByRecordID_V6(recordID);
			}
		}

		/// <summary>
		/// Same input as the method above, but calls the facade's general claim-message lookup
		/// instead of the one for new messages.
		/// </summary>
		public DataSet GetClaimMessageByRecordID_V6(List<int> recordID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimMessageByRecordID_V6(recordID);
			}
		}

		public DataSet GetClaimMessageByID_V6(int id)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimMessageByID_V6(id);
			}
		}

		public DataSet GetPaymentSpecificationByMessageID_V6(int messageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetPaymentSpecificationByMessageID_V6(messageID);
			}
		}

		public DataSet GetPaymentSpecificationByRequestID_V6(Guid requestID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetPaymentSpecificationByRequestID_V6(requestID);
			}
		}

		/// <summary>
		/// includeInactiveContracts defaults to false. For example, a call with three arguments
		/// forwards includeTreated as given and false for inactive contracts.
		/// </summary>
		public DataSet GetSubscriptionInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSubscriptionInfoByClinicID_V6(clinicID, fkActorID, includeTreated, includeInactiveContracts);
			}
		}

		public DataSet GetClaimMessageInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimMessageInfoByClinicID_V6(clinicID, fkActorID, includeTreated);
			}
		}

		public DataSet GetClaimMessageByClinicID_V6(string clinicID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimMessageByClinicID_V6(clinicID);
			}
		}

		/// <summary>
		/// Returns the DataSet the facade gives back after applying the caller's updated predefined
		/// contracts, which may differ from the one passed in.
		/// </summary>
		public DataSet UpdateSePreDefDentalContract_V6(DataSet updatedDataSet)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.UpdateSePreDefDentalContract_V6(updatedDataSet);
			}
		}

		/// <summary>
		/// Passes the response ID and the fakt ID, and returns the facade's bool.
		/// </summary>
		public bool ResetSeClaimMessageTreated_V6(int seFKResponseID, int faktID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.ResetSeClaimMessageTreated_V6(seFKResponseID, faktID);
			}
		}

		/// <summary>
		/// This and the following Tanden response getters differ only in which facade method they
		/// call. Each takes just the business ID.
		/// </summary>
		public DataSet TandenGetPaymentSpecificationResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetPaymentSpecificationResponse_V6(businessID);
			}
		}

		public DataSet TandenGetSubscriptionDentalcareResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetSubscriptionDentalcareResponse_V6(businessID);
			}
		}

		public DataSet TandenGetErrorResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetErrorResponse_V6(businessID);
			}
		}

		public DataSet TandenGetTestRoundTripResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetTestRoundTripResponse_V6(businessID);
			}
		}

		public DataSet TandenGetPreAssessmentSTBResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetPreAssessmentSTBResponse_V6(businessID);
			}
		}

		public System.Data.DataSet TandenGetPreAssessmentClaimResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetPreAssessmentClaimResponse_V6(businessID);
			}
		}

		public DataSet TandenGetSubmitClaimResponse_V6(int businessID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.TandenGetSubmitClaimResponse_V6(businessID);
			}
		}

		/// <summary>
		/// Overload with a saveToDB flag that returns an FKResponseResultType. The four-argument
		/// overload further down returns an int instead, so the argument count decides both
		/// behaviour and return type.
		/// </summary>
		public OPUS.Main.FKResponseResultType TandenGetMessage_V6(int businessID,
																   string organizationNo,
																   string clinicID,
																   Guid requestID,
																   bool saveToDB)
		{
				using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
				{
						facade.LoginInfo = LoginInfo;

						string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

						return facade.TandenGetMessage_V6(_personalIdentityNumber, businessID, organizationNo, clinicID, requestID, saveToDB);
				}
		}

		/// <summary>
		/// Virtual, and it takes only the actor list and a flag. The business actor ID, clinic
		/// number, organization number and personal identity number all come from _opusGlb, so
		/// checks run against the currently active business rather than a caller-chosen one.
		/// </summary>
		public virtual void TandenCheckPatients_V6(List<int> actors, bool alwaysCheck)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;
				string _mainOrgNo = _opusGlb.ActiveBusiness.OrgNo;
				int _activeID = _opusGlb.ActiveBusiness.ActorID;
				string _clinicNo = _opusGlb.ActiveBusiness.ClinicNo;
				// The facade expects actors, business actor ID, clinic number, personal identity
				// number, organization number, then alwaysCheck. This differs from the order in
				// which the values are read above.
				facade.TandenCheckPatients_V6(actors, _activeID, _clinicNo, _personalIdentityNumber, _mainOrgNo, alwaysCheck);
			}
		}

		/// <summary>
		/// Overload without saveToDB. The personal identity number from _opusGlb is prepended, as
		/// in the overload above.
		/// </summary>
		public int TandenGetMessage_V6(int businessID,
									   string organizationNo,
									   string clinicID,
									   Guid requestID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenGetMessage_V6(_personalIdentityNumber, businessID, organizationNo, clinicID, requestID);
			}
		}

		/// <summary>
		/// The DataSet is passed by reference, so if the facade assigns a new DataSet the caller's
		/// variable points to it afterwards. The claimMode value is forwarded last.
		/// </summary>
		public OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type TandenValidateClaimRequest_V7(
			int businessID,
			string organizationNumber, 
			ref DataSet dsToValidate, 
			string country,
			string displayedPersonalNo,
			string euCertificate,
			string passportNo,
			FKClaimMode claimMode)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenValidateClaimRequest_V7(_personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
			}
		}

        /// <summary>
        /// Takes the same arguments as validation minus claimMode, also with a by-reference
        /// DataSet, but returns a Guid from the facade.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V7(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

                return facade.TandenPreAssessmentClaimRequest_V7(_personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo);
            }
        }

		/// <summary>
		/// Adds a cause string after the patient identifiers and returns an int rather than a Guid.
		/// The by-reference DataSet behaves as in the other pre-assessment calls.
		/// </summary>
		public int TandenPreAssessmentSTBRequest_V7(int businessID, string organizationNumber, ref DataSet dsToValidate, string country, string displayedPersonalNo, 
			string euCertificate, string passportNo, string cause)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				string _personalIdentityNumber = _opusGlb.ActiveUser.PersonalIdentityNumber;

				return facade.TandenPreAssessmentSTBRequest_V7(_personalIdentityNumber, businessID, organizationNumber, ref dsToValidate, country, displayedPersonalNo, euCertificate, passportNo, cause);
			}
		}
	}
}
