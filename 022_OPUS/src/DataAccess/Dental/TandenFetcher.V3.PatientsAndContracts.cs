/*
 * Loads dental-care contract data for a patient or a clinic into DataSets through the OPUSFetcher
 * base class. Each method resets the inherited DataSetToUse, selectParamsArrList and tableMapArray
 * fields, builds a SQL batch into SelectString, sets CmdType and then calls GetData. GetData takes
 * no arguments, so the query, the parameters and the mappings reach it only through these fields,
 * and each call overwrites what the previous call on the same instance left there. Actor and
 * clinic values are sent as SQL parameters, while creation-type enum values are written into the
 * SQL text as integers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Text;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// Fetch FKPatient information using selected patientActorID
        /// </summary>
        public DataSet GetSeFKPatientByActorID_V3(int ActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));

            tableMapArray = new ArrayList();

            // Only contracts created through FK are returned, in both the contract query and the
            // diagnosis subquery.
            int creationTypeEnumValue = (int)OPUS.Main.DentalCareContractCreationType.FK;

            SB.Append("SELECT * FROM SeFKPatientActor WHERE PatientActorID = @ActorID \n");
            SB.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + creationTypeEnumValue.ToString() + " \n");
            // The subquery repeats the contract filter, so the diagnoses returned belong exactly
            // to the contracts in the second result set.
            SB.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            SB.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + creationTypeEnumValue.ToString() + ") ");

            SelectString = SB.ToString();

            // The batch returns unnamed result sets, which the adapter calls "Table", "Table1" and
            // "Table2" in order. These mappings give them the names that the relation code below
            // looks up.
            tableMapArray.Add(new DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));

            CmdType = CommandType.Text;
            GetData();

            // The relation is added after GetData because both tables and their key columns exist
            // only once the data is loaded. A diagnosis whose SeDentalcareContract_ID has no
            // matching contract row would make adding this relation throw.
            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);


            return DataSetToUse;
        }

        /// <summary>
        /// Gets DentalCareContract by patientactorID
        /// </summary>
        public DataSet GetSeDentalCareContractByActorID_V3(int ActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));

            tableMapArray = new ArrayList();

            int creationTypeEnumValue = (int)OPUS.Main.DentalCareContractCreationType.FK;
            int creationTypeManually = (int)OPUS.Main.DentalCareContractCreationType.MANUALLY;
            // The two enum integers are joined into an IN list. For example, values 1 and 2 give
            // "1, 2".
            string queryCreationTypes = creationTypeEnumValue.ToString() + ", " + creationTypeManually.ToString();

            // A contract qualifies while it is active and its end date is today or later. Casting
            // both sides to DATE keeps a contract ending today, whatever its time part. ORDER BY
            // CreationType puts the lower enum value first.
            SB.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CAST(GETDATE() AS DATE) <= CAST(EndDate AS DATE) AND CreationType IN (" + queryCreationTypes + ") ORDER BY CreationType \n");
            SB.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            SB.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CAST(GETDATE() AS DATE) <= CAST(EndDate AS DATE) AND CreationType IN (" + queryCreationTypes + ")) ");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeDentalcareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalcareContractDiagnosis"));

            CmdType = CommandType.Text;
            GetData();

            // This uses the same relation shape as GetSeFKPatientByActorID_V3; the diagnosis
            // filter mirrors the contract filter, so every diagnosis row has a parent contract
            // row.
            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);


            return DataSetToUse;
        }

        /// <summary>
        /// Returns a clinic's manually created, active contracts that have untreated active
        /// messages, joined with patient name data and message details, plus their diagnoses.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V3(string clinicID, int fkActorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));

            tableMapArray = new ArrayList();

            int creationType = (int)OPUS.Main.DentalCareContractCreationType.MANUALLY;

            // The batch produces one row per matching message, so a contract with several
            // qualifying messages appears several times.
            SB.Append("SELECT SeDentalCareContractMessageID, SeDentalCareContract_ID, SeDentalCareContract.*, MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo,SeDentalCareContractMessage.RequestID,SeDentalCareContractMessage.CreatedDate, SeDentalCareContractMessage.SubmitDate, ");
            SB.Append("SeDentalCareContractMessage.ReceivedStatus,SeDentalCareContractMessage.ReceivedDate, SeDentalCareContractMessage.ResponseMessage, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBDemandAmount, SeDentalCareContractMessage.ATBResponse,SeDentalCareContractMessage.TeethCount,SeDentalCareContractMessage.UntreatedTeethCount,MainContractMessage,Treated ");
            // Null amounts count as 0.00 in TotalAmount. For example, ATBDemandAmount 1200.00 and
            // STBAmount null give 1200.00. A missing RfrStatus is returned as 0.
            SB.Append(",SeDentalCareContractMessage.STBAmount, (coalesce(SeDentalCareContractMessage.ATBDemandAmount, 0.00)) + (coalesce(SeDentalCareContractMessage.STBAmount, 0.00)) as TotalAmount, SeDentalCareContractMessage.STBCause, coalesce(SeDentalCareContractMessage.RfrStatus, 0) as RfrStatus, SeDentalCareContractMessage.RfrID as RfrID, SeDentalCareContractMessage.ATBResponse, SeDentalCareContractMessage.FKResponseCommentary ");
            SB.Append("FROM SeDentalCareContract LEFT OUTER JOIN ");
            SB.Append("MainActor ON SeDentalCareContract.PatientActor_ID = MainActor.ActorID LEFT OUTER JOIN ");
            SB.Append("SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID ");
            // Because the WHERE clause tests SeDentalCareContractMessage.Active, contracts with no
            // message row are dropped despite the LEFT OUTER JOIN. A contract without a MainActor
            // row still appears, with null name columns.
            SB.Append("WHERE SeDentalCareContract.ClinicID = @clinicID AND SeDentalCareContract.Active = 1 AND SeDentalCareContractMessage.Active = 1 AND Treated < 1 AND SeDentalCareContract.CreationType = " + creationType.ToString() + " ");
            // The diagnosis subquery applies the same clinic, active, treated and creation-type
            // filters, so it returns diagnoses only for contracts that the first query can list.
            SB.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @clinicID AND SeDentalCareContractMessage.Active = 1 AND SeDentalCareContract.Active = 1 And Treated < 1 AND CreationType = " + creationType.ToString() + ") ");

            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));


            CmdType = CommandType.Text;
            GetData();
            // Relations are set by the base-class helper instead of inline, once both mapped
            // tables are loaded.
            SetDataSetRelations3_V3();
            return DataSetToUse;
        }

        /// <summary>
        /// Get list of FK contracts for patient where clinicId is empty.
        /// </summary>
        /// <param name="actorID">ActorID</param>
        public DataSet GetExternalClinicContractsByPatientID_V3(int actorID)
        {
            DataSetToUse = new DataSet();
            StringBuilder SB = new StringBuilder();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));

            tableMapArray = new ArrayList();

            // Only the key and ClinicID columns are selected, limited to the patient's FK-created
            // contracts with no clinic set; the creation type is written into the SQL text as an
            // integer.
            SB.Append("SELECT SeDentalcareContractID, ClinicID FROM SeDentalCareContract WHERE PatientActor_ID = @ActorID AND ClinicID is null AND CreationType = " + ((int)OPUS.Main.DentalCareContractCreationType.FK).ToString() + "");
            
            SelectString = SB.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "SeDentalCareContract"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }
    }
}
