/*
 * Reads dental claim data from SQL Server and supplies the web-service timeouts. Some methods use
 * the inherited OPUSFetcher fields: they set DataSetToUse, parameters, table mappings,
 * SelectString and CmdType, then call GetData, which fills DataSetToUse, and return it. These
 * fields belong to the instance, so each such call overwrites what the previous one left. The
 * Gtalsa methods instead build SQL text with the integer inserted and run it through
 * DatabaseFactory.ExecuteDataSet with 30 as an argument.
 */
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.General;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess.Dental
{
    public class SjukraFetcher : OPUSFetcher
    {
        public SjukraFetcher() { }

        /// <summary>
        /// 30000, the value SjukraFacade.WSDefaultTimeout caches.
        /// </summary>
        public int GetDefaultTimeout()
        {
            return 30 * 1000;
        }

        /// <summary>
        /// Four times the default, 120000, used by SjukraFacade for claim submission.
        /// </summary>
        public int GetCriticalTimeout()
        {
            return 30 * 1000 * 4;
        }

        /// <summary>
        /// Must run after GetData, since it looks up the three loaded tables by name. It puts a
        /// primary key on each ID column and foreign keys from message to treatments and from
        /// treatments to statistics, and adds named child relations over the same columns.
        /// </summary>
        private void SetDataSetRelations()
        {
            string[] claimMessage = {"ISClaimMessageID"};
            string[] claimMessageTreatments = {"IsClaimMessageTreatmentsID"};
            string[] claimMessageStatistics = {"IsClaimMessageStatisticsID"};

            SetPrimaryKeyConstraint(DataSetToUse, "IsClaimMessage", claimMessage[0], true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "IsClaimMessageTreatments", claimMessageTreatments[0], true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "IsClaimMessageStatistics", claimMessageStatistics[0], true, -1, -1);

            SetForeignKeyConstraint(DataSetToUse, "IsClaimMessage", "IsClaimMessageTreatments", "IsClaimMessageID", "IsClaimMessage_ID");
            DataSetToUse.Tables["IsClaimMessage"].ChildRelations.Add("IsClaimMessageTreatments", DataSetToUse.Tables["IsClaimMessage"].Columns["IsClaimMessageID"], DataSetToUse.Tables["IsClaimMessagetreatments"].Columns["IsClaimMessage_ID"]);

            SetForeignKeyConstraint(DataSetToUse, "IsClaimMessageTreatments", "IsClaimMessageStatistics", "IsClaimMessageTreatmentsID", "IsClaimMessageTreatments_ID");
            DataSetToUse.Tables["IsClaimMessageTreatments"].ChildRelations.Add("IsClaimMessageStatistics", DataSetToUse.Tables["IsClaimMessageTreatments"].Columns["IsClaimMessageTreatmentsID"], DataSetToUse.Tables["IsClaimMessageStatistics"].Columns["IsClaimMessageTreatments_ID"]);
        }

        /// <summary>
        /// One batch of three SELECTs gives the result sets Table, Table1 and Table2, which the
        /// mappings rename. The single parameter serves all three queries, and the statistics are
        /// found through their treatments' message ID.
        /// </summary>
        public DataSet GetIsClaimMessageByID(int ID)
        {
            DataSetToUse = new DataSet();

            StringBuilder sbSelect = new StringBuilder();
            selectParamsArrList = new ArrayList() { new SqlParameter("@ISClaimMessageID", ID) };
            tableMapArray = new ArrayList();

            sbSelect.Append("SELECT * FROM IsClaimMessage WHERE IsClaimMessageID = @IsClaimMessageID \n");
            sbSelect.Append("SELECT * FROM IsClaimMessageTreatments WHERE IsClaimMessage_ID = @IsClaimMessageID ");
            sbSelect.Append("SELECT * FROM IsClaimMessageStatistics WHERE IsClaimMessageTreatments_ID in(SELECT IsClaimMessageTreatmentsID FROM IsClaimMessageTreatments WHERE IsClaimMessage_ID = @IsClaimMessageID) ");
            SelectString = sbSelect.ToString();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ISClaimMessage"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "IsClaimMessageTreatments"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "IsClaimMessageStatistics"));

            CmdType = CommandType.Text;
            GetData();
            // Keys and relations are added after the fill, so a message with no treatments still
            // loads and only gets empty child tables.
            SetDataSetRelations();

            return DataSetToUse;
        }

        /// <summary>
        /// Loads an application with its grid rows, files and replies as four mapped tables; each
        /// file row also carries the FileItem bytes, type and title under aliased column names.
        /// </summary>
        public DataSet GetApplicationById(int id)
        {
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@ApplicationID", id));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "IsClaimApplication"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "IsClaimGridRow"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "IsClaimFile"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table3", "IsClaimReply"));

            string getIsClaimApplication = @"SELECT * FROM IsClaimApplication WHERE IsClaimApplicationID = @ApplicationID
SELECT * FROM IsClaimGridRow WHERE IsClaimApplication_ID = @ApplicationID;
SELECT CF.*, FI.FileItem AS FileItemBytes, FI.FileType AS FileItemFileType, FI.FileTitle AS FileItemFileTitle FROM IsClaimFile CF INNER JOIN FileItem FI ON CF.FileItem_GUID = FI.FileItemGUID WHERE CF.IsClaimApplication_ID = @ApplicationID; 
SELECT * FROM IsClaimReply WHERE IsClaimApplication_ID = @ApplicationID; ";

            SelectString = getIsClaimApplication;

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public DataSet GetTreatmentLines(List<int> journalIds)
        {
            DataSetToUse = new DataSet();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));

            // The IDs are joined with commas, so [3, 7] becomes "WHERE ID IN (3,7)"; an empty list
            // gives "IN ()", which SQL Server rejects as a syntax error.
            SelectString = "SELECT * FROM Journal WHERE ID IN (" + string.Join(",", journalIds) + ")";

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Returnar status hluta af reikningi á innheimtulágmarki; merkt á fyrsta journal haus tannlæknis,
        /// </summary>
        /// <param name="id">ID á fyrsta journal haus tannlæknis í lotu</param>
        /// <returns></returns>
        public int GetApplicationStatus(int id)
        {
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ID", id));
            tableMapArray = new ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Journal"));

            string getStatus = @"SELECT Status FROM IsClaimApplication WHERE Journal_ID = @ID";
            SelectString = getStatus;

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            // Exactly one matching row gives its Status, and zero or several rows give -1. The
            // (int) unboxing needs Status to be a non-null int.
            if (DataSetToUse.Tables[0].Rows.Count == 1)
            {
                return (int)DataSetToUse.Tables[0].Rows[0]["Status"];
            }
            //vandræðavillumerki
            return -1;
        }

        /// <summary>
        /// Getur fyrir IsClaimMessage og generic stöðu upplýsingum fyrir IsClaimMessage vörulinuna
        /// </summary>
        /// <param name="paymentSerialnumber"></param>
        /// <returns></returns>
        internal DataSet GtalsaNixData(int paymentSerialnumber)
        {
            // The local SelectString hides the inherited field of the same name, so this query
            // leaves the base-class state untouched.
            StringBuilder SelectString = new StringBuilder();

            //IsClaimMessage
            SelectString.Append("SELECT IsClaimMessage.*, \n");
            //*Journal
            SelectString.Append("       Journal.Tekst, \n");
            //+Employee
            SelectString.Append("       Employee.DisplayedName       AS EmployeeName, \n");
            SelectString.Append("       Employee.DisplayedPersonalNo AS EmployeeSSN, \n");
            //+Business
            SelectString.Append("       Business.DisplayedName       AS BusinessName, \n");
            SelectString.Append("       Business.OrgNo, \n");
            SelectString.Append("       Business.ActorID             AS BusinessID, \n");
            //+Patient
            SelectString.Append("       Journal.TVRID, \n");
            SelectString.Append("       Journal.PID, \n");
            SelectString.Append("       Patient.ActorID              AS PatientActorID, \n");
            SelectString.Append("       Patient.CustomerNo           AS PatientCustomerNo, \n");
            SelectString.Append("       Patient.FirstName            AS PatientFirstName, \n");
            SelectString.Append("       Patient.LastName             AS PatientLastName, \n");
            SelectString.Append("       Patient.DisplayedPersonalNo  AS PatientSSN \n");
            SelectString.Append("FROM   IsClaimMessage \n");
            // Inner joins: a message whose journal row, employee, business or patient has no match
            // is left out of the result.
            SelectString.Append("       JOIN Journal \n");
            SelectString.Append("         ON Journal.id = IsClaimMessage.Record_ID \n");
            SelectString.Append("       JOIN Employee \n");
            SelectString.Append("         ON Journal.BID = Employee.EmployeeLicenseID \n");
            SelectString.Append("       JOIN Business \n");
            SelectString.Append("         ON Journal.RID = Business.BusinessLicenseID \n");
            SelectString.Append("       JOIN Patient \n");
            SelectString.Append("         ON Patient.ActorID = IsClaimMessage.PatientActor_ID ");
            // 0 selects active messages that are validated (flag set or a validation date present)
            // and have no payment serial number yet; any other value selects every message
            // carrying exactly that serial number.
            if (paymentSerialnumber == 0)
            {
                SelectString.Append("WHERE  (Validated = 1 OR NOT ValidatedDate IS NULL) AND IsClaimMessage.Active = 1 AND PaymentSerialNumber IS NULL");
            }
            else
            {
                SelectString.Append("WHERE  PaymentSerialnumber = " + paymentSerialnumber.ToString());
            }

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(SelectString.ToString(), null, null, null, 30, System.Data.CommandType.Text);
        }

        internal DataSet GtalsaNixIDsInTreatment(int tvrid)
        {
            StringBuilder SelectString = new StringBuilder();

            // Returns the journal rows that share the given TVRID, with Tann renamed ToothNumber
            // and rows whose Kode is 22000, 32000 or 32001 excluded.
            SelectString.Append("SELECT ID, PID, Kode, Tann AS ToothNumber \n");
            SelectString.Append("FROM   Journal \n");
            SelectString.Append("WHERE  TVRID = " + tvrid.ToString() + " \n");
            SelectString.Append("       AND NOT Kode IN ( 22000, 32000, 32001 ) ");

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(SelectString.ToString(), null, null, null, 30, System.Data.CommandType.Text);
        }

        /// <summary>
        /// Returns the claim messages of every journal row that shares the given TVRID, joined to
        /// the same journal, employee, business and patient data as GtalsaNixData.
        /// </summary>
        internal DataSet GtalsaNixRow(int TVRID)
        {
            StringBuilder SelectString = new StringBuilder();

            //IsClaimMessage
            SelectString.Append("SELECT IsClaimMessage.*, \n");
            //*Journal
            SelectString.Append("       Journal.Tekst, \n");
            SelectString.Append("       Journal.ID, \n");
            SelectString.Append("       Journal.Dato                                  AS JournalDato, \n");
            //+Employee
            SelectString.Append("       Employee.DisplayedName                        AS EmployeeName, \n");
            SelectString.Append("       Employee.DisplayedPersonalNo                  AS EmployeeSSN, \n");
            //+Business
            SelectString.Append("       Business.DisplayedName                        AS BusinessName, \n");
            SelectString.Append("       Business.OrgNo, \n");
            SelectString.Append("       Business.ActorID                              AS BusinessID, \n");
            //+Patient
            SelectString.Append("       Journal.TVRID, \n");
            SelectString.Append("       Journal.PID, \n");
            SelectString.Append("       Patient.ActorID                               AS PatientActorID, \n");
            SelectString.Append("       Patient.CustomerNo                            AS PatientCustomerNo, \n");
            SelectString.Append("       Patient.FirstName                             AS PatientFirstName, \n");
            SelectString.Append("       Patient.LastName                              AS PatientLastName, \n");
            SelectString.Append("       Patient.DisplayedPersonalNo                   AS PatientSSN, \n");
            // Adds the same Betaling.No to every row: TOP 1 without ORDER BY takes whichever
            // non-null FaktID the server finds first under this TVRID, and the column is NULL when
            // there is none.
            SelectString.Append("       (SELECT No \n");
            SelectString.Append("        FROM   Betaling \n");
            SelectString.Append("        WHERE  ID = (SELECT TOP 1 FaktID \n");
            SelectString.Append("                     FROM   Journal \n");
            SelectString.Append("                     WHERE  TVRID = " + TVRID.ToString() + " \n");
            SelectString.Append("                            AND NOT FaktID IS NULL)) AS No \n");
            SelectString.Append("FROM   IsClaimMessage \n");
            SelectString.Append("       JOIN Journal \n");
            SelectString.Append("         ON Journal.id = IsClaimMessage.Record_ID \n");
            SelectString.Append("       JOIN Employee \n");
            SelectString.Append("         ON Journal.BID = Employee.EmployeeLicenseID \n");
            SelectString.Append("       JOIN Business \n");
            SelectString.Append("         ON Journal.RID = Business.BusinessLicenseID \n");
            SelectString.Append("       JOIN Patient \n");
            SelectString.Append("         ON Patient.ActorID = IsClaimMessage.PatientActor_ID \n");
            SelectString.Append("WHERE  Journal.ID IN (SELECT ID \n");
            SelectString.Append("                      FROM   Journal \n");
            SelectString.Append("                      WHERE  TVRID = " + TVRID.ToString() + ") ");

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(SelectString.ToString(), null, null, null, 30, System.Data.CommandType.Text);
        }
    }
}
