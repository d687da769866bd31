using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Class to fetch data from DB for dental care module
    /// </summary>
    public partial class TandenFetcher : OPUSFetcher
    {
        /// <summary>
        /// Get the predefined dental contract infomation by business ID
        /// </summary>
        /// <param name="businessID">Business actor id</param>
        /// <returns>Dental contract predefined values</returns>
        public DataSet GetSePreDefDentalContractByBusinessID_V2(int businessID)
        {
            //new the dataset
            this.DataSetToUse = new DataSet();

            //create the sql text
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();

            //add the paramters to the arry
            this.selectParamsArrList = new ArrayList();

            //@BusinessActor_ID
            this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@BusinessActor_ID", businessID));

            //table mappings
            this.tableMapArray = new ArrayList();

            //sql text
            selectSB.Append("SELECT * FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID \n");
            // The second statement reads the diagnosis rows of every contract matched by the
            // first, so the two result sets stay in step without a second round trip.
            selectSB.Append("SELECT * FROM SePreDefDentalContractDiagnosis WHERE SePreDefDentalContract_ID IN(SELECT SePreDefDentalContractID FROM SePreDefDentalContract WHERE BusinessActor_ID = @BusinessActor_ID )\n");

            //sql text
            this.SelectString = selectSB.ToString();

            //set table
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SePreDefDentalContract"));
            // Mapping names depend on statement order: "Table" is the first result set and
            // "Table1" the second; reordering the SQL swaps which table gets which name.
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SePreDefDentalContractDiagnosis"));

            //set command type
            this.CmdType = System.Data.CommandType.Text;

            //get data 
            this.GetData();

            //create the Primary Key Constraint
            this.SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractID", true);
            // Keys must exist before the foreign key and relation below, which need unique parent
            // values in SePreDefDentalContractID.
            this.SetPrimaryKeyConstraint(DataSetToUse, "SePreDefDentalContractDiagnosis", "SePreDefDentalContractDiagnosisID", true);

            //create the Foreigen Key Constraint
            this.SetForeignKeyConstraint(DataSetToUse, "SePreDefDentalContract", "SePreDefDentalContractDiagnosis", "SePreDefDentalContractID", "SePreDefDentalContract_ID");

            //Set Child Relations
            DataSetToUse.Tables["SePreDefDentalContract"].ChildRelations.Add("SePreDefDentalContractDiagnosis", DataSetToUse.Tables["SePreDefDentalContract"].Columns["SePreDefDentalContractID"], DataSetToUse.Tables["SePreDefDentalContractDiagnosis"].Columns["SePreDefDentalContract_ID"]);

            //return
            return this.DataSetToUse;
        }

        /// <summary>
        /// Get the dental contract information by businessID
        /// </summary>
        /// <param name="fkActorID">the internal business ID</param>
        /// <param name="ID">external ID array list</param>
        /// <returns>data set</returns>
        public DataSet GetDentalConractInfoByID_V2(int fkActorID, List<string> ID)
        {
            //init the data set
            this.DataSetToUse = new DataSet();

            System.Text.StringBuilder idList = new System.Text.StringBuilder("");
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();

            //add the paramters to the arry
            this.selectParamsArrList = new ArrayList();

            //@fkActorID
            this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FKActorID", fkActorID));

            //table mappings
            this.tableMapArray = new ArrayList();

            // Check the count value.
            if (ID.Count > 0)
            {
                // The first parameter is written without a leading comma so the IN list reads
                // "@ID0,@ID1,...", for example three IDs give "@ID0,@ID1,@ID2".
                idList.Append("@ID0");
                // A null ID becomes an empty string so the parameter always has a value; it then
                // matches only rows whose contract ID is empty.
                this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ID0", ID[0] ?? string.Empty));
            }
            else
            {
                // An empty list returns an empty DataSet with no query run, since "IN()" with
                // nothing inside is not valid SQL.
                return DataSetToUse;
            }

            for (int i = 1; i < ID.Count; i++)
            {
                idList.Append(",@ID" + i.ToString());
                this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ID" + i.ToString(), ID[i] ?? string.Empty));
            }

            //get the parent
            selectSB.Append("SELECT SeDentalCareContractID, DentalCareContractID, ContractPrice, StartDate, Enddate, MainActor.ActorID, Firstname, LastName, DisplayedPersonalNo, CustomerNo, AbDato ");
            selectSB.Append("FROM SeDentalCareContract, MainActor, CustomerActor, Abonnement ");
            // Only parameter names are concatenated into the SQL; the ID values themselves travel
            // as parameters.
            selectSB.Append("WHERE PatientActor_ID = MainActor.ActorID AND PatientActor_ID = CustomerActor.ActorID AND Abonnement.Contract_ID = SeDentalCareContractID AND DentalCareContractID in(" + idList.ToString() + ") ");

            //sql text
            this.SelectString = selectSB.ToString();

            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeDentalcareContractInfo"));

            //set command type
            this.CmdType = System.Data.CommandType.Text;

            //get data 
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Get all the Claim invoice data by claim ID list
        /// </summary>
        /// <param name="fkActorID">the internal business ID</param>
        /// <param name="claims">claim id (Not message ID)</param>
        /// <returns>Data Set</returns>
        public DataSet GetClaimInvoiceInfoByID_V2(int fkActorID, List<string> claims)
        {
            //init the data set
            this.DataSetToUse = new DataSet();

            System.Text.StringBuilder idList = new System.Text.StringBuilder("");
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();

            //add the paramters to the arry
            this.selectParamsArrList = new ArrayList();

            //@fkActorID
            this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@FKActorID", fkActorID));

            //table mappings
            this.tableMapArray = new ArrayList();

            // Check the count value.
            if (claims.Count > 0)
            {
                // Same IN-list rule as the contract lookup: "@Claim0" first, then ",@ClaimN" for
                // each further claim.
                idList.Append("@Claim0");
                this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Claim0", claims[0] ?? string.Empty));
            }
            else
            {
                // No claims means no query and an empty DataSet, so callers must allow for missing
                // "ClaimInvoiceInfo" and "SeClaimMessage" tables.
                return DataSetToUse;
            }

            for (int i = 1; i < claims.Count; i++)
            {
                idList.Append(",@Claim" + i.ToString());
                this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Claim" + i.ToString(), claims[i] ?? string.Empty));
            }

            //get the parent
            selectSB.Append("SELECT Journal.FaktID, Journal.Dato,Journal.Tekst,SeClaimMessage.ClaimID,SEClaimMessage.CreatedDate,MainActor.ActorID,MainActor.FirstName,MainActor.LastName,MainActor.DisplayedPersonalNo,CustomerActor.CustomerNo, ");
            selectSB.Append("SeClaimMessage.ClaimAmountResult,SeClaimMessage.OpusClaimAmountResult ");
            // Journal_1 is the journal row linked to a claim message by TVRID; the right join back
            // to Journal by FaktID brings in the invoice row of the same FaktID, filtered below to
            // rows without a TVRID.
            selectSB.Append("FROM  SeClaimMessage INNER JOIN ");
            selectSB.Append("Journal AS Journal_1 ON SeClaimMessage.SeClaimMessageID = Journal_1.TVRID INNER JOIN ");
            selectSB.Append("CustomerActor ON SeClaimMessage.PatientActor_ID = CustomerActor.ActorID INNER JOIN ");
            selectSB.Append("MainActor ON CustomerActor.ActorID = MainActor.ActorID RIGHT OUTER JOIN ");
            selectSB.Append("Journal ON Journal_1.FaktID = Journal.FaktID ");
            selectSB.Append("WHERE  (Journal.Kode = 22000) AND (Journal.PID = @FKActorID) AND (Journal.InsuranceSystem = 200807) AND (Journal.TVRID IS NULL) AND (NOT (Journal_1.TVRID IS NULL)) ");
            // The same IN list is reused in the second statement, so both share the one set of
            // @Claim parameters.
            selectSB.Append("AND SeClaimMessage.ClaimID in(" + idList.ToString() + ")\n");

            //get the payment information which hasn't been paid (faktID is null), no combined payment here.
            selectSB.Append("SELECT SEClaimMessageID, ClaimID, ClaimAmountResult, OpusClaimAmountResult, PatientActor_ID As ActorID, FirstName, LastName, DisplayedPersonalNo, CustomerNo, CreatedDate, SEClaimMessage.Active, null As faktID, null As Dato, null As Tekst ");
            selectSB.Append("FROM SeClaimMessage, CustomerActor, MainActor ");
            selectSB.Append("WHERE SEClaimMEssage.PatientActor_ID = CustomerActor.ActorID AND SEClaimMEssage.PatientActor_ID = MainActor.ActorID AND ClaimID IN(" + idList.ToString() + ")");

            //sql text
            this.SelectString = selectSB.ToString();

            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ClaimInvoiceInfo"));
            // "Table1" maps to the second SELECT; statement order and these mappings must change
            // together.
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessage"));
            
            //set command type
            this.CmdType = System.Data.CommandType.Text;

            //get data 
            this.GetData();

            return this.DataSetToUse;
        }

        /// <summary>
        /// Get claim message data
        /// </summary>
        /// <param name="requestID">Request ID</param>
        /// <param name="includeTreaments">True if also get treatment data</param>
        /// <returns>Data Set</returns>
        public DataSet GetClaimMessageByRequestID(Guid requestID, bool includeTreaments)
        {
            //init the data set
            this.DataSetToUse = new DataSet();

            //create the sql text
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();

            //add the paramters to the arry
            this.selectParamsArrList = new ArrayList();

            //@RequestID
            this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@RequestID", requestID));

            //table mappings
            this.tableMapArray = new ArrayList();

            //sql text
            selectSB.Append("SELECT * FROM SeClaimMessage WHERE RequestID = @RequestID \n");
            
            if (includeTreaments)
            {
                // TOP 1 limits treatments to one claim message even if several share the
                // RequestID, while the first query returns all of them.
                selectSB.Append("SELECT * FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID in(SELECT TOP 1 SeClaimMessageID FROM SeClaimMessage WHERE RequestID = @RequestID)\n");
            }

            //sql text
            this.SelectString = selectSB.ToString();

            //set table
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SeClaimMessage"));
            
            if (includeTreaments)
            {
                // This mapping is added only when the second SELECT was appended, so "Table1"
                // exists exactly when treatments were asked for.
                this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "SeClaimMessageTreatments"));
            }

            //set command type
            this.CmdType = System.Data.CommandType.Text;

            //get data 
            this.GetData();

            //return
            return this.DataSetToUse;
        }

        /// <summary>
        /// Count invows by request ID
        /// </summary>
        /// <param name="requestID">The request ID</param>
        /// <returns>The result</returns>
        public virtual int CountInvoiceByRequestID(Guid requestID) {
            object result = null;
            // The Guid is inlined as text; its ToString form holds only hex digits and hyphens.
            // The inner join with Betaling through "is not null" counts only invoices that have a
            // payment row.
            result = ExecuteSQLScalar("SELECT COUNT(*) FROM Journal LEFT OUTER JOIN Betaling ON Journal.FaktID = Betaling.ID WHERE  Journal.TVRID in(SELECT SeClaimMessageID FROM SeClaimMEssage WHERE RequestID = '" + requestID.ToString() + "') AND Betaling.ID is not null ");

            // COUNT(*) returns an Int32 here; any other result type is reported as zero.
            if (result.GetType() == typeof(Int32))
            {
                return (int)result;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Count unsubmited dental contract messages
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns>The result</returns>
        public virtual int CountUnsubmittedDentalContractMsg(int patientID) {
            object result = null;
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();
            selectSB.Append("SELECT COUNT(*)  FROM SeDentalCareContractMessage LEFT OUTER JOIN ");
            selectSB.Append("SeDentalCareContract ON SeDentalCareContractMessage.SeDentalCareContract_ID = SeDentalCareContract.SeDentalCareContractID ");
            // patientID is an int, so the concatenated text can only be digits and an optional
            // minus sign.
            selectSB.Append("WHERE SeDentalCareContractMessage.SubmitDate is null AND SeDentalCareContract.PatientActor_ID = " + patientID.ToString());

            result = ExecuteSQLScalar(selectSB.ToString());

            // A non-Int32 scalar is treated as no unsubmitted messages.
            if (result.GetType() == typeof(Int32))
            {
                return (int)result;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Get the patient calim required info
        /// </summary>
        /// <param name="actors">List of patient acotr ids</param>
        /// <returns>Data Set</returns>
        public DataSet GetPatientFKSubmitInfo(List<int> actors)
        {
            //init the data set
            this.DataSetToUse = new DataSet();
            System.Text.StringBuilder selectSB = new System.Text.StringBuilder();
            System.Text.StringBuilder actorSB = new System.Text.StringBuilder();

            //add the paramters to the arry
            this.selectParamsArrList = new ArrayList();

            //table mappings
            this.tableMapArray = new ArrayList();

            /// Create the actor string.
            foreach(int item in actors){
                // Builds a comma-separated list, for example actors 5, 7 and 9 give "5,7,9".
                if(actorSB.Length > 0){
                    actorSB.Append("," + item.ToString());
                }else{
                    actorSB.Append(item.ToString());
                }
            }

            if (actorSB.Length == 0) {
                // An empty actor list becomes "-1" so that "IN(-1)" stays valid SQL and returns no
                // rows.
                actorSB.Append("-1");
            }

            // ISNULL turns missing country, passport and EU certificate values into empty strings,
            // so callers need no DBNull checks on these columns.
            selectSB.Append("SELECT MainActor.ActorID, DisplayedPersonalNo, ISNULL(Country, '') As Country, IsNULL(PassportNo, '') As PassportNo, ISNULL(EuCertificateNo, '') as EuCertificateNo  FROM MainActor, PatientActor WHERE MainActor.ActorID = PatientActor.ActorID AND MainActor.ActorID in(");
            selectSB.Append(actorSB.ToString());
            selectSB.Append(")");

            //sql text
            this.SelectString = selectSB.ToString();

            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Patient"));


            //set command type
            this.CmdType = System.Data.CommandType.Text;

            //get data 
            this.GetData();

            return this.DataSetToUse;
        }



    }
}
