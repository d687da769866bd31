/*
 * Holds numbered database updates, each a public method tagged with an OpusDB attribute whose
 * first and third arguments repeat the number in the method name. Each update with a body runs raw
 * SQL through MSSQLDM.ExecuteSQL or calls DM helpers. Those helpers register predefined values,
 * create stored procedures and tables, add columns and check whether a database object exists.
 * Methods are not laid out in numeric order: 2160 and 2161 come before 2159 down to 2155. Several
 * updates guard a create with DM.ObjectExist, so rerunning them skips objects that already exist.
 */
using OPUS.Main;
using System.Text;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Private database support class executes DDL updates.
    /// </summary>
    partial class OpusUpdate
    {

        #region Updates

        /// <summary>
        /// Changed datatype of column RegDate in table CustomerHistory to datetime 
        /// </summary>
        [OpusDB(2147, OpusAppVer.Opus71, 2147, OPUS.Main.OpusBuild.General)]
        public void Update2147()
        {
            // SQL Server converts the existing values of the column to DATETIME in place, and the
            // statement fails if any stored value cannot be converted.
            MSSQLDM.ExecuteSQL("ALTER TABLE CustomerHistory ALTER COLUMN Regdate DATETIME ");
        }

        /// <summary>
        ///  Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2148, OpusAppVer.Opus71, 2148, OPUS.Main.OpusBuild.General)]
        public void Update2148()
        {
            // Passes only the procedure name to DM.CreateSP; updates 2149 and 2153 make the
            // identical call, so each of those numbers issues the same procedure again.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2149, OpusAppVer.Opus71, 2149, OPUS.Main.OpusBuild.General)]
        public void Update2149()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }



        [OpusDB(2150, OpusAppVer.Opus71, 2150, OPUS.Main.OpusBuild.General)]
        public void Update2150()
        {
        }

        [OpusDB(2151, OpusAppVer.Opus71, 2151, OPUS.Main.OpusBuild.General)]
        public void Update2151()
        {
        }

        [OpusDB(2152, OpusAppVer.Opus71, 2152, OPUS.Main.OpusBuild.General)]
        public void Update2152()
        {
        }

        /// <summary>
        ///  Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2153, OpusAppVer.Opus71, 2153, OPUS.Main.OpusBuild.General)]
        public void Update2153()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        [OpusDB(2154, OpusAppVer.Opus71, 2154, OPUS.Main.OpusBuild.General)]
        public void Update2154()
        {
        }






        /// <summary>
        /// Deletes inactive booking categories that are not in use.
        /// </summary>
        [OpusDB(2160, OpusAppVer.Opus71, 2160, OPUS.Main.OpusBuild.General)]
        public void Update2160()
        {
            // Built as one statement: delete each inactive category whose GUID is not referenced
            // by any BaseBookingObject row.
            StringBuilder sb = new StringBuilder();
            sb.Append("DELETE FROM BookingCategory \n");
            sb.Append("WHERE  Active = 0 \n");
            sb.Append("       AND NOT BookingCategoryGUID IN (SELECT DISTINCT BookingCategory_GUID \n");
            sb.Append("                                       FROM   BaseBookingObject \n");
            // The IS NULL filter matters: if the subquery returned a NULL, NOT IN would evaluate
            // to unknown for every row and nothing would be deleted.
            sb.Append("                                       WHERE  NOT BookingCategory_GUID IS NULL) ");

            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        #endregion

        /// <summary>
        /// Permissions for ProjectLight changed. ProjectLight form entity added. Removed retrive, change, remove from ProjectLight list
        /// </summary>
        [OpusDB(2161, OpusAppVer.Opus71, 2161, OPUS.Main.OpusBuild.General)]
        public void Update2161()
        {
            // Registers the ProjectLightList permission entity first, then rewrites the stored
            // permission values, then registers ProjectLightForm last.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntity], (int)OPUS.Main.Entity.ProjectLightList, true);

            // On PermissionEntity_ID 101, rows holding 0 become 64, and the next statement turns
            // rows holding 32 into 192 (bits 128 and 64, with bit 32 cleared). Neither statement
            // matches the other's output, so running them in either order gives the same result.
            StringBuilder sb = new StringBuilder();
            sb.Append("UPDATE Permission \n");
            sb.Append("SET    Permission = 64 \n");
            sb.Append("WHERE  Permission = 0 \n");
            sb.Append("       AND PermissionEntity_ID = 101");

            MSSQLDM.ExecuteSQL(sb.ToString());

            // A fresh builder keeps the first statement's text out of the second; the leading line
            // is only whitespace.
            sb = new StringBuilder();
            sb.Append(" \n");
            sb.Append("UPDATE Permission \n");
            sb.Append("SET    Permission = 192 \n");
            sb.Append("WHERE  Permission = 32 \n");
            sb.Append("       AND PermissionEntity_ID = 101 ");

            MSSQLDM.ExecuteSQL(sb.ToString());

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntity], (int)OPUS.Main.Entity.ProjectLightForm, true);
        }

        /// <summary>
        /// New parameters added for HTML used in WSPortal.
        /// </summary>
        [OpusDB(2159, OpusAppVer.Opus71, 2159, OPUS.Main.OpusBuild.General)]
        public void Update2159()
        {
            // Registers the two new setting rows for the confirmation email subject and body.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.Setting], (int)SettingID.ExtWebConfirmEmailSubject, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.Setting], (int)SettingID.ExtWebConfirmEmailBody, true);

            // The table is created only when it is absent, so running this update again does not
            // fail on an existing PasswordHistory.
            if (!DM.ObjectExist(ObjectType.Table, StandardTables.PasswordHistory, StandardTables.PasswordHistory))
                DM.CreateTable(StandardTables.PasswordHistory);

            // Both procedures are created after the PasswordHistory check and create above.
            DM.CreateSP("UpdateExternalUser");
            DM.CreateSP("InsertExternalUser");

            // Seeds the history with each external user's current Password, using the fixed
            // RegDate '2000-01-01'. There is no existence check, so each run adds one row per
            // ExternalUser.
            StringBuilder sb = new StringBuilder();
            sb.Append("INSERT INTO PasswordHistory \n");
            sb.Append("            (ExternalUser_ID, \n");
            sb.Append("             Password, \n");
            sb.Append("             RegDate) \n");
            sb.Append("SELECT ExternalUserID, \n");
            sb.Append("       Password, \n");
            sb.Append("       '2000-01-01' \n");
            sb.Append("FROM   ExternalUser ");

            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// Changes in permission and permissionentity
        /// </summary>
        [OpusDB(2158, OpusAppVer.Opus71, 2158, OPUS.Main.OpusBuild.General)]
        public void Update2158()
        {
            // Registers the permission entity group value first and then the entity value of the
            // same name.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntityGroup], (int)EntityGroup.EconomyAgreementPrice, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntity], (int)OPUS.Main.Entity.EconomyAgreementPrice, true);
        }

        /// <summary>
        /// Permission entity PartnerChangeNoForm added.
        /// </summary>
        [OpusDB(2157, OpusAppVer.Opus71, 2157, OPUS.Main.OpusBuild.General)]
        public void Update2157()
        {
            // Registers the single permission entity value through the same predefined-table
            // helper used by the other permission updates.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntity], (int)OPUS.Main.Entity.PartnerChangeNoForm, true);
        }

        /// <summary>
        /// Added password settings and column FailedLogins in table ExternalUser.
        /// </summary>
        [OpusDB(2156, OpusAppVer.Opus71, 2156, OPUS.Main.OpusBuild.General)]
        public void Update2156()
        {
            // Registers the password age and password change message settings.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.Setting], (int)SettingID.ExtWebPasswordAge, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.Setting], (int)SettingID.ExtWebPasswordChangeMsg, true);

            // The FailedLogins column is added only if ExternalUser lacks it, so repeating the
            // update leaves an existing column alone.
            if (!DM.ObjectExist(ObjectType.Column, StandardTables.ExternalUser, StandardFields.FailedLogins))
                DM.CreateField(StandardTables.ExternalUser, StandardFields.FailedLogins);
        }

        /// <summary>
        /// Permission entity BookingMessageForm added.
        /// </summary>
        [OpusDB(2155, OpusAppVer.Opus71, 2155, OPUS.Main.OpusBuild.General)]
        public void Update2155()
        {
            // Registers one permission entity value with the same pattern used by 2157.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[PreDefinedTables.PermissionEntity], (int)OPUS.Main.Entity.BookingMessageForm, true);
        }
    }
}
