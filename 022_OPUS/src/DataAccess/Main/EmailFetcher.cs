/*
 * Reads e-mail history from the database through the inherited fetch mechanism. Each public method
 * resets DataSetToUse, selectParamsArrList and SelectString, sets the table mapping, command type
 * and row-source setting, and then calls GetData. It then reads the result from DataSetToUse.
 * These members are shared, so every setting has to be in place before GetData runs.
 * GetEmailListSent builds a filtered list with a 200-character message preview,
 * GetEmailMessageText returns the full text of one message, and GetFileNameOfEmailAttachments
 * returns attachment titles.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
    public class EmailFetcher : OPUSFetcher
    {
        public EmailFetcher()
        {

        }

        /// <summary>
        /// Maps the adapter's default result name "Table" to "EmailHistory", which is why callers
        /// can read DataSetToUse.Tables["EmailHistory"] after GetData. The list is recreated, so no
        /// mapping from an earlier call stays behind.
        /// </summary>
        protected virtual void SetEmailListSentTableMapArray()
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new DataTableMapping("Table", "EmailHistory"));
        }

        /// <summary>
        /// Fetches all information about email with ID = 'emailId' from DB
        /// </summary>
        /// <param name="emailId">ID of the email which information are to be fetched from DB</param>
        public virtual string GetEmailMessageText(int emailId)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@ID", emailId));

            SelectString = "SELECT Message FROM EmailHistory WHERE ID = @ID";

            SetEmailListSentTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();

            // Any count other than one, including no matching row, falls through to an empty
            // string. A NULL message also yields an empty string, because DBNull.ToString returns
            // one.
            if (DataSetToUse.Tables["EmailHistory"].Rows.Count == 1)
            {
                return DataSetToUse.Tables["EmailHistory"].Rows[0]["Message"].ToString();
            }

            return string.Empty;
        }

        /// <summary>
        /// Fetches all information about file attachments from email with ID = 'emailId' from DB
        /// </summary>
        /// <param name="emailId">ID of the email which information are to be fetched from DB</param>
        public virtual List<string> GetFileNameOfEmailAttachments(int emailId)
        {
            DataSetToUse = new DataSet();
            var selectStatement = new StringBuilder();
            selectStatement.AppendLine("SELECT FileTitle FROM lnkEmailHistoryFileItem ");
            selectStatement.AppendLine("JOIN FileItem ON lnkEmailHistoryFileItem.FileItem_GUID = FileItem.FileItemGUID ");
            selectStatement.AppendLine("WHERE EmailHistory_ID = @EmailHistory_ID ");

            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@EmailHistory_ID", emailId));

            SelectString = selectStatement.ToString();

            SetEmailListSentTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;

            GetData();

            // Reads the table by index because the mapped name "EmailHistory" has nothing to do
            // with this query. No attachments gives an empty list, and a NULL title becomes a null
            // entry.
            return DataSetToUse.Tables[0].AsEnumerable().Select(r => r.Field<string>("FileTitle")).ToList();
        }

        /// <summary>
        /// Fetches all info reguarding emails to/from a given patient/employee/business
        /// </summary>
        public virtual DataSet GetEmailListSent(int? businessID, int? employeeID, int? patientID, int? type, int? status, DateTime createdFrom, DateTime createdTo, DateTime sentFrom, DateTime sentTo)
        {
            // Create and initialize members of DataSetFetcher object used in the method
            DataSetToUse = new DataSet("EmailSentDataSet");

            // Build select statement
            StringBuilder selectStatement = new StringBuilder();
            // DISTINCT collapses the extra rows that the booking joins produce when an email is
            // linked to several bookings, since no booking column is selected. This keeps one row
            // per ID, which the primary key set after the fill needs. Only the first 200
            // characters of the message are returned; GetEmailMessageText reads the full text.
            selectStatement.AppendLine("SELECT DISTINCT EH.ID, EH.Type, EH.Created, EH.Sent, EH.Status, EH.Employee_ID, EH.Business_ID, EH.Customer_ID, EH.[User_ID], EH.ReceiverTo, EH.ReceiverCc, EH.ReceiverBcc, EH.Subject, LEFT(EH.Message, 200) AS Message, EH.BookingStart, ");
            // Start is the earliest start among all bookings linked to the email. It is computed
            // per email rather than taken from a single joined booking row.
            selectStatement.AppendLine("(SELECT MIN(BO2.Start) FROM lnkEmailHistoryBooking LEH2 JOIN Booking BO2 ON BO2.BookingID = LEH2.Booking_ID WHERE LEH2.EmailHistory_ID = EH.ID) AS Start, E.EmployeeNo, P.CustomerNo, P.FirstName, P.LastName, P.AddressProtection, ");
            selectStatement.AppendLine("(SELECT COUNT(*) ");
            selectStatement.AppendLine("  FROM EmailHistory EH1 ");
            selectStatement.AppendLine("      LEFT JOIN lnkEmailHistoryFileItem LFI ON EH.ID = LFI.EmailHistory_ID ");
            selectStatement.AppendLine("  WHERE EH1.ID = LFI.EmailHistory_ID) AS AttachmentCount ");
            selectStatement.AppendLine("FROM EmailHistory EH ");
            selectStatement.AppendLine("  LEFT JOIN Employee E ON EH.Employee_ID = E.ActorID ");
            selectStatement.AppendLine("  LEFT JOIN Patient P ON EH.Customer_ID = P.ActorID ");
            selectStatement.AppendLine("  LEFT JOIN lnkEmailHistoryBooking LEH ON EH.ID = LEH.EmailHistory_ID ");
            selectStatement.AppendLine("  LEFT JOIN Booking BO ON BO.BookingID = LEH.Booking_ID ");

            // Determine where the statement
            String whereClause = "";
            // Stays empty until the first condition is added, so the clause never starts with AND.
            // For example, business and type filters give "EH.Business_ID = @BusinessID AND
            // EH.Type = @Type".
            String useAndInWhere = "";
            selectParamsArrList = new ArrayList();
            if (businessID.HasValue)
            {
                whereClause += "EH.Business_ID = @BusinessID";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));
            }
            if (employeeID.HasValue)
            {
                whereClause += useAndInWhere + "EH.Employee_ID = @EmployeeID";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            }
            if (patientID.HasValue)
            {
                // Only -1 and positive IDs are compared with the column, with -1 passed as the
                // parameter value. -2 keeps emails with any customer, -3 keeps only those with
                // Customer_ID 0, and 0 or other negative values add no condition.
                if (patientID == -1 || patientID > 0)
                {
                    whereClause += useAndInWhere + "EH.Customer_ID = @CustomerID";
                    selectParamsArrList.Add(new SqlParameter("@CustomerID", patientID));
                }
                else if (patientID == -2)
                {
                    whereClause += useAndInWhere + "(EH.Customer_ID <> 0)";
                }
                else if (patientID == -3)
                {
                    whereClause += useAndInWhere + "(EH.Customer_ID = 0)";
                }

                // Set only when the clause already holds a condition, so that nothing appended
                // here (for example patientID = 0) does not make a later condition start with " AND ".
                if (whereClause != "")
                    useAndInWhere = " AND ";
            }
            
            if (type.HasValue)
            {
                whereClause += useAndInWhere + "EH.Type = @Type";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@Type", type));
            }
            if (status.HasValue)
            {
                whereClause += useAndInWhere + "EH.Status = @Status";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@Status", status));
            }
            // Both bounds must be given for the range to apply. With createdFrom set and createdTo
            // left at DateTime.MaxValue, no created filter is added at all; the sent range below
            // works the same way.
            if (createdFrom != DateTime.MinValue && createdTo != DateTime.MaxValue)
            {
                whereClause += useAndInWhere + "EH.Created BETWEEN @CreatedFrom AND @CreatedTo";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@CreatedFrom", createdFrom));
                selectParamsArrList.Add(new SqlParameter("@CreatedTo", createdTo));
            }
            if (sentFrom != DateTime.MinValue && sentTo != DateTime.MaxValue)
            {
                whereClause += useAndInWhere + "EH.Sent BETWEEN @SentFrom AND @SentTo";
                useAndInWhere = " AND ";
                selectParamsArrList.Add(new SqlParameter("@SentFrom", sentFrom));
                selectParamsArrList.Add(new SqlParameter("@SentTo", sentTo));
            }

            // Without any filter no WHERE is appended, and every email row is returned.
            if (whereClause != "")
                selectStatement.AppendLine("WHERE " + whereClause);

            // Finish method
            SelectString = selectStatement.ToString();

            SetEmailListSentTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;

            try
            {
                // A SqlException from the fetch is rethrown to the caller, and the primary key is
                // set only after a successful fill.
                GetData();

                // Set primary key
                SetPrimaryKeyConstraint(DataSetToUse, "EmailHistory", "ID", false);
            }
            catch (SqlException sqlEx)
            {
                throw sqlEx;
            }

            return DataSetToUse;
        }
    }
}
