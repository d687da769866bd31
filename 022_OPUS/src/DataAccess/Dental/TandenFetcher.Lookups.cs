/*
 * Reads dental claim, care-contract, patient and setting data through the members TandenFetcher
 * inherits from OPUSFetcher. Most readers follow one sequence: they create a fresh DataSetToUse,
 * parameter list and table-mapping list, build a text batch of one or more SELECT statements, and
 * map the default result names Table, Table1 and Table2 to named tables in statement order. They
 * then set CmdType, call GetData and return DataSetToUse, sometimes after adding keys and
 * relations through the private SetDataSetRelations helpers. The scalar readers go through
 * ExecuteSQLScalar and turn a null or unexpected result into a fixed default. Because the DataSet
 * readers each replace these shared instance members, a caller should keep its result from the
 * return value rather than read DataSetToUse after another reader has run.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFetcher : OPUSFetcher
    {

        /// <summary>
        /// Hämta alla SeClaimMessage för angiven requestID
        /// </summary>
        /// <param name="requestID">ID för FK-förfrågan</param>
        public System.Data.DataSet GetClaimMessageByRequestID_V3(Guid requestID, bool includeTreaments)
        {
            // The DataSet, parameter list and mapping list are replaced first so nothing from an
            // earlier reader on this instance is carried into this query. GetData is called only
            // after all of them, SelectString and CmdType are set.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@RequestID", requestID));
            tableMapArray = new ArrayList();

            // The trailing newline separates this statement from the optional treatments statement
            // in the same batch; both statements share the one @RequestID parameter.
            selectString.Append("SELECT * FROM SeClaimMessage WHERE RequestID = @RequestID \n");
            if (includeTreaments)
            {
                // Treatments are read only for the single SeClaimMessageID picked by TOP 1, so if
                // several messages carry the same RequestID, the treatments of just one of them
                // are loaded.
                selectString.Append("SELECT * FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID in(SELECT TOP 1 SeClaimMessageID FROM SeClaimMessage WHERE RequestID = @RequestID)\n");
            }

            SelectString = selectString.ToString();
            // Mappings follow statement order: the first result set arrives as Table and the
            // second as Table1. That is why Table1 is mapped only when the treatments statement
            // was appended above.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            if (includeTreaments)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));
            }
            CmdType = CommandType.Text;
            GetData();
            // No keys or relations are added here, unlike GetClaimMessageByClinicID, so the two
            // tables come back unrelated.
            return DataSetToUse;
        }

        /// <summary>
        /// Counts Journal rows linked by TVRID to any SeClaimMessage with the given RequestID whose
        /// FaktID finds a Betaling row; the "Betaling.ID is not null" test turns the outer join
        /// into a count of matched rows only.
        /// </summary>
        public virtual int CountInvoiceByRequestID_V3(Guid requestID)
        {
            object count = null;
            count = this.ExecuteSQLScalar("SELECT COUNT(*) FROM Journal LEFT OUTER JOIN Betaling ON Journal.FaktID = Betaling.ID WHERE  Journal.TVRID in(SELECT SeClaimMessageID FROM SeClaimMEssage WHERE RequestID = '" + requestID.ToString() + "') AND Betaling.ID is not null ");
            // The count is passed on only when the scalar comes back boxed as an int; a value of
            // any other type yields 0.
            if (count.GetType() == typeof(int))
            {
                return (int)count;
            }

            return 0;
        }

        /// <summary>
        /// Counts contract messages with no SubmitDate for one patient. The patient test is on the
        /// joined SeDentalCareContract, so a message whose contract row is missing has a NULL
        /// PatientActor_ID there and is not counted.
        /// </summary>
        public virtual int CountUnsubmittedDentalContractMsg_V3(int patientID)
        {
            object result = null;
            System.Text.StringBuilder selectString = new System.Text.StringBuilder();
            selectString.Append("SELECT COUNT(*)  FROM SeDentalCareContractMessage LEFT OUTER JOIN ");
            selectString.Append("SeDentalCareContract ON SeDentalCareContractMessage.SeDentalCareContract_ID = SeDentalCareContract.SeDentalCareContractID ");
            selectString.Append("WHERE SeDentalCareContractMessage.SubmitDate is null AND SeDentalCareContract.PatientActor_ID = " + patientID.ToString());
            result = ExecuteSQLScalar(selectString.ToString());
            // As in CountInvoiceByRequestID_V3, only an int result is returned; anything else
            // gives 0.
            if (result.GetType() == typeof(int))
            {
                return (int)result;
            }

            return 0;
        }

        /// <summary>
        /// Loads identity data for the given actor IDs into a table named Patient. ISNULL makes a
        /// missing Country, PassportNo or EuCertificateNo come back as an empty string instead of
        /// DBNull.
        /// </summary>
        public DataSet GetPatientFKSubmitInfo_V3(List<int> actors)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            StringBuilder actorsString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();

            // Builds a comma list with no leading comma: for actors [5, 9] the first pass appends
            // "5" and the second ",9", giving "5,9".
            foreach (int actor in actors)
            {
                if (actorsString.Length > 0)
                {
                    actorsString.Append("," + actor.ToString());
                }
                else
                {
                    actorsString.Append(actor.ToString());
                }
            }

            // An empty list would leave the IN clause empty, which SQL rejects, so -1 is used; the
            // query then returns only an actor whose ID is -1.
            if (actorsString.Length == 0)
            {
                actorsString.Append("-1");
            }

            // The comma join with the ActorID equality keeps only actors that have both a
            // MainActor row and a PatientActor row.
            selectString.Append("SELECT MainActor.ActorID, DisplayedPersonalNo, ISNULL(Country, '') As Country, IsNULL(PassportNo, '') As PassportNo, ISNULL(EuCertificateNo, '') as EuCertificateNo  FROM MainActor, PatientActor WHERE MainActor.ActorID = PatientActor.ActorID AND MainActor.ActorID in(");
            selectString.Append(actorsString.ToString());
            selectString.Append(")");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }
        /// <summary>
        /// Reads the unhandled response messages of one type for one business together with their
        /// file items. Each file item whose RequestID equals the message's SeFKResponseMessageGUID
        /// gives one row, so a message with several items appears several times.
        /// </summary>
        internal DataSet GetSentAttachementsByBusinessID_V3(int businessID, FKResoponseType responseType)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();


            selectString.Append("SELECT * from SeFKResponseMessage as cm, SeClaimMessageFileItems as cmfi ");
            selectString.Append("WHERE cm.SeFKResponseMessageGUID = cmfi.RequestID");
            // The enum is cast to short before formatting, so ResponseType is compared with the
            // enum's numeric value, not its name.
            selectString.Append(" AND ResponseType = " + ((short)responseType).ToString());
            selectString.Append(" AND cm.Business_ID = " + businessID.ToString());
            // Handled = 0 and Handled NULL both count as not yet handled.
            selectString.Append(" AND (Handled = 0 OR Handled is null)");

            SelectString = selectString.ToString();
            // All rows of the join land in one table named SeFKResponseMessage, the file item
            // columns included.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFKResponseMessage"));
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Hides the base member of the same name and adds to DataSetToUse a key on
        /// SeClaimMessageID, a key on SeClaimMessageTreatmentsID, a foreign key from treatments to
        /// messages and a DataRelation named SeClaimMessageTreatments, so callers can walk from a
        /// message row to its treatment rows. Both tables must already be loaded, which is why the
        /// readers call it after GetData.
        /// </summary>
        private new void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "SeClaimMessage", new string[] { "SeClaimMessageID" });
            SetPrimaryKeyConstraint(DataSetToUse, "SeClaimMessageTreatments", new string[] { "SeClaimMessageTreatmentsID" });
            SetForeignKeyConstraint(DataSetToUse, "SeClaimMessage", "SeClaimMessageTreatments", "SeClaimMessageID", "SeClaimMessage_ID");
            // The child table is written with a lower-case "t"; DataTableCollection falls back to
            // a case-insensitive match when no exact name exists, so this resolves to
            // SeClaimMessageTreatments.
            DataSetToUse.Tables["SeClaimMessage"].ChildRelations.Add("SeClaimMessageTreatments", DataSetToUse.Tables["SeClaimMessage"].Columns["SeClaimMessageID"], DataSetToUse.Tables["SeClaimMessagetreatments"].Columns["SeClaimMessage_ID"]);
        }

        /// <summary>
        /// Same pattern for care contracts: keys on SeDentalCareContract and
        /// SeDentalCareContractDiagnosis, a foreign key, and a DataRelation named
        /// SeDentalCareContractDiagnosis from a contract to its diagnoses.
        /// </summary>
        private new void SetDataSetRelations2()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID" });
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
            SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractDiagnosis", "SeDentalCareContractID", "SeDentalCareContract_ID");
            DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractDiagnosis", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractDiagnosis"].Columns["SeDentalCareContract_ID"]);

            // The message table is optional here. Its key and its relation from contract to
            // message are added only when a SeDentalCareContractMessage table was loaded, so the
            // method serves datasets with or without it.
            if (DataSetToUse.Tables.Contains("SeDentalCareContractMessage"))
            {
                SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", new string[] { "SeDentalCareContractMessageID" });
                SetForeignKeyConstraint(DataSetToUse, "SeDentalCareContract", "SeDentalCareContractMessage", "SeDentalCareContractID", "SeDentalCareContract_ID");
                DataSetToUse.Tables["SeDentalCareContract"].ChildRelations.Add("SeDentalCareContractMessage", DataSetToUse.Tables["SeDentalCareContract"].Columns["SeDentalCareContractID"], DataSetToUse.Tables["SeDentalCareContractMessage"].Columns["SeDentalCareContract_ID"]);
            }
        }

        /// <summary>
        /// Keys the contract table by the pair of SeDentalCareContractID and
        /// SeDentalCareContractMessageID, which fits a contract table built from a
        /// contract-to-message join where one contract can appear once per message. Diagnoses get
        /// their own key, but no relation is added.
        /// </summary>
        private new void SetDataSetRelations3()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID", "SeDentalCareContractMessageID" });
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
        }

        /// <summary>
        /// Like SetDataSetRelations3, but it also keys a separate SeDentalCareContractMessage table
        /// by its message ID; that table must be present in DataSetToUse.
        /// </summary>
        private new void SetDataSetRelations4()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContract", new string[] { "SeDentalCareContractID", "SeDentalCareContractMessageID" });
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractDiagnosis", new string[] { "SeDentalCareContractDiagnosisID" });
            SetPrimaryKeyConstraint(DataSetToUse, "SeDentalCareContractMessage", new string[] { "SeDentalCareContractMessageID" });
        }

        /// <summary>
        /// Reads the endpoint setting stored under Setting_ID 212 in RegSetting and falls back to a
        /// fixed address only when the scalar result is null.
        /// </summary>
        public string GetEndPointURL()
        {
            object url = ExecuteSQLScalar("Select SettingValue from RegSetting where Setting_ID = 212");
            if (url == null)
            {
                return "https://ws.forsakringskassan.se/ws";
            }
            return url.ToString();
        }

        /// <summary>
        /// Returns the value stored under Setting_ID 235 as text, or the string "180000" when the
        /// result is null or DBNull.Value; parsing it is left to the caller.
        /// </summary>
        public string GetDefaultTimeout()
        {
            object url = ExecuteSQLScalar("Select SettingValue from RegSetting where Setting_ID = 235");
            if (url == null || url == System.DBNull.Value)
            {
                return "180000";
            }
            return url.ToString();
        }

        /// <summary>
        /// Same as GetDefaultTimeout but for Setting_ID 236, with "300000" as the fallback.
        /// </summary>
        public string GetCriticalTimeout()
        {
            object url = ExecuteSQLScalar("Select SettingValue from RegSetting where Setting_ID = 236");
            if (url == null || url == System.DBNull.Value)
            {
                return "300000";
            }
            return url.ToString();
        }
        /// <summary>
        /// Loads one patient's SeFKPatientActor row, the contracts whose CreationType is FromFK,
        /// and the diagnoses of those contracts, in that order. It then links contracts to
        /// diagnoses with a DataRelation.
        /// </summary>
        public DataSet GetSeFKPatientByActorID(int ActorID)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();
            // The enum value is inlined as a number in two places. The contract statement and the
            // diagnosis subquery must use the same filter so the diagnoses loaded match exactly
            // the contracts loaded.
            int creationType = (int)TandvardsIntygs.DataCreationType.FromFK;

            selectString.Append("SELECT * FROM SeFKPatientActor WHERE PatientActorID = @ActorID \n");
            selectString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + creationType.ToString() + " \n");
            selectString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            selectString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND CreationType = " + creationType.ToString() + ") ");
            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));
            CmdType = CommandType.Text;
            GetData();
            // Adding the relation this way also creates a unique constraint on the parent column
            // and a foreign key on the child column. Duplicate SeDentalcareContractID values, or a
            // diagnosis with no loaded contract, would therefore make this line throw.
            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);
            return DataSetToUse;
        }

        /// <summary>
        /// Builds one patient's overview in two tables: claim amounts and statuses with a reference
        /// price, then contract and ATB demand data read from contract messages.
        /// </summary>
        public DataSet GetExtendedSeFKInfoByActorID(int ActorID)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();
            // Holds DataCreationType.DentalIntyg, which limits the second statement to contracts
            // with that creation type.
            int creationTypeFK = (int)OPUS.Main.TandvardsIntygs.DataCreationType.DentalIntyg;

            // RefPrice is a correlated sum of FKHon over the Journal rows of the same patient and
            // claim in insurance system 200807. The inner join to Journal on KODE 32001 keeps only
            // claims that have such a row and gives one row per matching journal row. The trailing
            // space keeps the next SELECT apart from this one in the batch.
            selectString.Append("SELECT SeClaimMessageID, LastTreatmentDate, CreatedDate, ClaimAmount, ATBAmount, STBAmount, ClaimAmountResult, OpusClaimAmountResult, FKResponse, PreAssessmentClaimStatus, (SELECT SUM(FKHon) As RefPrice FROM Journal WHERE PID = PatientActor_ID AND InsuranceSystem = 200807 AND TVRID = SeClaimMessageID) As RefPrice FROM SeClaimMEssage INNER JOIN Journal on Journal.TVRID = SeClaimMessageID AND PID = PatientActor_ID AND KODE = 32001 WHERE PatientActor_ID = @ActorID ");
            selectString.AppendLine("SELECT SeDentalCareContract.Active, SeDentalCareContract.DentalCareContractID,SeDentalCareContract.StartDate, SeDentalCareContract.EndDate,SeDentalCareContract.ContractPrice,SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBDemandAmount, SeDentalCareContractMessage.SubmitDate, SeDentalCareContractMessage.ATBResponse ");
            selectString.AppendLine("FROM         SeDentalCareContract RIGHT OUTER JOIN ");
            selectString.AppendLine("SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID  WHERE PatientActor_ID = @ActorID AND CreationType = " + creationTypeFK.ToString());
            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalcareContractMessage"));
            CmdType = CommandType.Text;
            GetData();
            // The claim table is keyed by SeClaimMessageID after loading; the contract-message
            // table gets no key.
            SetPrimaryKeyConstraint(DataSetToUse, "SeClaimMessage", "SeClaimMessageID", true, -1, -1);
            return DataSetToUse;
        }

        /// <summary>
        /// Genererar en dataset med senast skickat vårdas majt samt dess diagnoser för angiven aktör
        /// </summary>
        public DataSet GetSeDentalCareContractByActorID(int ActorID)
        {
            // Loads the patient's active contracts created either FromFK or as DentalIntyg, plus
            // their diagnoses, and relates them the same way GetSeFKPatientByActorID does.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();
            // Produces the text "a, b" of the two enum values for the IN lists. The contract query
            // and the diagnosis subquery share it, so both read the same set of contracts.
            string creationTypes = (int)OPUS.Main.TandvardsIntygs.DataCreationType.FromFK + ", " +
                (int)OPUS.Main.TandvardsIntygs.DataCreationType.DentalIntyg;
            // ORDER BY CreationType sorts contracts by the numeric enum value, so the contracts of
            // the lower value come first.
            selectString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CreationType IN (" + creationTypes + ") ORDER BY CreationType \n");
            selectString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            selectString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID = @ActorID AND Active = 1 AND CreationType IN (" + creationTypes + ")) ");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalcareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalcareContractDiagnosis"));
            CmdType = CommandType.Text;
            GetData();
            // As in GetSeFKPatientByActorID, this relation also adds a unique constraint on
            // SeDentalcareContractID and a foreign key on the diagnoses.
            DataSetToUse.Tables["SeDentalcareContract"].ChildRelations.Add("SeDentalcareContractDiagnosis", DataSetToUse.Tables["SeDentalcareContract"].Columns["SeDentalcareContractID"], DataSetToUse.Tables["SeDentalcareContractDiagnosis"].Columns["SeDentalcareContract_ID"]);
            return DataSetToUse;
        }

        public DataSet GetSeFKATBByActorID(int ActorID)
        {
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", ActorID));
            tableMapArray = new ArrayList();

            // Reads only the allowance, usage, start date and commentary columns of the patient's
            // SeFKPatientActor row; no keys or relations are added.
            selectString.Append("SELECT [PatientActorID], [LastCheckedDate], [Amount1], [Used1], [Amount2], [Used2], [StbAmountAvailable], [StartDate1], [StartDate2], [FKCommentary] FROM SeFKPatientActor WHERE PatientActorID = @ActorID ");


            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFkPatientActor"));

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetSeFKResponseMessageByID(int messageID)
        {
            DataSetToUse = new System.Data.DataSet();
            tableMapArray = new ArrayList();
            // No parameter is used here. The id is written straight into the text, and an
            // empty parameter list is set up as usual.
            selectParamsArrList = new ArrayList();
            // The int ID is written into the text as digits.
            SelectString = "SELECT * FROM SeFKResponseMessage WHERE SeFKResponseMessageID = " + messageID.ToString();
            // The result is mapped under the name SeFkPatientActor, not SeFKResponseMessage, so
            // callers must read it by that table name.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFkPatientActor"));
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returns the patient's LastCheckedDate, or a fixed early sentinel date when there is no
        /// row or the column holds NULL.
        /// </summary>
        public DateTime GetCheckPatientDate(int actorID)
        {
            CmdType = CommandType.Text;
            object obj = ExecuteSQLScalar("SELECT LastCheckedDate FROM SeFKPatientActor WHERE PatientActorID = " + actorID.ToString());
            if (obj == null || obj == System.DBNull.Value)
            {
                return new DateTime(1901, 01, 01);
            }
            // The direct cast expects the column to come back as a DateTime; any other boxed type
            // throws InvalidCastException.
            return (DateTime)obj;
        }

        /// <summary>
        /// Adds FK data for every row of a caller-supplied patient table into that same DataSet:
        /// joined actor and FK status rows, all of those patients' contracts, and the contracts'
        /// diagnoses. DataSetToUse is set to ds instead of a new DataSet, so the new tables are
        /// filled alongside the caller's tables and the same object is returned.
        /// </summary>
        public DataSet GetSeFKPatientByActors(DataSet ds, string PatientTableName, string patientPK)
        {
            DataSetToUse = ds;
            StringBuilder selectString = new StringBuilder();
            StringBuilder patients = new StringBuilder();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();

            foreach (DataRow row in ds.Tables[PatientTableName].Rows)
            {
                // An empty builder means this is the first patient, so no leading comma is
                // written.
                if (patients.ToString() != "")
                {
                    patients.Append(",");
                }
                // Each patient gets its own parameter, named by the list's current count. Three
                // rows give @Patient0, @Patient1 and @Patient2, joined as
                // "@Patient0,@Patient1,@Patient2", and each value comes from the column named by
                // patientPK.
                string paramName = "@Patient" + selectParamsArrList.Count.ToString();
                selectParamsArrList.Add(new SqlParameter(paramName, row[patientPK]));
                patients.Append(paramName);
            }
            // An empty patient table would leave "in ()" with nothing inside, which is not valid SQL.
            if (patients.Length == 0)
            {
                patients.Append("-1");
            }
            selectString.Append("Select MainActor.ActorID,SeFKPatientActor.*,DisplayedPersonalNo,SePatientActor.CountryCode ,EUCertificateNo,PassportNo ");
            selectString.Append("FROM MainActor INNER JOIN ");
            selectString.Append("PatientActor ON MainActor.ActorID = PatientActor.ActorID INNER JOIN ");
            selectString.Append("SePatientActor ON PatientActor.ActorID = SePatientActor.ActorID LEFT OUTER JOIN ");
            selectString.Append("SeFKPatientActor ON MainActor.ActorID = SeFKPatientActor.PatientActorID ");
            // The same parameter text is reused in all three IN clauses, so one set of parameters
            // serves the whole batch. The left join on SeFKPatientActor keeps patients with no FK
            // row, whose FK columns are then NULL. The inner joins drop actors that lack a
            // PatientActor or SePatientActor row.
            selectString.Append(" WHERE  MainActor.ActorID in (" + patients + ") \n");
            // Unlike the single-patient readers, contracts here are not filtered by Active or
            // CreationType.
            selectString.Append("SELECT * FROM SeDentalcareContract WHERE PatientActor_ID in (" + patients + ") \n");
            selectString.Append("SELECT * FROM SeDentalcareContractDiagnosis WHERE  SeDentalcareContract_ID in ");
            selectString.Append("(SELECT SeDentalcareContractID FROM SeDentalcareContract WHERE PatientActor_ID in (" + patients + ")) \n");

            SelectString = selectString.ToString();
            // No relation is added between the contract and diagnosis tables filled here.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeFkPatientActor"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalcareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SeDentalcareContractDiagnosis"));
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        public DataSet CheckTVRRecord(int seClaimMessageID)
        {
            DataSetToUse = new System.Data.DataSet();
            tableMapArray = new ArrayList();
            selectParamsArrList = new ArrayList();
            // Returns the IDs of the Journal rows with Kode 32001 in insurance system 200807 that
            // are tied to the claim; an empty Journal table means there is no such row.
            SelectString = "SELECT ID FROM Journal WHERE Kode = 32001 and insurancesystem = 200807 AND TVRID = " + seClaimMessageID.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetClaimMessageByClinicID(string clinicID)
        {
            // Loads a clinic's active claims that are not yet treated (Treated below 1), with the
            // patient's name and personal number, plus their treatments sorted by TreatmentDate,
            // and then keys and relates them.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            tableMapArray = new ArrayList();

            // The left join to Mainactor keeps claims whose patient has no MainActor row;
            // Firstname, lastname and DisplayedPersonalNo are then NULL.
            selectString.Append("SELECT Firstname, lastname, DisplayedPersonalNo, seclaimmessage.* FROM SeClaimMessage LEFT JOIN Mainactor on seclaimmessage.PatientActor_ID = mainactor.actorid WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID \n");
            // The subquery repeats the claim filter, so the treatments loaded belong exactly to
            // the claims of the first statement, which the foreign key added by
            // SetDataSetRelations relies on. ReferencePrice is Journal.FKHon2 reached through
            // Record_ID, and it is NULL for treatments with no journal row.
            selectString.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));
            CmdType = CommandType.Text;
            GetData();

            // Must follow GetData, because the helper looks up both mapped tables by name.
            SetDataSetRelations();
            return DataSetToUse;
        }
        /// <summary>
        /// Hämtar claimmeddelande för angiven klinik + fakturerad info
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID(string clinicID, int fkActorID)
        {
            // Gives the same two tables as GetClaimMessageByClinicID, but each claim row also
            // carries journal invoice columns.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            // Journal_1 is the claim's journal row (Kode 32001, insurance system 200807, with a
            // FaktID). Journal is a Kode 22000 row with the same FaktID, no TVRID and PID equal to
            // fkActorID. The joins run left to right, so that pair is joined first and
            // SeClaimMessage is then right-joined, which keeps a claim that has no such pair, with
            // ID, FaktID and RefTBID NULL.
            selectString.Append("SELECT MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo, SeClaimMessage.*, Journal_1.ID, Journal_1.FaktID, Journal.RefTBID ");
            selectString.Append("FROM Journal AS Journal_1 INNER JOIN ");
            selectString.Append("Journal ON Journal_1.FaktID = Journal.FaktID AND Journal.Kode = 22000 AND Journal.TVRID IS NULL AND Journal.PID = @fkActorID RIGHT OUTER JOIN ");
            selectString.Append("SeClaimMessage ON Journal_1.TVRID = SeClaimMessage.SeClaimMessageID AND Journal_1.Kode = 32001 AND Journal_1.InsuranceSystem = 200807 AND NOT (Journal_1.FaktID IS NULL) LEFT OUTER JOIN ");
            selectString.Append("MainActor ON dbo.SeClaimMessage.PatientActor_ID = dbo.MainActor.ActorID ");
            selectString.Append("WHERE SeClaimMessage.ClinicID = @clinicID AND SeClaimMessage.Active = 1 AND SeClaimMessage.Treated < 1 \n");
            // The treatments statement matches the one in GetClaimMessageByClinicID, and its
            // filter matches the claims selected above.
            selectString.Append("SELECT SeClaimMessageTreatments.*, FKHon2 AS ReferencePrice FROM SeClaimMessageTreatments LEFT JOIN Journal ON SeClaimMessageTreatments.Record_ID = Journal.ID WHERE SeClaimMessage_ID IN (SELECT SeClaimMessageID FROM SeClaimMessage WHERE seclaimmessage.Active = 1 AND Treated < 1 AND ClinicID = @clinicID) ORDER BY TreatmentDate\n");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));
            CmdType = CommandType.Text;
            GetData();

            SetDataSetRelations();
            return DataSetToUse;
        }

        /// <summary>
        /// Hämta alla vårdavtal för angiven klinik.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID(string clinicID, int fkActorID)
        {
            // Loads a clinic's active DentalIntyg contracts with their active, untreated messages
            // and patient names, plus the diagnoses of those contracts.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@clinicID", clinicID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();
            int creationType = (int)OPUS.Main.TandvardsIntygs.DataCreationType.DentalIntyg;

            selectString.Append("SELECT SeDentalCareContractMessage.SeDentalCareContractMessageID, SeDentalCareContract.*, MainActor.FirstName, MainActor.LastName, MainActor.DisplayedPersonalNo,SeDentalCareContractMessage.RequestID,SeDentalCareContractMessage.CreatedDate, SeDentalCareContractMessage.SubmitDate, ");
            selectString.Append("SeDentalCareContractMessage.ReceivedStatus,SeDentalCareContractMessage.ReceivedDate, SeDentalCareContractMessage.ResponseMessage, SeDentalCareContractMessage.ATBDemand, SeDentalCareContractMessage.ATBDemandAmount, SeDentalCareContractMessage.ATBResponse ");
            selectString.Append("FROM SeDentalCareContract LEFT OUTER JOIN ");
            selectString.Append("MainActor ON SeDentalCareContract.PatientActor_ID = MainActor.ActorID LEFT OUTER JOIN ");
            selectString.Append("SeDentalCareContractMessage ON SeDentalCareContract.SeDentalCareContractID = SeDentalCareContractMessage.SeDentalCareContract_ID ");
            // Although the message table is left-joined, the SeDentalCareContractMessage.Active =
            // 1 test drops contracts that have no message, so each row is one contract-message
            // pair. The trailing space keeps the diagnosis SELECT apart in the batch.
            selectString.Append("WHERE SeDentalCareContract.ClinicID = @clinicID AND SeDentalCareContract.Active = 1 AND SeDentalCareContractMessage.Active = 1 AND Treated < 1 AND SeDentalCareContract.CreationType = " + creationType.ToString() + " ");
            // The subquery repeats the same contract and message filters through a comma join, so
            // diagnoses are read only for contracts that appear in the first result.
            selectString.Append("SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in(SELECT SeDentalCareContractID FROM SeDentalCareContract, SeDentalCareContractMessage WHERE SeDentalCareContractID = SeDentalCareContract_ID AND ClinicID = @clinicID AND SeDentalCareContractMessage.Active = 1 AND SeDentalCareContract.Active = 1 And Treated < 1 AND CreationType = " + creationType.ToString() + ") ");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalCareContract"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeDentalCareContractDiagnosis"));
            CmdType = CommandType.Text;
            GetData();

            // SetDataSetRelations3 keys the contract table by the contract and message ID pair,
            // which fits the one-row-per-pair shape of the first statement.
            SetDataSetRelations3();
            return DataSetToUse;
        }

        public DataSet GetCorrectionRowForStatusL(int seClaimMessageID, int fkActorID)
        {
            // Returns the IDs of Journal rows with Kode 32010 and CodeX -2 for the claim and
            // actor. tableMapArray is left empty, so no named mapping is applied to this result.
            DataSetToUse = new System.Data.DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SeClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@FkActorID", fkActorID));
            tableMapArray = new ArrayList();

            SelectString = "SELECT ID FROM JOURNAL WHERE Kode = 32010 AND CodeX = -2 AND TVRID = @SeClaimMessageID AND PID = @FkActorID";

            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetClaimInfoByID(int seClaimMessageID, int fkActorID)
        {
            // Reads the claim's journal rows that are not invoiced (Fakturert = 0) with the
            // customer's number and display name; GetInvoicedClaimInfoByID runs the same query for
            // Fakturert = 1.
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@seClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            selectString.Append("SELECT ID as Journal_ID, SeClaimMessageID, CustomerNo, DisplayedName, Treated, Hon, Fakturert ");
            selectString.Append("FROM Journal,SeClaimMessage,Customer ");
            // Comma join: Customer links to the claim by patient actor and Journal links to it by
            // TVRID. Rows are then limited to Kode 32001, the given PID and insurance system
            // 200807.
            selectString.Append("WHERE Customer.ActorID = SeClaimMessage.PatientActor_ID AND Journal.TVRID = SeClaimMessage.SeClaimMessageID AND TVRID = @SeClaimMessageID AND kode = 32001 AND PID = @fkActorID AND InsuranceSystem = 200807 AND Fakturert = 0 ");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetInvoicedClaimInfoByID(int seClaimMessageID, int fkActorID)
        {
            // Same query as GetClaimInfoByID except that it keeps only invoiced rows (Fakturert =
            // 1).
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@seClaimMessageID", seClaimMessageID));
            selectParamsArrList.Add(new SqlParameter("@fkActorID", fkActorID));
            tableMapArray = new ArrayList();

            selectString.Append("SELECT ID as Journal_ID, SeClaimMessageID, CustomerNo, DisplayedName, Treated, Hon, Fakturert ");
            selectString.Append("FROM Journal,SeClaimMessage,Customer ");
            selectString.Append("WHERE Customer.ActorID = SeClaimMessage.PatientActor_ID AND Journal.TVRID = SeClaimMessage.SeClaimMessageID AND TVRID = @SeClaimMessageID AND kode = 32001 AND PID = @fkActorID AND InsuranceSystem = 200807 AND Fakturert = 1 ");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public int GetFaktIDByFKResponseMessageID(int SeFKResponseMessageID)
        {
            // Stays -1 when no matching journal row exists.
            int faktID = -1;
            DataSetToUse = new System.Data.DataSet();
            StringBuilder selectString = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SeFKResponseMessageID", SeFKResponseMessageID));
            tableMapArray = new ArrayList();

            // Finds Kode 22000 journal rows in insurance system 200807 that carry a FaktID and
            // whose refTBID is the given response message ID.
            selectString.Append("SELECT ID, FaktID FROM Journal WHERE insuranceSystem = 200807 AND Kode = 22000 AND FaktID is not null AND refTBID = @SeFKResponseMessageID");

            SelectString = selectString.ToString();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));
            CmdType = CommandType.Text;
            GetData();

            if (DataSetToUse.Tables["Journal"].Rows.Count > 0)
            {
                // Only the first row is read. The query sets no order, so with several matches the
                // FaktID returned is not fixed; the "FaktID is not null" filter keeps the value
                // from being DBNull.
                faktID = int.Parse(DataSetToUse.Tables["Journal"].Rows[0]["FaktID"].ToString());
            }

            return faktID;
        }
    }
}
