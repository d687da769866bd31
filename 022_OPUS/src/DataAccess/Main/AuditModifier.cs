/*
 * Writes rows to the AuthorizationAssignment table. Each method loads the inherited parameter
 * array, table map, command type and INSERT or UPDATE text, then calls SaveData. All of these must
 * be set before that call, because SaveData works from what is on the instance. Adding a row uses
 * the insert settings, and changing the active row for a user and group uses the update settings.
 * Handing over a caller's DataSet prepares both sets of settings at once.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class AuditModifier : OPUSModifier
	{
		public AuditModifier()
		{}

        /// <summary>
        /// Adds one assignment row and returns whatever SaveData returns. Every column value,
        /// including DateEnded and Active, comes from the caller.
        /// </summary>
        public int InsertAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId,
            string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId,
            DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            // The array holds exactly 13 parameters, one for each column in the INSERT below.
            // Adding a column means growing the array, the column list and the VALUES list
            // together, keeping them in the same order.
            insertParams = new SqlParameter[13];
            insertParams[0] = new SqlParameter("@AssignedToUserId", AssignedToUserId);
            insertParams[1] = new SqlParameter("@AssignedToUserName", AssignedToUserName);
            insertParams[2] = new SqlParameter("@AssignedByUserId", AssignedByUserId);
            insertParams[3] = new SqlParameter("@AssignedByUserName", AssignedByUserName);
            insertParams[4] = new SqlParameter("@UserGroupName", groupName);
            insertParams[5] = new SqlParameter("@UserGroupGUID", userGroupGuid);
            insertParams[6] = new SqlParameter("@EndedByUserName", EndedByUserName);
            insertParams[7] = new SqlParameter("@EndedbyUserId", EndedbyUserId);
            insertParams[8] = new SqlParameter("@DateAssigned", DateAssigned);
            insertParams[9] = new SqlParameter("@DateEnded", DateEnded);
            insertParams[10] = new SqlParameter("@EventId", EventId);
            insertParams[11] = new SqlParameter("@BusinessId", BusinessId);
            insertParams[12] = new SqlParameter("@Active", Active);
																 
            tableMapArray = new System.Collections.ArrayList();

            StringBuilder strQuery = new StringBuilder();

            // Some column names differ from the parameter names (AssignedToUser_Id against
            // @AssignedToUserId). The VALUES list pairs them by position, so both lists must stay
            // aligned.
            strQuery.AppendLine("INSERT INTO AuthorizationAssignment");
            strQuery.AppendLine("(");
	        strQuery.AppendLine("AssignedToUser_Id,AssignedToUserName,AssignedByUser_Id,");
	        strQuery.AppendLine("AssignedByUserName,UserGroupName,UserGroupGUID,");
	        strQuery.AppendLine("EndedByUserName,EndedbyUserId,DateAssigned,");
	        strQuery.AppendLine("DateEnded,EventId, BusinessId, Active");
            strQuery.AppendLine(")");
            strQuery.AppendLine(" VALUES "); 
            strQuery.AppendLine("(");
	        strQuery.AppendLine("@AssignedToUserId, @AssignedToUserName, @AssignedByUserId, "); 
	        strQuery.AppendLine("@AssignedByUserName, @UserGroupName, @UserGroupGUID, ");
	        strQuery.AppendLine("@EndedByUserName,  @EndedbyUserId, @DateAssigned, ");
            strQuery.AppendLine("@DateEnded, @EventId, @BusinessId, @Active");
	        strQuery.AppendLine(");");
			
            InsertString = strQuery.ToString();
			
            tableMapArray.Add(new DataTableMapping("Table", "AuthorizationAssignment"));
            CmdType = System.Data.CommandType.Text;
			
            return SaveData();
        }

        /// <summary>
        /// Changes the assignment that is currently active for one user and group, and returns
        /// SaveData's result. The parameter array has 10 entries, which cover every name the SQL
        /// below refers to.
        /// </summary>
        public int UpdateAuthorizationRecord(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId,
            string AssignedByUserName, string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId,
            DateTime DateAssigned, DateTime DateEnded, int EventId, int BusinessId, int Active)
        {
            updateParams = new SqlParameter[10];
            updateParams[0] = new SqlParameter("@AssignedToUserId", AssignedToUserId);
            updateParams[1] = new SqlParameter("@AssignedByUserId", AssignedByUserId);
            updateParams[2] = new SqlParameter("@UserGroupName", groupName);
            updateParams[3] = new SqlParameter("@UserGroupGUID", userGroupGuid);
            updateParams[4] = new SqlParameter("@EndedByUserName", EndedByUserName);
            updateParams[5] = new SqlParameter("@EndedbyUserId", EndedbyUserId);
            updateParams[6] = new SqlParameter("@DateEnded", DateEnded);
            updateParams[7] = new SqlParameter("@EventId", EventId);
            updateParams[8] = new SqlParameter("@BusinessId", BusinessId);
            updateParams[9] = new SqlParameter("@Active", Active);


            StringBuilder strQuery = new StringBuilder();

            strQuery.AppendLine("UPDATE AuthorizationAssignment");
            strQuery.AppendLine("SET");
	        // DateAssigned, the group GUID and the assigned-to and assigned-by columns are not in
	        // SET, so they keep the values written at insert.
	        strQuery.AppendLine("UserGroupName = @UserGroupName, EndedByUserName = @EndedByUserName, EndedbyUserId = @EndedbyUserId,");
	        strQuery.AppendLine("DateEnded = @DateEnded, EventId = @EventId, BusinessId = @BusinessId, Active = @Active");
            // Only rows with Active = 1 match. Setting @Active to 0 therefore takes the row out of
            // reach of later calls, and if no active row exists for the GUID and user, nothing is
            // changed.
            strQuery.AppendLine("WHERE UserGroupGUID = @UserGroupGUID AND AssignedToUser_Id = @AssignedToUserId AND Active = 1");


            UpdateString = strQuery.ToString();

            tableMapArray = new System.Collections.ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "AuthorizationAssignment"));
            CmdType = System.Data.CommandType.Text;
            return SaveData();
        }

        /// <summary>
        /// Prepares both an INSERT and an UPDATE for AuthorizationAssignment and passes the
        /// caller's DataSet to SaveData, which decides how they are applied. The method returns the
        /// DataSet created at its start, not dataSetToUpdate.
        /// </summary>
        public DataSet UpdateAuthorizationRecordToSource(int AssignedToUserId, string AssignedToUserName, int AssignedByUserId, string AssignedByUserName, 
            string groupName, Guid userGroupGuid, string EndedByUserName, int EndedbyUserId, DateTime DateAssigned, DateTime DateEnded, 
            int EventId, int BusinessId, int Active, DataSet dataSetToUpdate)
        {
            DataSet results = new DataSet();
            // Insert and update use separate arrays holding the same 13 values, so each command
            // has its own SqlParameter objects.
            insertParams = new SqlParameter[13];
            insertParams[0] = new SqlParameter("@AssignedToUserId", AssignedToUserId);
            insertParams[1] = new SqlParameter("@AssignedToUserName", AssignedToUserName);
            insertParams[2] = new SqlParameter("@AssignedByUserId", AssignedByUserId);
            insertParams[3] = new SqlParameter("@AssignedByUserName", AssignedByUserName);
            insertParams[4] = new SqlParameter("@UserGroupName", groupName);
            insertParams[5] = new SqlParameter("@UserGroupGUID", userGroupGuid);
            insertParams[6] = new SqlParameter("@EndedByUserName", EndedByUserName);
            insertParams[7] = new SqlParameter("@EndedbyUserId", EndedbyUserId);
            insertParams[8] = new SqlParameter("@DateAssigned", DateAssigned);
            insertParams[9] = new SqlParameter("@DateEnded", DateEnded);
            insertParams[10] = new SqlParameter("@EventId", EventId);
            insertParams[11] = new SqlParameter("@BusinessId", BusinessId);
            insertParams[12] = new SqlParameter("@Active", Active);

            updateParams = new SqlParameter[13];
            updateParams[0] = new SqlParameter("@AssignedToUserId", AssignedToUserId);
            updateParams[1] = new SqlParameter("@AssignedToUserName", AssignedToUserName);
            updateParams[2] = new SqlParameter("@AssignedByUserId", AssignedByUserId);
            updateParams[3] = new SqlParameter("@AssignedByUserName", AssignedByUserName);
            updateParams[4] = new SqlParameter("@UserGroupName", groupName);
            updateParams[5] = new SqlParameter("@UserGroupGUID", userGroupGuid);
            updateParams[6] = new SqlParameter("@EndedByUserName", EndedByUserName);
            updateParams[7] = new SqlParameter("@EndedbyUserId", EndedbyUserId);
            updateParams[8] = new SqlParameter("@DateAssigned", DateAssigned);
            updateParams[9] = new SqlParameter("@DateEnded", DateEnded);
            updateParams[10] = new SqlParameter("@EventId", EventId);
            updateParams[11] = new SqlParameter("@BusinessId", BusinessId);
            updateParams[12] = new SqlParameter("@Active", Active);

            tableMapArray = new System.Collections.ArrayList();

            StringBuilder strQueryI = new StringBuilder();

            strQueryI.AppendLine("INSERT INTO AuthorizationAssignment");
            strQueryI.AppendLine("(");
            strQueryI.AppendLine("AssignedToUser_Id,AssignedToUserName,AssignedByUser_Id,");
            strQueryI.AppendLine("AssignedByUserName,UserGroupName,UserGroupGUID,");
            strQueryI.AppendLine("EndedByUserName,EndedbyUserId,DateAssigned,");
            strQueryI.AppendLine("DateEnded,EventId, BusinessId, Active");
            strQueryI.AppendLine(")");
            strQueryI.AppendLine(" VALUES ");
            strQueryI.AppendLine("(");
            strQueryI.AppendLine("@AssignedToUserId, @AssignedToUserName, @AssignedByUserId, ");
            strQueryI.AppendLine("@AssignedByUserName, @UserGroupName, @UserGroupGUID, ");
            strQueryI.AppendLine("@EndedByUserName,  @EndedbyUserId, @DateAssigned, ");
            strQueryI.AppendLine("@DateEnded, @EventId, @BusinessId, @Active");
            strQueryI.AppendLine(");");

            StringBuilder strQueryU = new StringBuilder();

            // Unlike UpdateAuthorizationRecord, this UPDATE sets every column. The WHERE clause
            // still matches only the active row for the group GUID and assigned-to user, and those
            // two keys are set to the same values they are matched on.
            strQueryU.AppendLine("UPDATE AuthorizationAssignment");
            strQueryU.AppendLine("SET");
            strQueryU.AppendLine("AssignedToUser_Id = @AssignedToUserId, AssignedToUserName = @AssignedToUserName, AssignedByUser_Id = @AssignedByUserId,");
            strQueryU.AppendLine("AssignedByUserName = @AssignedByUserName, UserGroupName = @UserGroupName, UserGroupGUID = @UserGroupGUID,");
            strQueryU.AppendLine("EndedByUserName = @EndedByUserName, EndedbyUserId = @EndedbyUserId, DateAssigned = @DateAssigned,");
            strQueryU.AppendLine("DateEnded = @DateEnded, EventId = @EventId, BusinessId = @BusinessId, Active = @Active");
            strQueryU.AppendLine("WHERE UserGroupGUID = @UserGroupGUID AND AssignedToUser_Id = @AssignedToUserId AND Active = 1");

            InsertString = strQueryI.ToString();
            UpdateString = strQueryU.ToString();

            tableMapArray.Add(new DataTableMapping("Table", "AuthorizationAssignment"));
            CmdType = System.Data.CommandType.Text;

            // In ADO.NET, UpdateRowSource.OutputParameters copies a command's output parameter
            // values back into the row, and None copies nothing. Which command each of the three
            // settings applies to is decided inside SaveData.
            this.SaveData(dataSetToUpdate, UpdateRowSource.OutputParameters, UpdateRowSource.OutputParameters, UpdateRowSource.None);

            return results;
        }
	}
}
