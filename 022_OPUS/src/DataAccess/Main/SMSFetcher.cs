/*
 * Reads SMS-related data: per-business SMS settings and text templates, sent and received messages
 * joined with patient and booking details, checksums over message rows, and booking data used to
 * create reminders. Every query method runs the same sequence on state inherited from OPUSFetcher.
 * It sets SelectString, a fresh DataSetToUse, the tableMapArray that names the result tables, and
 * UpdRowSource and CmdType, and sometimes selectParamsArrList; it then calls GetData and reads or
 * returns DataSetToUse. All methods overwrite these same fields, so each call must finish before
 * the next one starts on the same instance, and GetData must run only after every field is set.
 * Some queries embed integer arguments in the SQL text, while others bind them as SqlParameter
 * objects. After loading, several methods add primary keys, a foreign key or a relation to the
 * filled tables.
 */
using System;
using System.Data;
using System.Xml.Serialization;
using System.Data.SqlClient;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using System.Data.Common;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
    /// <SUMMARY>
    /// OPUSFetcher for SMS.
    /// </SUMMARY>
    public class SMSFetcher : OPUSFetcher
    {
        /// <SUMMARY>
        /// Constructor
        /// </SUMMARY>
        public SMSFetcher()
        {
        }

        /// <SUMMARY>
        /// SetSelectParams
        /// </SUMMARY>
        /// <PARAM name="businessID"></PARAM>
        protected virtual void SetSelectParams(int businessID)
        {
            // Replaces any earlier parameter list, so the next GetData binds exactly one
            // parameter, @BusinessID, holding the given value.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));
        }

        /// <SUMMARY>
        /// SetSMSSettingsTableMapArray, contains the tables that can be put into dataset.
        /// </SUMMARY>
        protected virtual void SetSMSSettingsTableMapArray()
        {
            // In ADO.NET the first result set of a fill is named "Table", and this mapping renames
            // it to SMSSettings; creating a new list drops any mapping left by an earlier query.
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSSettings"));
        }

        /// <SUMMARY>
        /// SetSMSListSentTableMapArray, contains the tables that can be put into dataset.
        /// </SUMMARY>
        protected virtual void SetSMSListSentTableMapArray()
        {
            // Same pattern as the settings mapping: the single result set becomes the SMSSent
            // table, which GetSMSListSent later keys on SMSSentID.
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSSent"));
        }

        /// <SUMMARY>
        /// SetSMSReplyTableMapArray, contains the tables that can be put into dataset.
        /// </SUMMARY>
        protected virtual void SetSMSReplyTableMapArray()
        {
            // Names the single result set SMSReply; all three reply queries rely on this name when
            // they add the SMSReplyID key.
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSReply"));
        }

        /// <SUMMARY>
        /// SetSMSTextTableMapArray, contains the tables that can be put into dataset.
        /// </SUMMARY>
        protected virtual void SetSMSTextTableMapArray()
        {
            // Names the result set SMSText, the table GetDefaultSMSText reads its Text value from.
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSText"));
        }

        /// <summary>
        /// Maps the first result set to a table named SMS; GetScheduledSMSByCustomerID uses it,
        /// while the other SMS queries build the same mapping inline.
        /// </summary>
        protected virtual void SetSMSTableMapArray()
        {
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));
        }

        /// <SUMMARY>
        /// Gets SMS settings for a specific business.
        /// </SUMMARY>
        /// <PARAM name="businessID">The business id of interest.</PARAM>
        /// <RETURNS>The dataset containing the SMSSettings table.</RETURNS>
        public virtual DataSet GetSMSSettingsByBusinessID(int businessID)
        {
            this.DataSetToUse = new DataSet();
            // The integer is embedded in the text, so no parameter list is needed; a business
            // without a settings row gives an SMSSettings table with no rows.
            string strSQL = "SELECT * FROM SMSSettings WHERE Business_ID = " + businessID.ToString();
            this.SelectString = strSQL;
            SetSMSSettingsTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            // The key can only be set after GetData, because the SMSSettings table exists only
            // once the fill has created it.
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSSettings", "SMSSettingsID");
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets SMS settings for a specific business.
        /// </SUMMARY>
        /// <PARAM name="businessID">The business id of interest.</PARAM>
        /// <RETURNS>The dataset containing the SMSSettings table.</RETURNS>
        public virtual DataSet GetSMSSettingsAndSMSServiceByBusinessID(int businessID)
        {
            // The result table is still named SMSSettings even though its rows also carry
            // SMSService columns.
            this.DataSetToUse = new DataSet("SMSSettingsDataSet");
            string strSELECT = "select\n";
            strSELECT += "SS.[SMSSettingsID], SS.[Business_ID], SS.[Created], SS.[UseSMS], SS.[SenderID], SS.[ProcessTime], SS.[ProcessResult], SS.[NoOfSentSMS], SS.[Blocked], SS.[FromDate], SS.[GWProcessTime], SS.[GWFailTime], SS.[NoOfSMSToSend], SS.[HandleSMSReminder], SS.[DontCountWeekdays],\n";
            // SE.ProcessTime is aliased StartProcessTime because SS.ProcessTime already occupies
            // the name ProcessTime in the same row.
            strSELECT += "SE.[SMSServiceID], SE.[ProcessTime] as StartProcessTime, SE.[EndProcessTime], SE.[Version], SE.[SMSMode], SE.[IsInTestMode], SE.[ComputerName], SE.[PollingInterval], SE.[PauseOnSat], SE.[PauseOnSun], SE.[PauseAtNight], SE.[PauseFromTime], SE.[PauseToTime]\n";
            // The join condition compares SS.Business_ID with the argument and never links SS to
            // SE, so every SMSService row is returned; when the business has no settings row, each
            // of them comes back with null SS columns.
            strSELECT += string.Format("from (SMSSettings SS right join SMSService SE on SS.Business_ID = {0})", businessID);
            this.SelectString = strSELECT;
            SetSMSSettingsTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                GetData();
                DataTable sms = this.DataSetToUse.Tables["SMSSettings"];
                // If SMSService has no rows the result is empty, and no key is set at all.
                if (sms.Rows.Count > 0)
                {
                    DataRow row = sms.Rows[0];
                    // Only the first row is checked; a null SMSSettingsID means no settings row
                    // was joined, and -1 marks that case so no primary key is placed on a column
                    // of nulls, which a key column cannot hold.
                    int id = row["SMSSettingsID"] != DBNull.Value ? (int)row["SMSSettingsID"] : -1;
                    if (id != -1)
                        this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSSettings", "SMSSettingsID");
                }
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets the SMS Setup for a specific Type of SMS, for a specific Business.
        /// </SUMMARY>
        /// <PARAM name="businessID">Business of interest</PARAM>
        /// <PARAM name="type">Type of SMS</PARAM>
        /// <RETURNS>The dataset of SMSSettings.</RETURNS>
        public virtual DataSet GetSMSSetupByBusinessIDANDType(int businessID, int type)
        {
            // The columns come from SMSText but the result is mapped to a table named SMSSettings.
            // The WHERE on SMSSettings.Business_ID removes any SMSText row that has no matching
            // settings row, so the LEFT JOIN behaves as an inner join here.
            string strSQL =
                "SELECT SMSTextID, Text, SendWhen, RequiresReply, Sender, SendHoursBeforeAppmt, DontCountWeekdays FROM SMSText LEFT JOIN SMSSettings ON SMSText.Business_ID = SMSSettings.Business_ID " +
                " WHERE SMSSettings.Business_ID = " + businessID.ToString() +
                " AND Type = " + type.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            SetSMSSettingsTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets a list of scheduled sms for a specific customer.
        /// </SUMMARY>
        /// <PARAM name="CustomerID">The customerID of interest.</PARAM>
        /// <RETURNS>The result in a dataset.</RETURNS>
        public virtual DataSet GetScheduledSMSByCustomerID(int CustomerID)
        {
            // Only rows with Status 1 are kept; no key constraint is added to the SMS table here.
            string strSQL =
                "SELECT * FROM SMS WHERE Customer_ID = " + CustomerID.ToString() + " and Status = 1";
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            SetSMSTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets a list of sms.
        /// </SUMMARY>
        /// <PARAM name="businessID">The BusinessID of interest.</PARAM>
        /// <PARAM name="employeeID">The EmployeeID of interest.</PARAM>
        /// <PARAM name="patientID">The PatientID of interest.</PARAM>
        /// <PARAM name="type">The Type of interest.</PARAM>
        /// <PARAM name="status">The Status of interest.</PARAM>
        /// <PARAM name="createdFrom">The lower limit of the Created interval of interest.</PARAM>
        /// <PARAM name="createdTo">The upper limit of the Created interval of interest.</PARAM>
        /// <PARAM name="scheduledFrom">The lower limit of the Scheduled interval of interest.</PARAM>
        /// <PARAM name="scheduledTo">The upper limit of the Scheduled interval of interest.</PARAM>
        /// <PARAM name="sentFrom">The lower limit of the Sent interval of interest.</PARAM>
        /// <PARAM name="sentTo">The upper limit of the Sent interval of interest.</PARAM>
        /// <PARAM name="repliedFrom">The lower limit of the Replied interval of interest.</PARAM>
        /// <PARAM name="repliedTo">The upper limit of the Replied interval of interest.</PARAM>
        /// <RETURNS>The result in a dataset.</RETURNS>
        public virtual DataSet GetSMSListSent(Nullable<int> businessID, Nullable<int> employeeID, Nullable<int> patientID, Nullable<int> type, Nullable<int> status, DateTime createdFrom, DateTime createdTo, DateTime scheduledFrom, DateTime scheduledTo, DateTime sentFrom, DateTime sentTo, DateTime repliedFrom, DateTime repliedTo)
        {
            this.DataSetToUse = new DataSet("SMSSentDataSet");
            // Columns are renamed for the sent list: SMSID becomes SMSSentID, Receiver becomes
            // MobileNo and Customer_ID becomes Patient_ID, and callers read these names.
            string strSELECT = "select distinct S.SMSID as SMSSentID, S.Type, S.Created, S.Scheduled, S.Expire, S.Sent,\n";
            strSELECT += "S.Received, S.Status, S.Receiver as MobileNo, S.RequiresReply, S.Message,\n";
            strSELECT += "S.Employee_ID, S.Business_ID, S.Customer_ID as Patient_ID, S.[User_ID],S.ExternalID,\n";
            strSELECT += "E.EmployeeNo, P.CustomerNo as PatientNo, P.FirstName, P.LastName, P.AddressProtection, B.BookingID as Booking_ID, \n";
            // Appointment takes S.DeletedBooking whenever it is set and only otherwise the linked
            // booking's Start, so a message with DeletedBooking filled still shows a time when no
            // Booking row joins.
            strSELECT += "CASE WHEN S.DeletedBooking IS NOT NULL THEN S.DeletedBooking ELSE B.Start END as Appointment \n";
            strSELECT += "from SMS S \n";
            strSELECT += "left join Employee E on S.Employee_ID = E.ActorID\n";
            strSELECT += "left join Patient P on S.Customer_ID = P.ActorID\n";
            // An SMS linked to several bookings appears once per linked booking, since DISTINCT
            // removes only rows identical in every selected column.
            strSELECT += "left join lnkBookingSMS LBS on S.SMSID = LBS.SMS_ID\n";
            strSELECT += "left join Booking B on B.BookingID = LBS.Booking_ID";

            // where collects the filter clauses in order: business, employee, patient, type,
            // status, then the four date ranges.
            string where = "";
            // addToWhere stays empty until the first clause is added and then holds " and ", so no
            // clause starts with a dangling connector; businessID 4 with type 2 and nothing else
            // gives "S.Business_ID = 4 and S.Type = 2".
            string addToWhere = "";
            if (businessID != null)
            {
                where += string.Format("S.Business_ID = {0}", businessID);
                addToWhere = " and ";
            }
            if (employeeID != null)
            {
                where += addToWhere + string.Format("S.Employee_ID = {0}", employeeID);
                addToWhere = " and ";
            }
            if (patientID != null)
            {
                // patientID has three reserved values: -1 matches Customer_ID = -1, -2 matches any
                // non-null, non-zero customer, and -3 matches a null or zero customer; any other
                // value is an exact match.
                if (patientID != -1 && patientID != -2 && patientID != -3)
                {
                    where += addToWhere + string.Format("S.Customer_ID = {0}", patientID);
                }
                else if (patientID == -1)
                {
                    where += addToWhere + "S.Customer_ID = -1";
                }
                else if (patientID == -2)
                {
                    where += addToWhere + "(S.Customer_ID is not null and not S.Customer_ID = 0)";
                }
                else
                {
                    where += addToWhere + "(S.Customer_ID is null or S.Customer_ID = 0)";
                }
                addToWhere = " and ";
            }
            if (type != null)
            {
                where += addToWhere + string.Format("S.Type = {0}", type);
                addToWhere = " and ";
            }
            if (status != null)
            {
               // A status of -1 adds no clause and so acts like null; addToWhere is left unchanged
               // because nothing was appended.
               if (status != -1)
                {
                    where += addToWhere + string.Format("S.Status = {0}", status);
                    addToWhere = " and ";
                }
            }
            // A range applies only when both bounds are given: leaving either at DateTime.MinValue
            // or DateTime.MaxValue drops the whole range. The end bound is widened to 23:59:59 of
            // its day, so equal from and to values cover that whole day.
            if (createdFrom != DateTime.MinValue && createdTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Created between '{0}' and '{1}'", formatStartDate(createdFrom), formatEndDate(createdTo));
                addToWhere = " and ";
            }
            // Same two-bound rule, applied to the Scheduled column.
            if (scheduledFrom != DateTime.MinValue && scheduledTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Scheduled between '{0}' and '{1}'", formatStartDate(scheduledFrom), formatEndDate(scheduledTo));
                addToWhere = " and ";
            }
            // Same two-bound rule, applied to the Sent column.
            if (sentFrom != DateTime.MinValue && sentTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Sent between '{0}' and '{1}'", formatStartDate(sentFrom), formatEndDate(sentTo));
                addToWhere = " and ";
            }
            // The replied range filters S.Received, the column this list exposes as Received.
            if (repliedFrom != DateTime.MinValue && repliedTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Received between '{0}' and '{1}'", formatStartDate(repliedFrom), formatEndDate(repliedTo));
                addToWhere = " and ";
            }

            // With no filter, no WHERE is appended and every SMS row is returned.
            if (where != "")
            {
                strSELECT += "\nwhere " + where;
            }

            SelectString = strSELECT;

            this.SetSMSListSentTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                this.GetData();
                // Runs only after GetData has created SMSSent, and makes SMSSentID the key of that
                // table.
                this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSSent", "SMSSentID", false);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Get a single SMS from the database
        /// </summary>
        /// <param name="smsReplyId"></param>
        /// <returns></returns>
        public virtual DataSet GetSMSListReceived(int smsReplyId)
        {
            DataSetToUse = new DataSet("SMSReplyDataSet");
            // Same columns as the filtered overload except P.AddressProtection, limited to one
            // SMSReplyID that is bound as a parameter.
            string strSELECT = "select distinct S.SMSReplyID, S.Replied, S.Reg as Registered,\n";
            strSELECT += "S.ReadByUser, S.Status, S.Mobile as MobileNo, S.ReplyText as Message,\n";
            strSELECT += "S.Business_ID, S.Employee_ID, S.Customer_ID as PatientID,\n";
            strSELECT += "P.CustomerNo as PatientNo, P.FirstName, P.LastName\n";
            strSELECT += "from (SMSReply S\n";
            strSELECT += "left join Patient P on S.Customer_ID = P.ActorID) WHERE S.SMSReplyID = @SMSReplyID";
            SelectString = strSELECT;

            SetSMSReplyTableMapArray();
            // A new list replaces whatever an earlier call left, so only @SMSReplyID is bound.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SMSReplyID", smsReplyId));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                this.GetData();
                this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSReply", "SMSReplyID", false);
            }
            catch (SqlException ex)
            {
                throw ex;
            }

            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets a list of sms received/replied.
        /// </SUMMARY>
        /// <PARAM name="businessID">The BusinessID of interest.</PARAM>
        /// <PARAM name="employeeID">The EmployeeID of interest.</PARAM>
        /// <PARAM name="patientID">The PatientID of interest.</PARAM>
        /// <PARAM name="readByUser">The ReadByUser, whether read or not.</PARAM>
        /// <PARAM name="status">The Status of interest.</PARAM>
        /// <PARAM name="repliedFrom">The lower limit of the Replied interval of interest.</PARAM>
        /// <PARAM name="repliedTo">The upper limit of the Replied interval of interest.</PARAM>
        /// <PARAM name="registeredFrom">The lower limit of the Registered interval of interest.</PARAM>
        /// <PARAM name="registeredTo">The upper limit of the Registered interval of interest.</PARAM>
        /// <RETURNS>The result in a dataset.</RETURNS>
        public virtual DataSet GetSMSListReceived(Nullable<int> businessID, Nullable<int> patientID, Nullable<int> employeeID, Nullable<bool> readByUser, Nullable<short> status, DateTime repliedFrom, DateTime repliedTo, DateTime registeredFrom, DateTime registeredTo)
        {
            // This overload takes patientID before employeeID, the reverse of GetSMSListSent, so
            // positional callers must follow this order.
            this.DataSetToUse = new DataSet("SMSReplyDataSet");
            string strSELECT = "select distinct S.SMSReplyID, S.Replied, S.Reg as Registered,\n";
            strSELECT += "S.ReadByUser, S.Status, S.Mobile as MobileNo, S.ReplyText as Message,\n";
            strSELECT += "S.Business_ID, S.Employee_ID, S.Customer_ID as PatientID,\n";
            strSELECT += "P.CustomerNo as PatientNo, P.FirstName, P.LastName, P.AddressProtection\n";
            strSELECT += "from (SMSReply S\n";
            strSELECT += "left join Patient P on S.Customer_ID = P.ActorID)";

            string where = "";
            // Same clause-joining scheme as GetSMSListSent: addToWhere turns into " and " after
            // the first clause.
            string addToWhere = "";
            if (businessID != null)
            {
                where += string.Format("S.Business_ID = {0}", businessID);
                addToWhere = " and ";
            }
            if (employeeID != null)
            {
                where += addToWhere + string.Format("S.Employee_ID = {0}", employeeID);
                addToWhere = " and ";
            }
            if (patientID != null)
            {
                // Uses the same reserved patientID values -1, -2 and -3 as GetSMSListSent.
                if (patientID != -1 && patientID != -2 && patientID != -3)
                {
                    where += addToWhere + string.Format("S.Customer_ID = {0}", patientID);
                }
                else if (patientID == -1)
                {
                    where += addToWhere + "S.Customer_ID = -1";
                }
                else if (patientID == -2)
                {
                    where += addToWhere + "(S.Customer_ID is not null and not S.Customer_ID = 0)";
                }
                else
                {
                    where += addToWhere + "(S.Customer_ID is null or S.Customer_ID = 0)";
                }
                addToWhere = " and ";
            }
            if (readByUser != null)
            {
                where += addToWhere + string.Format("S.ReadByUser = {0}", readByUser == true ? 1 : 0);
                addToWhere = " and ";
            }
            // Unlike GetSMSListSent, no status value is reserved here; every non-null status, -1
            // included, adds a clause.
            if (status != null)
            {
                where += addToWhere + string.Format("S.Status = {0}", status);
                addToWhere = " and ";
            }
            // Both bounds are required, as in the sent list, and the same day-based formatting
            // applies to the Replied and Reg ranges.
            if (repliedFrom != DateTime.MinValue && repliedTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Replied between '{0}' and '{1}'", formatStartDate(repliedFrom), formatEndDate(repliedTo));
                addToWhere = " and ";
            }
            if (registeredFrom != DateTime.MinValue && registeredTo != DateTime.MaxValue)
            {
                where += addToWhere + string.Format("S.Reg between '{0}' and '{1}'", formatStartDate(registeredFrom), formatEndDate(registeredTo));
                addToWhere = " and ";
            }

            if (where != "")
            {
                strSELECT += "\nwhere " + where;
            }

            SelectString = strSELECT;

            this.SetSMSReplyTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                this.GetData();
                this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSReply", "SMSReplyID", false);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }
        /// <summary>
        /// Get a list of received messages via the ExternalId
        /// </summary>
        /// <param name="externalId"></param>
        /// <returns></returns>
        public virtual DataSet GetSMSListReceivedByExternalID(long externalId)
        {
            DataSetToUse = new DataSet("SMSReply");
            // Selects every SMSReply column without aliases; several replies sharing one
            // ExternalId are all returned.
            string strSELECT = "SELECT * FROM SMSReply WHERE ExternalId = @ExternalId";
            SelectString = strSELECT;

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("ExternalId", externalId));

            SetSMSReplyTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                GetData();
                // SMSReplyID is made the key after the fill, as in the other reply queries.
                this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSReply", "SMSReplyID", false);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            return DataSetToUse;
        }

        /// <summary>
        /// Fetches the patient number, firstname and lastname given the mobilephone number
        /// </summary>
        /// <param name="mobilePrefix">The mobile number of the patient to fetch</param>
        /// <returns>A dataset containing the patient number, firstname and lastname</returns>
        public virtual DataSet GetSMSListReceivedByMobile(string mobilePrefix)
        {
            this.DataSetToUse = new DataSet("SMSPatientInfo");
            // The match on Mobile is an equality, so only patients whose Mobile equals the
            // argument exactly are returned; CustomerNo is exposed as PatientNo.
            string strSELECT = "SELECT Patient.CustomerNo AS PatientNo, Firstname, Lastname FROM Patient WHERE Mobile = @MobilePrefix;";
            this.SelectString = strSELECT;

            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("MobilePrefix", mobilePrefix));
            this.tableMapArray = new ArrayList();
            // The result table is named SMSPatientInfo, and no key is set on it.
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSPatientInfo"));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            try
            {
                this.GetData();
            }
            catch (SqlException ex)
            {
                throw ex;
            }
            return this.DataSetToUse;
        }
        /// <summary>
        /// Writes the year, a two-digit month and a two-digit day joined by hyphens and drops the
        /// time; month 3 and day 7 become "-03-07" after the year.
        /// </summary>
        private string formatStartDate(DateTime startDate)
        {
            return startDate.Year + "-" + startDate.Month.ToString("00") + "-" + startDate.Day.ToString("00");
        }
        /// <summary>
        /// Writes the same date text followed by " 23:59:59", so a between comparison includes the
        /// end day up to its last whole second.
        /// </summary>
        private string formatEndDate(DateTime endDate)
        {
            return endDate.Year + "-" + endDate.Month.ToString("00") + "-" + endDate.Day.ToString("00") + " 23:59:59";
        }

        /// <SUMMARY>
        /// Gets the default SMSText for a specific type of SMS.
        /// </SUMMARY>
        /// <PARAM name="smsType">The SMS type of interest.</PARAM>
        /// <PARAM name="business_ID">The business id of interest.</PARAM>
        /// <RETURNS>The default SMSText for a specific type of SMS.</RETURNS>
        public string GetDefaultSMSText(SMS_Type smsType, int business_ID)
        {
            // smsType is cast to short before it is embedded; only the first matching row is used.
            string strSQL = "SELECT Text FROM SMSText" +
                " WHERE Business_ID = " + business_ID.ToString() + " AND Type = " + ((short)smsType).ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            SetSMSTextTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            // Returns the empty string when there is no template row or its Text is null, so this
            // method never returns null.
            if (DataSetToUse.Tables["SMSText"].Rows.Count != 0 && DataSetToUse.Tables["SMSText"].Rows[0]["Text"] != DBNull.Value)
            {
                return DataSetToUse.Tables["SMSText"].Rows[0]["Text"].ToString();
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Returns the Status of one SMS, or -1 when the SMS does not exist or its status is null.
        /// </summary>
        public int GetSMSStatus(int smsID)
        {
            string strSQL = "SELECT Status FROM SMS" + " WHERE SMSID = " + smsID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMS"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMS"].Rows[0]["Status"] != DBNull.Value)
            {
                // Convert.ToInt32 accepts any numeric column type, where a direct (int) cast would
                // fail on smallint or tinyint values.
                return Convert.ToInt32(this.DataSetToUse.Tables["SMS"].Rows[0]["Status"]);
            }
            else
            {
                return -1;
            }
        }

        public int GetNewCheckSum(int smsID)
        {
            // Computes CHECKSUM over the listed SMS columns for one row. The column list is the
            // same as in GetAllSMSWithNewCheckSum, and changing one list without the other makes
            // their values disagree.
            string strSQL = "SELECT CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, ";
            strSQL += " Received, Status, Receiver, Sender, Message, ReceivedText, ";
            strSQL += " ExternalID, InfoText, MessageLabel, MessageText) as result FROM SMS WHERE SMSID = " + smsID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMS"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMS"].Rows[0]["result"] != DBNull.Value)
            {
                // CHECKSUM yields an int, so the direct cast matches the column type.
                return (int)this.DataSetToUse.Tables["SMS"].Rows[0]["result"];
            }
            else
            {
                // 0 is returned both when the row is missing and when the checksum is null.
                return 0;
            }
        }

        public virtual DataSet GetAllSMSWithNewCheckSum()
        {
            // Each row carries the stored RallavikChrypto value next to a freshly computed
            // checksum, so every SMS can be compared in one pass.
            string strSQL = "SELECT SMSID, RallavikChrypto, CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, ";
            strSQL += " Received, Status, Receiver, Sender, Message, ReceivedText, ";
            // Because this column list matches GetNewCheckSum, controlsum for a row equals what
            // that method returns for the same SMSID.
            strSQL += " ExternalID, InfoText, MessageLabel, MessageText) as controlsum FROM SMS";
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public int GetNewCheckSumReply(int smsReplyID)
        {
            // The checksum for one reply covers seven SMSReply columns, and the stored value for
            // comparison comes from GetSavedCheckSumReply.
            string strSQL = "SELECT CHECKSUM(Mobile, ReplyText, Replied, Reg, ReadByUser, ";
            strSQL += " Status, ExternalID) as result FROM SMSReply WHERE SMSReplyID = " + smsReplyID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSReply"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMSReply"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMSReply"].Rows[0]["result"] != DBNull.Value)
            {
                return (int)this.DataSetToUse.Tables["SMSReply"].Rows[0]["result"];
            }
            else
            {
                // 0 is returned when the reply is missing or the checksum is null.
                return 0;
            }
        }

        public SMS_HandleSMSReminder GetHandleSMSReminder(int businessID)
        {
            // Reads the business's HandleSMSReminder setting.
            string strSQL = "SELECT HandleSMSReminder FROM SMSSettings" + " WHERE Business_ID = " + businessID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSSettings"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMSSettings"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMSSettings"].Rows[0]["HandleSMSReminder"] != DBNull.Value)
            {
                // The number is converted and then cast to the enum, so any stored integer is
                // accepted, even one the enum does not name.
                return (SMS_HandleSMSReminder)(Convert.ToInt32(this.DataSetToUse.Tables["SMSSettings"].Rows[0]["HandleSMSReminder"]));
            }
            else
            {
                // A missing settings row or a null value falls back to WantsSMS.
                return SMS_HandleSMSReminder.WantsSMS;
            }
        }

        public byte[] GetSavedCheckSum(int smsID)
        {
            // Reads the stored RallavikChrypto bytes of one SMS, the same value
            // GetAllSMSWithNewCheckSum returns beside its controlsum.
            string strSQL = "SELECT RallavikChrypto FROM SMS" + " WHERE SMSID = " + smsID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMS"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMS"].Rows[0]["RallavikChrypto"] != DBNull.Value)
            {
                return (byte[])this.DataSetToUse.Tables["SMS"].Rows[0]["RallavikChrypto"];
            }
            else
            {
                // null is returned when the SMS or its RallavikChrypto value is missing.
                return null;
            }
        }

        public byte[] GetSavedCheckSumReply(int smsReplyID)
        {
            // Reads the stored RallavikChrypto bytes of one reply, the counterpart to
            // GetNewCheckSumReply.
            string strSQL = "SELECT RallavikChrypto FROM SMSReply" + " WHERE SMSReplyID = " + smsReplyID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSReply"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            if (this.DataSetToUse.Tables["SMSReply"].Rows.Count != 0 &&
                this.DataSetToUse.Tables["SMSReply"].Rows[0]["RallavikChrypto"] != DBNull.Value)
            {
                return (byte[])this.DataSetToUse.Tables["SMSReply"].Rows[0]["RallavikChrypto"];
            }
            else
            {
                return null;
            }
        }

        public virtual DataSet IsServiceStateOK(int businessID)
        {
            // Only the raw Created, ProcessTime, GWFailTime and Blocked values are returned; no
            // judgement of the state is made here, so the caller has to evaluate them.
            string strSQL = "SELECT Created, ProcessTime, GWFailTime, Blocked FROM SMSSettings" + " WHERE Business_ID = " + businessID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSSettings"));

            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets the SMS Setup for the booking settings for a specific Business, for the booking state machine.
        /// </SUMMARY>
        /// <PARAM name="businessID">Business of interest</PARAM>
        /// <RETURNS>The dataset of SMSSettings.</RETURNS>
        public virtual DataSet GetSMSSetupBookingByBusinessID(int businessID, List<int> smsTypes = null)
        {
            // excludeCheck records whether the caller supplied its own type list; the InUse = 1
            // condition is added only when the default list is used.
            var excludeCheck = smsTypes != null;
            if (smsTypes == null)
            {
                // Default SMS types used when the caller passes no list.
                smsTypes = new List<int>()
                {
                    1,
                    2,
                    3,
                    5,
                    11
                };
            }

            var sb = new StringBuilder();
            sb.AppendLine("SELECT SMSTextID, Text, SendWhen, RequiresReply, Sender, SendHoursBeforeAppmt, DontCountWeekdays, Type, HandleSMSReminder ");
            sb.AppendLine(" FROM SMSText LEFT JOIN SMSSettings ON SMSText.Business_ID = SMSSettings.Business_ID ");
            sb.AppendLine(" WHERE ");

            if (!excludeCheck)
            {
                // The fragment ends in "AND", and the next line starts with a space, giving "InUse
                // = 1 AND SMSSettings.Business_ID ..."; without it the WHERE starts directly with
                // the business condition.
                sb.Append(" InUse = 1 AND");
            }

            // {0} is a string.Format placeholder filled below, while @businessID stays a bound
            // parameter; the SQL text must hold no other braces or Format throws.
            sb.AppendLine(" SMSSettings.Business_ID = @businessID AND Type IN( {0} )");

            // The types are joined with commas, so the default list yields "IN( 1,2,3,5,11 )".
            var strSQL = string.Format(sb.ToString(), string.Join(",", smsTypes));

            this.selectParamsArrList = new ArrayList { new SqlParameter("@businessID", businessID) };
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            // The rows are SMSText template rows, yet they land in a table named SMSSettings.
            this.SetSMSSettingsTableMapArray();
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets all text type for a business
        /// </SUMMARY>
        /// <PARAM name="businessID">Business of interest</PARAM>
        /// <RETURNS>The dataset of SMSText.</RETURNS>
        public virtual DataSet GetSMSTextList(int businessID)
        {
            // Returns every template of the business, highest Type first.
            string strSQL = "SELECT * FROM SMSText" +
                " WHERE Business_ID = " + businessID.ToString() + " ORDER BY Type DESC";
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMSText"));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            // SMSTextID becomes the primary key of the filled SMSText table.
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMSText", "SMSTextID");
            return DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets one sms.
        /// </SUMMARY>
        /// <PARAM name="smsID">The SMSID of interest.</PARAM>
        /// <RETURNS>The result in a dataset.</RETURNS>
        public virtual DataSet GetSMSBySMSID(int smsID)
        {
            // Returns one SMS with its id embedded in the text; no key is added.
            string strSQL = "SELECT * FROM SMS" +
                " WHERE SMSID = " + smsID.ToString();
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Get the consolidated SMS by the given id
        /// </summary>
        /// <param name="smsId">The id to fetch via</param>
        /// <returns>The resultset</returns>
        public virtual DataSet GetConsolidatedSMSById(int smsId)
        {
            // The same query as GetSMSBySMSID, but the id is bound as @SmsId.
            var strSQL = @"SELECT * FROM SMS WHERE SMSID = @SmsId";

            this.SelectString = strSQL;

            this.selectParamsArrList = new ArrayList { new SqlParameter("@SmsId", smsId) };

            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList { new DataTableMapping("Table", "SMS") };
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;

            this.GetData();

            return this.DataSetToUse;
        }

        /// <SUMMARY>
        /// Gets one sms related to a bookingID, of a certain type.
        /// </SUMMARY>
        /// <PARAM name="bookingID">The BookingID of interest.</PARAM>
        /// <PARAM name="type">The Type of interest.</PARAM>
        /// <RETURNS>The result in a dataset.</RETURNS>
        public virtual DataSet GetSMSByBookingID(long bookingID, SMS_Type type)
        {
            // BookingObject.Start is returned as BookingDate, and the filter on Booking_ID keeps
            // only SMS rows linked to this booking.
            string strSQL = "SELECT SMS.*, BookingObject.Start AS BookingDate FROM SMS LEFT JOIN lnkBookingSMS ON SMSID = SMS_ID LEFT JOIN BookingObject ON BookingID = Booking_ID WHERE Booking_ID = " + bookingID.ToString();
            // SMS_Type.All skips the type filter.
            if (type != SMS_Type.All)
            {
                strSQL += " AND TYPE = " + ((int)type).ToString();
            }
            // The newline separates two statements sent as one batch, so GetData receives two
            // result sets.
            strSQL += "\n";
            if (type == SMS_Type.All)
            {
                // With All, the second result set holds every link row of the booking.
                strSQL += " SELECT * FROM lnkBookingSMS WHERE Booking_ID = " + bookingID.ToString();
            }
            else
            {
                // Otherwise, only links whose SMS has the requested type are returned, so both
                // tables cover the same messages.
                strSQL += " SELECT lnkBookingSMS.Booking_ID, lnkBookingSMS.SMS_ID FROM lnkBookingSMS, SMS WHERE lnkBookingSMS.SMS_ID = SMS.SMSID AND Booking_ID = " + bookingID.ToString() + " AND Type = " + ((int)type).ToString();
            }
            this.SelectString = strSQL;
            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SMS"));
            // tableMapArray.Count is 1 at this point, so the source name is "Table1", the ADO.NET
            // name of the second result set, which becomes lnkBookingSMS.
            this.tableMapArray.Add(new DataTableMapping("Table" + (tableMapArray.Count).ToString(), "lnkBookingSMS"));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            GetData();

            //setting primary keys
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "SMS", "SMSID");
            // The link table gets a composite key of Booking_ID and SMS_ID.
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "lnkBookingSMS", new string[] { "Booking_ID", "SMS_ID" });

            //setting foreign key constraint
            this.SetForeignKeyConstraint(this.DataSetToUse, "SMS", "lnkBookingSMS", "SMSID", "SMS_ID");
            // Adds a relation named lnkBookingSMS from SMS.SMSID to the link rows, so the link
            // rows of an SMS row can be reached with GetChildRows; both tables exist here because
            // both mappings were filled.
            this.DataSetToUse.Tables["SMS"].ChildRelations.Add("lnkBookingSMS", this.DataSetToUse.Tables["SMS"].Columns["SMSID"], this.DataSetToUse.Tables["lnkBookingSMS"].Columns["SMS_ID"]);

            return DataSetToUse;
        }

        /// <summary>
        /// Get data for the sending same day reminder for a patient
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="date"></param>
        /// <returns></returns>
        public virtual DataSet GetSameDayReminderDataForPatient(int actorID, DateTime date)
        {
            // The inner joins keep only SMS linked to a booking on the given day, limited to
            // statuses 1, 2 and 32 and excluding type 15. The employee is left-joined, so
            // EmployeeName is null when no employee matches the booking.
            var query = @"SELECT B.Start AS AppointmentTime, B.Description AS AppointmentDescription, A.DisplayedName AS EmployeeName, S.SMSID, S.Scheduled FROM SMS S INNER JOIN lnkBookingSMS LNK ON LNK.SMS_ID = S.SMSID INNER JOIN Booking B ON B.BookingID = LNK.Booking_ID LEFT JOIN Employee A ON A.ActorID = B.RespEmployee_ID WHERE S.Customer_ID = @ActorID AND CAST(B.Start AS DATE) = @Date AND S.[Status] IN (1, 2, 32) AND S.[Type] != 15";

            this.SelectString = query;

            // date.Date drops the time of day before the value is compared with CAST(B.Start AS
            // DATE).
            this.selectParamsArrList = new ArrayList { new SqlParameter("@ActorID", actorID), new SqlParameter("@Date", date.Date) };

            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList { new DataTableMapping("Table", "Reminders") };
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            this.GetData();
            // AppointmentDescription in the Reminders table is passed through the base Decrypt
            // before the DataSet is returned.
            Decrypt(this.DataSetToUse, "Reminders", "AppointmentDescription", "", true);

            return this.DataSetToUse;
        }

        /// <summary>
        /// Get the id of the pending consolidated SMS (if a given patient has any for the provided day)
        /// </summary>
        /// <param name="actorID">Patient to fetch for</param>
        /// <param name="date">Day to fetch for</param>
        /// <returns>Id of consolidated SMS</returns>
        public virtual int GetPendingConsolidatedSmsId(int actorID, DateTime date)
        {
            // Picks the newest type 15 SMS, by Created, with status 1 or 32 whose Expire falls on
            // the given day.
            var query = @"SELECT TOP 1 SMSID FROM SMS WHERE Customer_ID = @ActorID AND [Type] = 15 AND [Status] IN (1, 32) AND CAST(Expire AS DATE) = @Date ORDER BY Created DESC";

            this.SelectString = query;

            this.selectParamsArrList = new ArrayList { new SqlParameter("@ActorID", actorID), new SqlParameter("@Date", date.Date) };

            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList { new DataTableMapping("Table", "ConsolidatedSMS") };
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            this.GetData();
            var rows = this.DataSetToUse.Tables["ConsolidatedSMS"].Rows;

            // -1 signals that no such SMS exists; the cast relies on SMSID being stored as int.
            return rows.Count > 0 ? (int)rows[0]["SMSID"] : -1;
        }

        /// <summary>
        /// Get all bookings being moved all day without a SMS for creation of SMS for a given business
        /// </summary>
        /// <param name="handleSMSReminder">Fetch specific for bookings where patient has SMS</param>
        /// <param name="businessID">Business to fetch for</param>
        /// <param name="date">Date to fetch for</param>
        /// <returns>List of bookings</returns>
        public virtual DataSet GetMovedBookingsWithoutSMSForCreationOfSMS(SMS_HandleSMSReminder handleSMSReminder, int businessID, DateTime date)
        {
            // Returns whole Booking rows of one business on the given day that have no
            // lnkBookingSMS link.
            var query = "SELECT B.* FROM Booking AS B ";

            if (handleSMSReminder == SMS_HandleSMSReminder.WantsSMS)
            {
                // With WantsSMS, only bookings whose PatientActor row has SMS = 1 are kept, and
                // the WHERE also drops bookings with no PatientActor row; other values add no
                // patient condition.
                query += " LEFT JOIN PatientActor AS P ON P.ActorID = B.Actor_ID WHERE P.SMS = 1 ";
                query += " AND ";
            }
            else
            {
                query += " WHERE ";
            }

            // Both sides are cast to DATE, so the time parts of @Date and B.Start are ignored; the
            // business id is embedded while the date is bound as a parameter.
            query += " B.Business_ID = " + businessID.ToString() + " AND B.BookingID NOT IN (SELECT Booking_ID FROM lnkBookingSMS) AND CAST(B.Start AS DATE) = CAST(@Date AS DATE)";

            this.SelectString = query;

            this.selectParamsArrList = new ArrayList { new SqlParameter("@Date", date) };

            this.DataSetToUse = new DataSet();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "Booking"));
            this.UpdRowSource = UpdateRowSource.OutputParameters;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }
    }
}
