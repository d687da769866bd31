/*
 * Saves announcement settings and their areas, CustomerHistory snapshots, and the PRIVILIXService
 * table, all through the OPUSModifier base class. Each public method except ClearPRIVILIXErrors
 * first fills the shared base fields (parameter arrays, InsertString, UpdateString, DeleteString,
 * CmdType, SourceTable) and then calls SaveData. Because these fields keep their values from one
 * call to the next, every method overwrites the ones it uses before saving.
 * SaveAnnouncementSettings does two saves in a row on one data set. The three history methods copy
 * a Patient and its two guardians with a single INSERT ... SELECT, and the service methods send
 * UPDATE batches that cover the whole table.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.Main;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Summary description for Table AnnouncementModifer. 
	/// </summary>
	public class AnnouncementModifier : OPUS.DataAccess.General.OPUSModifier
	{
		/// <summary>
		/// Constructor for AnnouncementModifer.
		/// </summary>
		public AnnouncementModifier ()
		{
		}

        /// <summary>
        /// Saves the AnnouncementSetting rows of the data set first, then reuses the same base
        /// fields to save its AnnouncementArea rows. The areas refer to a setting through
        /// AnnouncementSetting_ID, so the settings must be written first. isNorway decides whether
        /// the six extra area columns are written.
        /// </summary>
        public virtual DataSet SaveAnnouncementSettings(DataSet dataSet, bool isNorway)
        {
            // Each parameter is bound to the data set column of the same name, so its value comes
            // from the row being saved, not from a value set here.
            insertParams = new SqlParameter[3];

            insertParams[0] = new SqlParameter("@Company_ID", SqlDbType.Int, 4, "Company_ID");
            insertParams[1] = new SqlParameter("@UpdateTypes", SqlDbType.Int, 4, "UpdateTypes");
            insertParams[2] = new SqlParameter("@NewChildsToEmployee_ID", SqlDbType.Int, 4, "NewChildsToEmployee_ID");

            updateParams = new SqlParameter[3];

            updateParams[0] = new SqlParameter("@AnnouncementSettingID", SqlDbType.Int, 4, "AnnouncementSettingID");
            updateParams[1] = new SqlParameter("@UpdateTypes", SqlDbType.Int, 4, "UpdateTypes");
            updateParams[2] = new SqlParameter("@NewChildsToEmployee_ID", SqlDbType.Int, 4, "NewChildsToEmployee_ID");
            
            // The IF NOT EXISTS guard means a second row with the same Company_ID and
            // NewChildsToEmployee_ID is not inserted. ISNULL(…, 0) lets a NULL stored value match
            // a NULL parameter. For example, with a row for company 5 and a NULL child already
            // present, saving another such row inserts nothing.
            InsertString = "IF NOT EXISTS (SELECT 1 FROM AnnouncementSetting WHERE Company_ID = @Company_ID AND ISNULL(NewChildsToEmployee_ID, 0) = ISNULL(@NewChildsToEmployee_ID, 0)) INSERT INTO AnnouncementSetting (Company_ID, UpdateTypes, NewChildsToEmployee_ID) VALUES (@Company_ID, @UpdateTypes, @NewChildsToEmployee_ID); ";
            // The SELECT runs whether or not the insert happened and returns the matching row with
            // the lowest AnnouncementSettingID, so a new row and a duplicate both get back the
            // stored setting's values.
            InsertString += "SELECT * FROM AnnouncementSetting WHERE AnnouncementSettingID = (SELECT MIN(AnnouncementSettingID) FROM AnnouncementSetting WHERE Company_ID = @Company_ID AND ISNULL(NewChildsToEmployee_ID, 0) = ISNULL(@NewChildsToEmployee_ID, 0)) ";
            UpdateString = "UPDATE AnnouncementSetting SET UpdateTypes = @UpdateTypes, NewChildsToEmployee_ID = @NewChildsToEmployee_ID WHERE AnnouncementSettingID = @AnnouncementSettingID ";
            // No delete command is set for settings, and the delete source below is None.
            DeleteString = "";
            CmdType = CommandType.Text;
            SourceTable = "AnnouncementSetting";

            // FirstReturnedRecord is requested for inserts and updates so that the values of the
            // row returned by the SELECT above can be copied back into the saved DataRow.
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // From here on, every base field is replaced for the AnnouncementArea table. Anything
            // left over from the settings save would otherwise be sent against the wrong table.
            List<SqlParameter> inParams = new List<SqlParameter>
            {
                new SqlParameter("@AnnouncementSetting_ID", SqlDbType.Int, 4, "AnnouncementSetting_ID"),
			    new SqlParameter("@AreaType", SqlDbType.Int, 4, "AreaType"),
                new SqlParameter("@Area", SqlDbType.NVarChar, 20, "Area")
            };
            // SqlClient binds text-command parameters by name, so the extra parameters can simply
            // be appended and do not need to follow column order.
            if (isNorway)
            {
                inParams.AddRange(new SqlParameter[] {
                    new SqlParameter("@FromAge", SqlDbType.Int, 4, "FromAge"),
                    new SqlParameter("@ToAge", SqlDbType.Int, 4, "ToAge"),
                    new SqlParameter("@LastNameStartsWithFrom", SqlDbType.NVarChar, 1, "LastNameStartsWithFrom"),
                    new SqlParameter("@LastNameStartsWithTo", SqlDbType.NVarChar, 1, "LastNameStartsWithTo"),
                    new SqlParameter("@Description", SqlDbType.NVarChar, 50, "Description"),
                    new SqlParameter("@NewChildsToEmployee_ID", SqlDbType.Int, 4, "NewChildsToEmployee_ID")
                });
            }
            // Without isNorway there are three insert parameters. With it there are nine, which
            // match the nine column names built below.
            insertParams = inParams.ToArray();

            List<SqlParameter> upParams = new List<SqlParameter>
            {
                new SqlParameter("@AnnouncementAreaID", SqlDbType.Int, 4, "AnnouncementAreaID"),
                new SqlParameter("@AnnouncementSetting_ID", SqlDbType.Int, 4, "AnnouncementSetting_ID"),
                new SqlParameter("@Area", SqlDbType.NVarChar, 20, "Area")
            };
            if (isNorway)
            {
                upParams.AddRange(new SqlParameter[] {
                    new SqlParameter("@FromAge", SqlDbType.Int, 4, "FromAge"),
                    new SqlParameter("@ToAge", SqlDbType.Int, 4, "ToAge"),
                    new SqlParameter("@LastNameStartsWithFrom", SqlDbType.NVarChar, 1, "LastNameStartsWithFrom"),
                    new SqlParameter("@LastNameStartsWithTo", SqlDbType.NVarChar, 1, "LastNameStartsWithTo"),
                    new SqlParameter("@Description", SqlDbType.NVarChar, 50, "Description"),
                    new SqlParameter("@NewChildsToEmployee_ID", SqlDbType.Int, 4, "NewChildsToEmployee_ID")
                });
            }
            updateParams = upParams.ToArray();

            // Rows are deleted only by their key, so a deleted row needs only AnnouncementAreaID.
            deleteParams = new SqlParameter[] {
				new SqlParameter("@AnnouncementAreaID", SqlDbType.Int, 4, "AnnouncementAreaID")
			};


            StringBuilder sql = new StringBuilder();
            sql.Append("INSERT INTO AnnouncementArea \n");
            sql.Append("            (AnnouncementSetting_ID, \n");
            // These column names must stay paired with the placeholders appended under the same
            // flag in the VALUES list below. For example, FromAge is the second column and
            // @FromAge the second value.
            if (isNorway)
            {
                sql.Append("             FromAge, \n ");
                sql.Append("             ToAge, \n");
                sql.Append("             LastNameStartsWithFrom, \n");
                sql.Append("             LastNameStartsWithTo, \n");
                sql.Append("             Description, \n");
                sql.Append("             NewChildsToEmployee_ID, \n");
            }
            sql.Append("             AreaType, \n");
            sql.Append("             Area) \n");
            sql.Append("VALUES      (@AnnouncementSetting_ID, \n");
            if (isNorway)
            {
                sql.Append("             @FromAge, \n");
                sql.Append("             @ToAge, \n");
                sql.Append("             @LastNameStartsWithFrom, \n");
                sql.Append("             @LastNameStartsWithTo, \n");
                sql.Append("             @Description, \n");
                sql.Append("             @NewChildsToEmployee_ID, \n");
            }
            sql.Append("             @AreaType, \n");
            sql.Append("             @Area) \n");
            sql.Append(" \n");
            

            StringBuilder sql1 = new StringBuilder();

            // The update sets AnnouncementSetting_ID and Area. The isNorway part adds the six
            // extra columns before the WHERE clause.
            sql1.Append("UPDATE AnnouncementArea SET AnnouncementSetting_ID = @AnnouncementSetting_ID, Area = @Area ");

            if (isNorway)
            {
                sql1.Append(", FromAge = @FromAge, ToAge = @ToAge, LastNameStartsWithFrom = @LastNameStartsWithFrom \n");
                sql1.Append(", LastNameStartsWithTo = @LastNameStartsWithTo, Description = @Description, NewChildsToEmployee_ID = @NewChildsToEmployee_ID ");
            }

            sql1.Append("WHERE AnnouncementAreaID = @AnnouncementAreaID");
            
            sql1.Append(" \n");

            StringBuilder sql2 = new StringBuilder();
            sql2.Append("DELETE FROM AnnouncementArea \n");
            sql2.Append("WHERE  AnnouncementAreaID = @AnnouncementAreaID ");
            sql2.Append(" \n");

            // All three strings are put in place together, so SaveData sees a complete set of
            // commands for AnnouncementArea.
            InsertString = sql.ToString();
            UpdateString = sql1.ToString();
            DeleteString = sql2.ToString();

            CmdType = CommandType.Text;
            SourceTable = "AnnouncementArea";
            // Nothing in this class sets Timeout back afterwards, so later saves through the same
            // instance keep this value.
            Timeout = 0;
            
            // This overload is called without row-source arguments, unlike the settings save
            // above.
            SaveData(dataSet);

            
            // Once both tables are written, every row is marked unchanged. Saving the returned
            // data set again therefore sends nothing until rows are edited.
            dataSet.AcceptChanges();

            return dataSet;
        }

        /// <summary>
        /// Copies the current Patient row and its guardians into a new CustomerHistory row stamped
        /// with GetDate(). A null userID is stored as DBNull.
        /// </summary>
        public virtual int SaveCustomerHistoryOriginalData(int actorID, int? userID)
        {
            insertParams = new SqlParameter[]
                               {
                               new SqlParameter("@ActorID", actorID),
                               new SqlParameter("@UserID", (((object) userID) ?? DBNull.Value))
                               };

            string extraFields = "";
            string extraValues = "";

            // extraFields and extraValues grow in step, and each name is paired with the value at
            // the same position. For example, FreeCardDate is filled from
            // Patient.FreePrescriptionCardDate.
            extraFields += ", HealthGroup, School_ID";
            extraValues += ", Patient.HealthGroup, Patient.School_ID";

            extraFields += ", ImportedFromPRIVILIX, SchoolDistrictDescription, SchoolDistrictArea, FreeCardDate, ParentalResponsibilityType";
            extraValues += ", Patient.ImportedFromPRIVILIX, Patient.SchoolDistrictDescription, Patient.SchoolDistrictArea, Patient.FreePrescriptionCardDate, Patient.ParentalResponsibilityType";

            extraFields += ", Guardian1ParentRole, Guardian2ParentRole, Guardian1ParentalResponsibility, Guardian2ParentalResponsibility";
            extraValues += ", G1.ParentRole, G2.ParentRole, G1.ParentalResponsibility, G2.ParentalResponsibility";
			
            // The LEFT JOINs pick guardians with GuardianType 1 and 2. When a guardian is missing,
            // its columns are inserted as NULL. When no Patient has the given ActorID, the SELECT
            // returns nothing and no history row is added.
            InsertString = @"
INSERT INTO CustomerHistory (Customer_ID, PersonalNo, FirstName, LastName, Address1, Address2, PostalCode, City, RegDate, [User_ID], HaveNBActor,
    AnaesthesiaWanted, RegDeceased, RegQuitted, RegMoved, SMS, PhoneHome, PhoneWork, PhoneFax, PhoneMobile, EconomicResp_ID, ShowPhone_ID,
    RespEmployee_ID, RespBusiness_ID, CompanyName, ConsentToMarketing,
    Guardian1Actor_ID, Guardian1PersonalNo, Guardian1FirstName, Guardian1LastName, Guardian1Address1, Guardian1Address2, Guardian1City, Guardian1PostalCode, Guardian1PhoneHome, Guardian1PhoneWork, Guardian1PhoneMobile, Guardian1HasAccess,
    Guardian2Actor_ID, Guardian2PersonalNo, Guardian2FirstName, Guardian2LastName, Guardian2Address1, Guardian2Address2, Guardian2City, Guardian2PostalCode, Guardian2PhoneHome, Guardian2PhoneWork, Guardian2PhoneMobile, Guardian2HasAccess,
    Active, Email, Guardian1Email, Guardian2Email, Guardian1SMS, Guardian2SMS" + extraFields + @")
SELECT Patient.ActorID, Patient.DisplayedPersonalNo, Patient.FirstName, Patient.LastName, Patient.Address1, Patient.Address2, Patient.PostalCode, Patient.City, GetDate(), @UserID, Patient.HaveNBActor,
    Patient.AnaesthesiaWanted, Patient.RegDeceased, Patient.RegQuitted, Patient.RegMoved, Patient.SMS, Patient.Home, Patient.Work, Patient.Fax, Patient.Mobile, Patient.EconomicResp_ID, Patient.ShowPhone_ID,
    Patient.RespEmployee_ID, Patient.RespBusiness_ID, Patient.CompanyName, Patient.ConsentToMarketing,
    G1.ActorID, G1.DisplayedPersonalNo, G1.FirstName, G1.LastName, G1.Address1, G1.Address2, G1.City, G1.PostalCode, G1.Home, G1.Work, G1.Mobile, G1.GuardianAccess,
    G2.ActorID, G2.DisplayedPersonalNo, G2.FirstName, G2.LastName, G2.Address1, G2.Address2, G2.City, G2.PostalCode, G2.Home, G2.Work, G2.Mobile, G2.GuardianAccess,
    Patient.Active, Patient.Email, G1.Email, G2.Email, G1.GuardianSMS, G2.GuardianSMS" + extraValues + @"
FROM Patient
LEFT JOIN Guardian AS G1 ON Patient.ActorID = G1.Patient_ID AND G1.GuardianType = 1
LEFT JOIN Guardian AS G2 ON Patient.ActorID = G2.Patient_ID AND G2.GuardianType = 2
WHERE Patient.ActorID = @ActorID";
            
			// Only the insert command is used, so update and delete are cleared to avoid leftovers
			// from earlier calls.
			UpdateString = "";
            DeleteString = "";
            CmdType = CommandType.Text;
            SourceTable = "CustomerHistory";

            // The insert takes its values from @ActorID and @UserID only, so the parameterless
            // SaveData overload is used and no data set is involved.
            return this.SaveData();
        }

        /// <summary>
        /// Same snapshot as SaveCustomerHistoryOriginalData but with fewer columns:
        /// ConsentToMarketing, the guardian access flags and the PRIVILIX, school-district,
        /// free-card columns are not copied. userID here is not nullable.
        /// </summary>
        public virtual int SaveCustomerHistoryModifiedData(int actorID, int userID)
        {
            insertParams = new SqlParameter[]
                               {
                               new SqlParameter("@ActorID", actorID),
                               new SqlParameter("@UserID", userID)
                               };

            string extraFields = "";
            string extraValues = "";

            extraFields += ", HealthGroup, School_ID";
            extraValues += ", Patient.HealthGroup, Patient.School_ID";

            extraFields += ", ParentalResponsibilityType";
            extraValues += ", Patient.ParentalResponsibilityType";

            extraFields += ", Guardian1ParentRole, Guardian2ParentRole, Guardian1ParentalResponsibility, Guardian2ParentalResponsibility";
            extraValues += ", G1.ParentRole, G2.ParentRole, G1.ParentalResponsibility, G2.ParentalResponsibility";

            // The column list and SELECT list must keep the same order. Any column added to one
            // needs its value at the same place in the other.
            InsertString = @"
INSERT INTO CustomerHistory (Customer_ID, PersonalNo, FirstName, LastName, Address1, Address2, PostalCode, City, RegDate, [User_ID], HaveNBActor,
    AnaesthesiaWanted, RegDeceased, RegQuitted, RegMoved, SMS, PhoneHome, PhoneWork, PhoneFax, PhoneMobile, EconomicResp_ID, ShowPhone_ID,
    RespEmployee_ID, RespBusiness_ID, CompanyName,
    Guardian1Actor_ID, Guardian1PersonalNo, Guardian1FirstName, Guardian1LastName, Guardian1Address1, Guardian1Address2, Guardian1City, Guardian1PostalCode, Guardian1PhoneHome, Guardian1PhoneWork, Guardian1PhoneMobile,
    Guardian2Actor_ID, Guardian2PersonalNo, Guardian2FirstName, Guardian2LastName, Guardian2Address1, Guardian2Address2, Guardian2City, Guardian2PostalCode, Guardian2PhoneHome, Guardian2PhoneWork, Guardian2PhoneMobile,
    Active, Email, Guardian1Email, Guardian2Email, Guardian1SMS, Guardian2SMS" + extraFields + @")
SELECT Patient.ActorID, Patient.DisplayedPersonalNo, Patient.FirstName, Patient.LastName, Patient.Address1, Patient.Address2, Patient.PostalCode, Patient.City, GetDate(), @UserID, Patient.HaveNBActor,
    Patient.AnaesthesiaWanted, Patient.RegDeceased, Patient.RegQuitted, Patient.RegMoved, Patient.SMS, Patient.Home, Patient.Work, Patient.Fax, Patient.Mobile, Patient.EconomicResp_ID, Patient.ShowPhone_ID,
    Patient.RespEmployee_ID, Patient.RespBusiness_ID, Patient.CompanyName,
    G1.ActorID, G1.DisplayedPersonalNo, G1.FirstName, G1.LastName, G1.Address1, G1.Address2, G1.City, G1.PostalCode, G1.Home, G1.Work, G1.Mobile,
    G2.ActorID, G2.DisplayedPersonalNo, G2.FirstName, G2.LastName, G2.Address1, G2.Address2, G2.City, G2.PostalCode, G2.Home, G2.Work, G2.Mobile,
    Patient.Active, Patient.Email, G1.Email, G2.Email, G1.GuardianSMS, G2.GuardianSMS" + extraValues + @"
FROM Patient
LEFT JOIN Guardian AS G1 ON Patient.ActorID = G1.Patient_ID AND G1.GuardianType = 1
LEFT JOIN Guardian AS G2 ON Patient.ActorID = G2.Patient_ID AND G2.GuardianType = 2
WHERE Patient.ActorID = @ActorID";
            
			UpdateString = "";
            DeleteString = "";
            CmdType = CommandType.Text;
            SourceTable = "CustomerHistory";

            return this.SaveData();
        }

        /// <summary>
        /// Records a snapshot tied to an announcement. AnnouncementID goes into Announcement_ID,
        /// and RegDate comes from Patient.RevDate instead of the current time.
        /// </summary>
        public virtual int SaveCustomerHistoryAnnouncement(int actorID, int userID, int AnnouncementID)
        {
            insertParams = new SqlParameter[]
                               {
                               new SqlParameter("@ActorID", actorID),
                               new SqlParameter("@UserID", userID),
                               new SqlParameter("@AnnouncementID", AnnouncementID)
                               };

            string extraFields = "";
            string extraValues = "";

            extraFields += ", HealthGroup, School_ID";
            extraValues += ", Patient.HealthGroup, Patient.School_ID";

            extraFields += ", ParentalResponsibilityType";
            extraValues += ", Patient.ParentalResponsibilityType";

            extraFields += ", Guardian1ParentRole, Guardian2ParentRole, Guardian1ParentalResponsibility, Guardian2ParentalResponsibility";
            extraValues += ", G1.ParentRole, G2.ParentRole, G1.ParentalResponsibility, G2.ParentalResponsibility";

            // Unlike the other two snapshots, this one does not copy Active or the RespEmployee,
            // RespBusiness and CompanyName columns.
            InsertString = @"
INSERT INTO CustomerHistory (Announcement_ID, Customer_ID, PersonalNo, FirstName, LastName, Address1, Address2, PostalCode, City, RegDate, [User_ID], HaveNBActor,
    AnaesthesiaWanted, RegDeceased, RegQuitted, RegMoved, SMS, PhoneHome, PhoneWork, PhoneFax, PhoneMobile, EconomicResp_ID, ShowPhone_ID,
    Guardian1Actor_ID, Guardian1PersonalNo, Guardian1FirstName, Guardian1LastName, Guardian1Address1, Guardian1Address2, Guardian1City, Guardian1PostalCode, Guardian1PhoneHome, Guardian1PhoneWork, Guardian1PhoneMobile,
    Guardian2Actor_ID, Guardian2PersonalNo, Guardian2FirstName, Guardian2LastName, Guardian2Address1, Guardian2Address2, Guardian2City, Guardian2PostalCode, Guardian2PhoneHome, Guardian2PhoneWork, Guardian2PhoneMobile,
    Email, Guardian1Email, Guardian2Email, Guardian1SMS, Guardian2SMS" + extraFields + @")
SELECT @AnnouncementID, Patient.ActorID, Patient.DisplayedPersonalNo, Patient.FirstName, Patient.LastName, Patient.Address1, Patient.Address2, Patient.PostalCode, Patient.City, Patient.RevDate, @UserID, Patient.HaveNBActor,
    Patient.AnaesthesiaWanted, Patient.RegDeceased, Patient.RegQuitted, Patient.RegMoved, Patient.SMS, Patient.Home, Patient.Work, Patient.Fax, Patient.Mobile, Patient.EconomicResp_ID, Patient.ShowPhone_ID,
    G1.ActorID, G1.DisplayedPersonalNo, G1.FirstName, G1.LastName, G1.Address1, G1.Address2, G1.City, G1.PostalCode, G1.Home, G1.Work, G1.Mobile,
    G2.ActorID, G2.DisplayedPersonalNo, G2.FirstName, G2.LastName, G2.Address1, G2.Address2, G2.City, G2.PostalCode, G2.Home, G2.Work, G2.Mobile,
    Patient.Email, G1.Email, G2.Email, G1.GuardianSMS, G2.GuardianSMS" + extraValues + @"
FROM Patient
LEFT JOIN Guardian AS G1 ON Patient.ActorID = G1.Patient_ID AND G1.GuardianType = 1
LEFT JOIN Guardian AS G2 ON Patient.ActorID = G2.Patient_ID AND G2.GuardianType = 2
WHERE Patient.ActorID = @ActorID";
            
			UpdateString = "";
            DeleteString = "";
            CmdType = CommandType.Text;
            SourceTable = "CustomerHistory";

            return this.SaveData();
        }

        /// <summary>
        /// Keeps a single PRIVILIXService row holding the registry sync schedule and filters. The row is
        /// created on first use so that the updates below have something to change.
        /// </summary>
        public virtual void UpdatePRIVILIXService(bool onOff, int scheduledDays, DateTime scheduledTime,
            bool enableFullSync, bool importNewPatients, bool autoDeleteGuardians, bool allAges, short minAge, short maxAge)
        {
            // The parameters carry direct values, not column bindings, because the batch below
            // does not read a data set.
            updateParams = new SqlParameter[]
            {
                new SqlParameter("@PRIVILIXAutomaticMode", onOff),
                new SqlParameter("@ScheduledDays", scheduledDays),
                new SqlParameter("@ScheduledTime", scheduledTime),
                new SqlParameter("@EnableFullSync", enableFullSync),
                new SqlParameter("@ImportNewPatients", importNewPatients),
                new SqlParameter("@AutoDeleteGuardians", autoDeleteGuardians),
                new SqlParameter("@AllAges", allAges),
                new SqlParameter("@MinAge", minAge),
                new SqlParameter("@MaxAge", maxAge)
            };

            StringBuilder sql = new StringBuilder();
            // The final UPDATE has no row to change in an empty table, so a row is created first
            // when the table is empty.
            sql.AppendLine("IF ((SELECT COUNT(*) FROM PRIVILIXService) < 1)");
            sql.AppendLine("BEGIN");
            sql.AppendLine("    INSERT INTO PRIVILIXService (PRIVILIXServiceID) VALUES (23)");
            sql.AppendLine("END");
            // The FullSyncDate clears run before the settings update, so they test the flags
            // already stored, not the new ones. For example, a row stored with EnableFullSync 0
            // loses its FullSyncDate even if enableFullSync is now true.
            sql.AppendLine("UPDATE PRIVILIXService SET FullSyncDate = NULL WHERE EnableFullSync = 0 ");
            // This clear is added only when the new importNewPatients is true. It affects rows
            // whose stored flags had full sync on and import off.
            if (importNewPatients)
            {
                sql.AppendLine("UPDATE PRIVILIXService SET FullSyncDate = NULL WHERE EnableFullSync = 1 AND ImportNewPatients = 0 ");
            }
            // There is no WHERE clause, so every PRIVILIXService row gets the same settings.
            sql.AppendLine("UPDATE PRIVILIXService SET PRIVILIXAutomaticMode = @PRIVILIXAutomaticMode, ScheduledDays = @ScheduledDays, ScheduledTime = @ScheduledTime, EnableFullSync = @EnableFullSync, ImportNewPatients = @ImportNewPatients, AutoDeleteGuardians = @AutoDeleteGuardians, AllAges = @AllAges, MinAge = @MinAge, MaxAge = @MaxAge");

            // The whole batch goes in UpdateString, and InsertString and DeleteString are emptied
            // so nothing from an earlier call runs.
            this.InsertString = "";
            this.UpdateString = sql.ToString();
            this.DeleteString = "";

            this.CmdType = CommandType.Text;
            this.SourceTable = "PRIVILIXService";

            this.SaveData();
        }

        public virtual void TriggerPRIVILIXFullSync()
        {
            this.InsertString = "";
            // Every row gets the current time and FullSyncNow 1, because the statement has no
            // WHERE clause.
            this.UpdateString = "UPDATE PRIVILIXService SET FullSyncDate = GETDATE(), FullSyncNow = 1; ";
            this.DeleteString = "";

            this.CmdType = CommandType.Text;
            this.SourceTable = "PRIVILIXService";

            this.SaveData();
        }

        public virtual void ResetPRIVILIXFullSync()
        {
            this.InsertString = "";
            // Clears the flag set by TriggerPRIVILIXFullSync on every row and leaves FullSyncDate
            // as it is.
            this.UpdateString = "UPDATE PRIVILIXService SET FullSyncNow = 0; ";
            this.DeleteString = "";

            this.CmdType = CommandType.Text;
            this.SourceTable = "PRIVILIXService";

            this.SaveData();
        }

        public void ClearPRIVILIXErrors()
        {
            // Removes every PRIVILIXServiceError row. It goes straight to DatabaseFactory with no
            // parameters, so the shared command fields of this instance are left untouched.
            const string sql = @"DELETE FROM PRIVILIXServiceError; ";
            DatabaseFactory.ExecuteNonQueryNoTrans(sql, null);
        }

	}

}
