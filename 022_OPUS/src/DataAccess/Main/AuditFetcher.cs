/*
 * Reads audit rows and authorization-assignment rows for one company into DataSets. Every public
 * method follows the same steps. It replaces the inherited DataSetToUse, select parameter list,
 * table map, query text and command type, then calls GetData and returns DataSetToUse. These
 * settings live on the instance and each method overwrites all of them, so they must all be set
 * before GetData runs. Values reach SQL Server only as parameters; the text holds at most
 * generated parameter names.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class AuditFetcher : OPUSFetcher
	{
		public AuditFetcher()
		{}

		public DataSet GetAuditRecord(OPUS.Main.AuditEvent auditEvent, int companyId)
		{
			//have to intialize these for do a get!
			DataSetToUse = new DataSet();
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new SqlParameter("@EventID", (int) auditEvent));
			selectParamsArrList.Add(new SqlParameter("@CompanyId", companyId));
			
			//make do a get
			tableMapArray = new System.Collections.ArrayList();
			SelectString = String.Format("SELECT * FROM Audit WHERE EventID = @EventID AND CompanyID = @CompanyId;");
			// ADO.NET names the first result set "Table". This mapping makes it appear as the
			// "Audit" table in the DataSet, so callers look it up by that name.
			tableMapArray.Add(new DataTableMapping("Table", "Audit"));
			CmdType = CommandType.Text;

			GetData();

			return DataSetToUse;
		}

        /// <summary>
        /// Overload for several events at once. The list must not be null, and with no entries the
        /// IN list below would be empty, so callers pass at least one id.
        /// </summary>
        public DataSet GetAuditRecord(List<int> auditEvents, int companyId)
		{
			//have to intialize these for do a get!
			DataSetToUse = new DataSet();
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new SqlParameter("@CompanyId", companyId));
			
			//make do a get
			tableMapArray = new System.Collections.ArrayList();
			List<string> eventParams = new List<string>();
			// Each event gets its own numbered parameter instead of being written into the SQL;
			// for example, [3, 7] yields @EventID0 = 3 and @EventID1 = 7.
			for (int i = 0; i < auditEvents.Count; i++)
			{
				string paramName = "@EventID" + i;
				eventParams.Add(paramName);
				selectParamsArrList.Add(new SqlParameter(paramName, auditEvents[i]));
			}
			// Only the generated names are joined into the text, giving "EventID IN
			// (@EventID0,@EventID1)" for the example above. @CompanyId was added first, but the
			// parameters bind by name, so the order of the list does not matter.
			SelectString = String.Format("SELECT * FROM Audit WHERE EventID IN ({0}) AND CompanyID = @CompanyId;", String.Join(",", eventParams.ToArray()));
			tableMapArray.Add(new DataTableMapping("Table", "Audit"));
			CmdType = CommandType.Text;

			GetData();

			return DataSetToUse;
		}

        /// <summary>
        /// Finds, for each user and user group, the audit events whose comment mentions that
        /// pairing, together with the full name of the account that logged the event.
        /// </summary>
        public DataSet GetAuditUserAuditRecords(int companyId)
        {
            System.Text.StringBuilder strQuery = new System.Text.StringBuilder();

            strQuery.AppendLine("SELECT [User].UserID, UserGroupGUID ,");
            strQuery.AppendLine("UserGroup.UserGroupName, (SELECT MAX(Timestamp)) AS MaxTimeStamp ,");
            strQuery.AppendLine("lnkUserUserGroup.User_ID, EventID, [User].Username, User2.FullName ");
            strQuery.AppendLine("FROM [User]");
            // CROSS JOIN pairs every user with every group. The Audit join below then keeps only
            // the pairs whose comment text contains both the group GUID and the user id.
            strQuery.AppendLine("CROSS JOIN UserGroup");
            strQuery.AppendLine("LEFT OUTER JOIN lnkUserUserGroup ON lnkUserUserGroup.User_ID = [User].UserID\t");
            // The GUID is cast to 36 characters, the length of its text form, and matched anywhere
            // in Comment.
            strQuery.AppendLine("INNER JOIN Audit ON Comment LIKE ('%' + CAST(UserGroup.UserGroupGUID as varchar(36))  + '%') ");
            // The user id must appear inside parentheses, so user 42 matches "(42)" but not
            // "(420)" or "142".
            strQuery.AppendLine("AND COMMENT LIKE ('%(' + CAST([User].UserID as varchar(10)) + ')%') ");
            strQuery.AppendLine("AND Audit.CompanyID = @CompanyId ");
            strQuery.AppendLine("INNER JOIN [User] as User2 ON User2.UserID = Audit.LoginID ");
            // Grouping by every non-aggregate column collapses repeated audit rows for the same
            // user, group, event and logger into one row, with MaxTimeStamp as the latest of their
            // timestamps.
            strQuery.AppendLine("GROUP BY [User].UserID, UserGroupGUID ,");
            strQuery.AppendLine("UserGroup.UserGroupName ,");
            strQuery.AppendLine("lnkUserUserGroup.User_ID, EventID ,[User].Username, User2.FullName ");

            DataSetToUse = new DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@CompanyId", companyId));

            //make do a get
            tableMapArray = new System.Collections.ArrayList();
            SelectString = strQuery.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "AuditUser"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Runs the same query as GetAuditUserAuditRecords, limited to audit rows whose TimeStamp
        /// lies in the given range.
        /// </summary>
        public DataSet GetAuditUserAuditRecordsByTimeSpan(DateTime dateFrom, DateTime dateTo, int companyId)
        {
            System.Text.StringBuilder strQuery = new System.Text.StringBuilder();

            strQuery.AppendLine("SELECT [User].UserID, UserGroupGUID ,");
            strQuery.AppendLine("UserGroup.UserGroupName, (SELECT MAX(Timestamp)) AS MaxTimeStamp ,");
            strQuery.AppendLine("lnkUserUserGroup.User_ID, EventID, [User].Username, User2.FullName ");
            strQuery.AppendLine("FROM [User]");
            strQuery.AppendLine("CROSS JOIN UserGroup");
            strQuery.AppendLine("LEFT OUTER JOIN lnkUserUserGroup ON lnkUserUserGroup.User_ID = [User].UserID\t");
            strQuery.AppendLine("INNER JOIN Audit ON Comment LIKE ('%' + CAST(UserGroup.UserGroupGUID as varchar(36))  + '%') ");
            strQuery.AppendLine("AND COMMENT LIKE ('%(' + CAST([User].UserID as varchar(10)) + ')%') ");
            // BETWEEN includes both ends, so a row stamped exactly at dateTo is kept. The line
            // break that AppendLine adds keeps "@DateTo" apart from the next AND.
            strQuery.AppendLine("AND Audit.TimeStamp BETWEEN @DateFrom AND @DateTo");
            strQuery.AppendLine("AND Audit.CompanyID = @CompanyId ");
            strQuery.AppendLine("INNER JOIN [User] as User2 ON User2.UserID = Audit.LoginID ");
            strQuery.AppendLine("GROUP BY [User].UserID, UserGroupGUID ,");
            strQuery.AppendLine("UserGroup.UserGroupName ,");
            strQuery.AppendLine("lnkUserUserGroup.User_ID, EventID ,[User].Username, User2.FullName ");

            DataSetToUse = new DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));
            selectParamsArrList.Add(new SqlParameter("@CompanyId", companyId));

            //make do a get
            tableMapArray = new System.Collections.ArrayList();
            SelectString = strQuery.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "AuditUser"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetAuthorizationRecords(int companyId)
        {
            System.Text.StringBuilder strQuery = new System.Text.StringBuilder();

            strQuery.AppendLine("SELECT * FROM AuthorizationAssignment WHERE BusinessId = @BusinessId");

            DataSetToUse = new DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessId", companyId));

            //make do a get
            tableMapArray = new System.Collections.ArrayList();
            SelectString = strQuery.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "AuthorizationAssignment"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetAuthorizationRecordsByTimeSpan(DateTime dateFrom, DateTime dateTo, int companyId)
        {
            System.Text.StringBuilder strQuery = new System.Text.StringBuilder();

            // Both bounds are inclusive. If dateFrom is later than dateTo, no row can match and
            // the returned table is empty.
            strQuery.AppendLine("SELECT * FROM AuthorizationAssignment WHERE BusinessId = @BusinessId AND DateAssigned >= @DateFrom AND DateAssigned <= @DateTo");

            DataSetToUse = new DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessId", companyId));
            selectParamsArrList.Add(new SqlParameter("@DateFrom", dateFrom));
            selectParamsArrList.Add(new SqlParameter("@DateTo", dateTo));

            //make do a get
            tableMapArray = new System.Collections.ArrayList();
            SelectString = strQuery.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "AuthorizationAssignment"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }
	}
}
