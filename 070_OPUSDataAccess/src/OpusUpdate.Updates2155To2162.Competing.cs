// earlier copies of the steps 2155-2162: the later copies build in OpusUpdate.Updates2147To2161 and OpusUpdate.Update2162
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.Main.MainUpdates;
using OPUS.DataAccess.UpdateUtils;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
		/// <summary>
		/// These update steps turn on predefined permission entities and settings, add
		/// external-user columns and a password history table, delete unused booking categories and
		/// rewrite stored permission values. Predefined rows go through DM.UpdatePreDefValue, with
		/// the source table looked up by name in DM.DB.PreDefinedDataTables and the row keyed by an
		/// enum value cast to int. Raw SQL is built in a StringBuilder and run through
		/// MSSQLDM.ExecuteSQL. Schema objects are created only after DM.ObjectExist reports them
		/// missing, while the SQL inserts and updates carry no such check.
		/// </summary>
		[OpusDB(2160, OpusAppVer.Opus71, 2160, OPUS.Main.OpusBuild.General)]
		public void Update2160()
		{
			StringBuilder cmd = new StringBuilder();
			
			// An inactive category is deleted only when no base booking refers to it. The subquery
			// leaves out NULLs because NOT IN against a list that holds a NULL is never true,
			// which would delete nothing.
			cmd.Append("DELETE FROM BookingCategory \n");
			cmd.Append("WHERE  Active = 0 \n");
			cmd.Append("       AND NOT BookingCategoryGUID IN (SELECT DISTINCT BookingCategory_GUID \n");
			cmd.Append("                                       FROM   BaseBookingObject \n");
			cmd.Append("                                       WHERE  NOT BookingCategory_GUID IS NULL) ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}
		[OpusDB(2162, OpusAppVer.Opus71, 2162, OPUS.Main.OpusBuild.General)]
		public void Update2162()
		{
		}
		[OpusDB(2155, OpusAppVer.Opus71, 2155, OPUS.Main.OpusBuild.General)]
		public void Update2155()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eksjukvard_registrering, true);

			StringBuilder cmd = new StringBuilder();
			// The ExternalService row is inserted ahead of the RegExternalService row that refers
			// to it by the same GUID, and both go in one batch.
			cmd.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
			cmd.AppendLine("VALUES ('82326835-87BC-4624-9557-83DE67C069D6','Barn 2011',8,0,5,'https://journal.example/JournalDataService/Service.svc','Barn 2011 WebService')");
			cmd.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL, Active)");
			cmd.AppendLine("VALUES ('9894CB25-713D-440C-AE7C-043796DF0241','82326835-87BC-4624-9557-83DE67C069D6',NULL,NULL,NULL,'https://journal.example/JournalDataService/Service.svc',1)");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}
		[OpusDB(2156, OpusAppVer.Opus71, 2156, OPUS.Main.OpusBuild.General)]
		public void Update2156()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ExternalUser_MaxFailLogins, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ExternalUser_MaxLoginTime, true);

			if (!DM.ObjectExist(ObjectType.Column, "ExternalUser", "FailedLogins")) {
				// Only a missing column is created, so a repeated run leaves an existing
				// FailedLogins column alone.
				DM.CreateField("ExternalUser", "FailedLogins");
			}
		}
		[OpusDB(2157, OpusAppVer.Opus71, 2157, OPUS.Main.OpusBuild.General)]
		public void Update2157()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BarnAtgard, true);
		}
		[OpusDB(2158, OpusAppVer.Opus71, 2158, OPUS.Main.OpusBuild.General)]
		public void Update2158()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.PacsPermissions, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Pacs, true);
		}
		[OpusDB(2159, OpusAppVer.Opus71, 2159, OPUS.Main.OpusBuild.General)]
		public void Update2159()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ExternalUser_PassMinLength, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ExternalUser_PasswordPattern, true);

			//IHP
			if (!DM.ObjectExist(ObjectType.Table, "PasswordHistory", "PasswordHistory")) {
				DM.CreateTable("PasswordHistory");

			}

			// Both external-user procedures are recreated after PasswordHistory is known to exist.
			DM.CreateSP("UpdateExternalUser");
			DM.CreateSP("InsertExternalUser");

			//populate password history
			StringBuilder cmd = new StringBuilder();
			// Every current external user's password is copied into the history with one fixed
			// registration date. The insert has no existence check, so each run adds one more row
			// per user.
			cmd.Append("INSERT INTO PasswordHistory \n");
			cmd.Append("            (ExternalUser_ID, \n");
			cmd.Append("             Password, \n");
			cmd.Append("             RegDate) \n");
			cmd.Append("SELECT ExternalUserID, \n");
			cmd.Append("       Password, \n");
			cmd.Append("       '2000-01-01' \n");
			cmd.Append("FROM   ExternalUser ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}
		[OpusDB(2161, OpusAppVer.Opus71, 2161, OPUS.Main.OpusBuild.General)]
		public void Update2161()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakroView, true);

			StringBuilder cmd = new StringBuilder();
			// Two passes run on entity 101: first 0 becomes 64, then 32 becomes 192. The old and
			// new values don't overlap, so a row changed by the first pass is never matched by the
			// second.
			cmd.Append("UPDATE Permission \n");
			cmd.Append("SET    Permission = 64 \n");
			cmd.Append("WHERE  Permission = 0 \n");
			cmd.Append("       AND PermissionEntity_ID = 101");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());

			cmd = new StringBuilder();
			cmd.Append(" \n");
			cmd.Append("UPDATE Permission \n");
			cmd.Append("SET    Permission = 192 \n");
			cmd.Append("WHERE  Permission = 32 \n");
			cmd.Append("       AND PermissionEntity_ID = 101 ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());

			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TreatmentMakroView0, true);
		}
    }
}
