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
	/// <summary>
	/// Server-side pass-through to the Dental facade. Every method opens a fresh facade, copies
	/// this request's LoginInfo onto it and disposes it when the call returns, so no facade state
	/// carries over between calls.
	/// </summary>
	public partial class DentalWebService: BaseServer
	{

		#region TANDEN

		public DataSet GetSeFKResponseMessageByID_V6(int messageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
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
		/// The patient table name and its key column name are passed through as strings. They must
		/// match the tables in ds, because nothing here checks them.
		/// </summary>
		public DataSet GetSeFKPatientByActors_V6(DataSet ds, string PatientTableName, string patientPK)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetSeFKPatientByActors_V6(ds, PatientTableName, patientPK);
			}
		}

		public int GetFaktIDByFKResponseMessageID_V6(int SeFKResponseMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetFaktIDByFKResponseMessageID_V6(SeFKResponseMessageID);
			}
		}

		/// <summary>
		/// The claims list goes to the facade as is. An empty or null list is handled there, not
		/// here.
		/// </summary>
		public DataSet GetClaimInvoiceInfoByID_V6(int fkActorID, List<string> claims)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetClaimInvoiceInfoByID_V6(fkActorID, claims);
			}
		}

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

		public DateTime GetLastTreatmentDate_V6(int SeClaimMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.GetLastTreatmentDate_V6(SeClaimMessageID);
			}
		}

        /// <summary>
        /// The body is empty: the row and dataset are ignored and nothing reaches the facade.
        /// </summary>
        public void TandenStatisticalVisitRequest_V6(DataRowView row, DataSet dataset)
        {
        }

        /// <summary>
        /// The int result from the facade is returned as is.
        /// </summary>
        public int CreateStatisticalVisit_V6(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.CreateStatisticalVisit_V6(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause);
            }
        }

        public void CreateStatisticalVisitTreatment_V6(int patientID, int record_ID, string diagnosisCode, string treatmentCode, 
													string tooth, string position)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

				facade.CreateStatisticalVisitTreatment_V6(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);			   
            }
        }

        public DataSet GetStatisticalVisits_V6(string clinicID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetStatisticalVisits_V6(clinicID);
            }
        }

        public DataSet GetStatisticalVisitsToSubmit_V6(int seStatisticalVisit_ID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetStatisticalVisitsToSubmit_V6(seStatisticalVisit_ID);
            }
        }

        /// <summary>
        /// This takes no arguments, so it is scoped only by what the facade derives from LoginInfo.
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

        public DataSet GetFK32005ByClaimID_V6(string contractID, int fkActorID)
        {
            using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
            {
                facade.LoginInfo = LoginInfo;

                return facade.GetFK32005ByClaimID_V6(contractID, fkActorID);
            }
        }

		public bool CheckHasBeenPreAssessment_V6(string ids)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.CheckHasBeenPreAssessment_V6(ids);
			}
		}

		/// <summary>
		/// The identity number read below is not passed to the facade, so this call runs only on
		/// LoginInfo and its arguments.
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
			// The caller's connection and transaction are handed over by ref, so the facade can
			// replace them. Disposing the facade does not close them here.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				// This value is read but not passed on, so this call also needs the active user to
				// be set.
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
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeClaimMessageTreated_V7(ref sqlConn, ref sqlTransaction, updatedDataSet);
			}
		}
		/// <summary>
		/// This takes the same ref connection and transaction pattern as its neighbours, so it can
		/// join the caller's transaction.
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
			// The lower-case name is exposed here, and it forwards to UpdateSeClaimMessage_V7 on
			// the facade.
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
			// The lower-case name here forwards to UpdateSeDentalCareContractMessage_V7 on the
			// facade.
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
			// All correction fields pass straight through. correctionType is a short, and
			// setTreated is the facade's flag.
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.UpdateSeClaimMessageCorrection_V7(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
			}
		}

		public bool DeletePaymentSpecificationByID_V7(int SeFkResponseMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.DeletePaymentSpecificationByID_V7(SeFkResponseMessageID);
			}
		}

		public bool DeleteDentalContractMesssageByID_V7(int SeDentalCareContractMessageID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.DeleteDentalContractMesssageByID_V7(SeDentalCareContractMessageID);
			}
		}

		public bool SetPatient100ByJournalID_V7(List<int> ID)
		{
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				return facade.SetPatient100ByJournalID_V7(ID);
			}
		}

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
			using (OPUS.Server.Facade.Dental facade = new OPUS.Server.Facade.Dental())
			{
				facade.LoginInfo = LoginInfo;

				facade.SaveHandledFKResponseMessages_V7(ref sqlConn, ref sqlTransaction, requestID);
			}
		}

		#endregion
	}
}
