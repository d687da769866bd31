/*
 * Each method of this part of OpusUpdate is one numbered upgrade step for an MSSQL database. The
 * OpusDB attribute on each step carries its number, an app version and a build. Steps use DM to
 * check whether objects exist and to create or remove columns, tables, indexes, views, functions,
 * stored procedures and predefined values by name. They use MSSQLDM to run literal T-SQL directly.
 * Many steps check for a column or table before creating it, so they are harmless against a
 * database that already has it, but several data updates run unconditionally. Some later steps
 * depend on earlier ones, such as Update1703 altering postal-code columns that Update1687 adds.
 */
using System;
using System.Linq;
using System.Text;
using OPUS.Main;
using System.Data;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        #region Version 6.2 and 6.2 Service Packs
        /// <summary>
        /// Adds phone, economic-responsible, show-phone and two parallel sets of guardian columns
        /// to CustomerHistory, each only when missing. CreateField gets only a table and a column
        /// name, so each column's type comes from DM's own definitions. Then four stored procedures
        /// are created.
        /// </summary>
        [OpusDB(1687, OpusAppVer.Opus62, 1687, OPUS.Main.OpusBuild.General)]
        public void Update1687()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneHome")) { DM.CreateField("CustomerHistory", "PhoneHome"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneWork")) { DM.CreateField("CustomerHistory", "PhoneWork"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneMobile")) { DM.CreateField("CustomerHistory", "PhoneMobile"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "PhoneFax")) { DM.CreateField("CustomerHistory", "PhoneFax"); }

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "EconomicResp_ID")) { DM.CreateField("CustomerHistory", "EconomicResp_ID"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "ShowPhone_ID")) { DM.CreateField("CustomerHistory", "ShowPhone_ID"); }

            // Guardian1 and Guardian2 get the same ten columns. Update1703 later alters
            // Guardian1PostalCode and Guardian2PostalCode, so both must exist before that step
            // runs.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Actor_ID")) { DM.CreateField("CustomerHistory", "Guardian1Actor_ID"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PersonalNo")) { DM.CreateField("CustomerHistory", "Guardian1PersonalNo"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1FirstName")) { DM.CreateField("CustomerHistory", "Guardian1FirstName"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1LastName")) { DM.CreateField("CustomerHistory", "Guardian1LastName"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Address1")) { DM.CreateField("CustomerHistory", "Guardian1Address1"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1Address2")) { DM.CreateField("CustomerHistory", "Guardian1Address2"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1City")) { DM.CreateField("CustomerHistory", "Guardian1City"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PostalCode")) { DM.CreateField("CustomerHistory", "Guardian1PostalCode"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PhoneHome")) { DM.CreateField("CustomerHistory", "Guardian1PhoneHome"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian1PhoneWork")) { DM.CreateField("CustomerHistory", "Guardian1PhoneWork"); }

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Actor_ID")) { DM.CreateField("CustomerHistory", "Guardian2Actor_ID"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PersonalNo")) { DM.CreateField("CustomerHistory", "Guardian2PersonalNo"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2FirstName")) { DM.CreateField("CustomerHistory", "Guardian2FirstName"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2LastName")) { DM.CreateField("CustomerHistory", "Guardian2LastName"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Address1")) { DM.CreateField("CustomerHistory", "Guardian2Address1"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2Address2")) { DM.CreateField("CustomerHistory", "Guardian2Address2"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2City")) { DM.CreateField("CustomerHistory", "Guardian2City"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PostalCode")) { DM.CreateField("CustomerHistory", "Guardian2PostalCode"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PhoneHome")) { DM.CreateField("CustomerHistory", "Guardian2PhoneHome"); }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Guardian2PhoneWork")) { DM.CreateField("CustomerHistory", "Guardian2PhoneWork"); }

            // These CreateSP calls have no existence check, so they run every time this step runs,
            // after all the columns above are in place.
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian"); 
        }

        /// <summary>
        /// Rebuilds CustomerActor.Locked as a BIT column with a default of 0. It does this only
        /// when the column already exists, so a database without it is left unchanged.
        /// </summary>
        [OpusDB(1688, OpusAppVer.Opus62, 1688, OPUS.Main.OpusBuild.General)]
        public void Update1688()
        {
            if (DM.ObjectExist(ObjectType.Column, "CustomerActor", "Locked"))
            {
                // The default constraint is dropped first because SQL Server refuses to drop a
                // column that a default constraint is still bound to. The sysobjects check matches
                // the constraint by name only.
                MSSQLDM.ExecuteSQL("IF EXISTS (SELECT 1 FROM dbo.sysobjects WHERE name = 'DC_CustomerActor_Locked') ALTER TABLE CustomerActor DROP CONSTRAINT DC_CustomerActor_Locked;");
                // Dropping the column discards every stored Locked value, so no earlier lock state
                // carries over into the new column.
                MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor DROP COLUMN Locked;");
                MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor ADD Locked BIT;");
                // Fills the newly added column for all existing rows, since ADD of a nullable BIT
                // leaves them NULL.
                MSSQLDM.ExecuteSQL("UPDATE CustomerActor SET Locked = 0");
                // The default covers rows inserted later without a Locked value, so new rows also
                // start at 0.
                MSSQLDM.ExecuteSQL("ALTER TABLE CustomerActor ADD CONSTRAINT DC_CustomerActor_Locked DEFAULT ((0)) FOR Locked");
            }
        }

        /// <summary>
        /// Removes every WorkPeriod row whose Duration is zero or negative. This runs
        /// unconditionally, and a rerun simply finds nothing left to delete.
        /// </summary>
        [OpusDB(1689, OpusAppVer.Opus62, 1689, OPUS.Main.OpusBuild.General)]
        public void Update1689()
        {
            MSSQLDM.ExecuteSQL("delete from WorkPeriod where Duration <= 0");
        }

        /// <summary>
        /// Registers Setting entries 261, 262 and 263 through DM.UpdatePreDefValue, passing true
        /// for each.
        /// </summary>
        [OpusDB(1690, OpusAppVer.Opus62, 1690, OPUS.Main.OpusBuild.General)]
        public void Update1690()
        {
            /* legger til nye innstillinger */
            /*
          261 Farge for preblokkering
          262 Farge for journalblokkering
          263 Farge for bursdag
             */
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 261, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 262, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 263, true);
        }

        /// <summary>
        /// Moves bookings from six old categories to six new ones, matching and assigning them by
        /// fixed GUIDs. Each statement also rewrites a known phrase in Description.
        /// </summary>
        [OpusDB(1691, OpusAppVer.Opus62, 1691, OPUS.Main.OpusBuild.General)]
        public void Update1691()
        {
            // REPLACE can lengthen Description, so SUBSTRING keeps only its first 300 characters.
            // For example, 'Pause' (5 characters) becomes '#7 - preblokkering kode 7' (25
            // characters), so a 290-character description with one occurrence grows to 310 and is
            // cut to 300. Rows are matched by the old GUID only, so descriptions without the
            // phrase just change category.
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, '1B781F25-5212-485D-AF0F-4158DF14E2A0'), Description = SUBSTRING(REPLACE(Description, 'Pause', '#7 - preblokkering kode 7'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, 'D9B4CDF1-1987-4C6C-BD27-AA3C66CDBF1D')");
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, 'AFC6E6EB-EAF6-4216-9C90-1BBE658B69DB'), Description = SUBSTRING(REPLACE(Description, 'HjemmeVakt', '#8 - preblokkering kode 8'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, 'E800320E-DB90-410D-96B8-0BA63C2C18AD')");
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, 'B7BBBD9E-E6D0-4B82-9EED-BF934D9762AA'), Description = SUBSTRING(REPLACE(Description, 'Spesialisttid Kjeveortopedi', '#9 - preblokkering kode 9'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, '828B8D81-2110-4A5C-869C-B137910334E1')");
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, '6C53782A-2EDD-4625-9846-F8E9D07A6395'), Description = SUBSTRING(REPLACE(Description, 'Ekstern behandling voksen', '#10 - preblokkering kode 10'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, 'C02D68CE-C6ED-4392-952B-EE61C56492F1')");
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, 'CBBAA91D-74AA-4CD0-9EDF-A0DF1C3670B6'), Description = SUBSTRING(REPLACE(Description, 'Ekstern behandling barn', '#11 - preblokkering kode 11'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, 'AE5674BE-A613-4EC5-B2EF-F86ADDBB48EF')");
            MSSQLDM.ExecuteSQL("UPDATE Booking SET BookingCategory_GUID = CONVERT(uniqueIdentifier, '9012F142-2C56-49DB-9521-8B43A597C9C8'), Description = SUBSTRING(REPLACE(Description, 'Samordningstid', '#12 - preblokkering kode 12'),1,300) WHERE BookingCategory_GUID = CONVERT(uniqueIdentifier, '7B3B2377-9315-4D44-AD52-71132905AC73')");
        }

        /// <summary>
        /// Registers the UnBlockClaim permission entity, then sets its permission value for one
        /// user group.
        /// </summary>
        [OpusDB(1692, OpusAppVer.Opus62, 1692, OPUS.Main.OpusBuild.General)]
        public void Update1692()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.UnBlockClaim, true);
            // For an int, GetHashCode returns the value itself, so the ID inserted into the SQL is
            // the enum's integer value. The statement touches only rows for this entity and the
            // single UserGroup_GUID literal, and it changes nothing if none match.
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = 32 WHERE PermissionEntity_ID = " + ((int)Entity.UnBlockClaim).GetHashCode().ToString() + " AND UserGroup_GUID = '{43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC}'");
        }

        /// <summary>
        /// Adds the Expires and ExpiryDate columns to User when missing, then recreates the user
        /// stored procedures. The procedures are created after the columns so both columns exist by
        /// the time they are built.
        /// </summary>
        [OpusDB(1693, OpusAppVer.Opus62, 1693, OPUS.Main.OpusBuild.General)]
        public void Update1693()
        {
            if (!DM.ObjectExist(ObjectType.Column, "User", "Expires")) { DM.CreateField("User", "Expires"); }
            if (!DM.ObjectExist(ObjectType.Column, "User", "ExpiryDate")) { DM.CreateField("User", "ExpiryDate"); }
            DM.CreateSP("InsertUser");
            DM.CreateSP("UpdateUser");
            DM.CreateSP("SelectUserList");
            DM.CreateSP("SelectUserByUsername");
            DM.CreateSP("SelectUserByID");
        }

        /// <summary>
        /// Registers the PasswordSetting permission entity in the PermissionEntity predefined
        /// table.
        /// </summary>
        [OpusDB(1694, OpusAppVer.Opus62, 1694, OPUS.Main.OpusBuild.General)]
        public void Update1694()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PasswordSetting, true);
        }

        [OpusDB(1695, OpusAppVer.Opus62, 1695, OPUS.Main.OpusBuild.General)]
        public void Update1695()
        {
            /* legger til nye innstillinger */
            /*
          271 Passord minimum lengde
          272 Passord utløper antall dager
          273 Passord må være i bruk i minimum antall dager
             */
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 271, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 272, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 273, true);
        }

        /// <summary>
        /// Has no statements, so running it changes nothing in the database.
        /// </summary>
        [OpusDB(1696, OpusAppVer.Opus62, 1696, OPUS.Main.OpusBuild.General)]
        public void Update1696()
        {

        }

        /// <summary>
        /// Has no statements, so running it changes nothing in the database.
        /// </summary>
        [OpusDB(1697, OpusAppVer.Opus62, 1697, OPUS.Main.OpusBuild.General)]
        public void Update1697()
        {
            
        }
        #endregion

        #region Version 7 and 7 Service Packs
        /// <summary>
        /// Has no statements. It is placed in the version 7 region but tagged with Opus62.
        /// </summary>
        [OpusDB(1698, OpusAppVer.Opus62, 1698, OPUS.Main.OpusBuild.General)]
        public void Update1698()
        {

        }

        /// <summary>
        /// Replaces the whole VAT table with two rows, valued 14 and 25. Price rows lose their VAT
        /// link along the way.
        /// </summary>
        [OpusDB(1699, OpusAppVer.Opus70, 1699, OPUS.Main.OpusBuild.General)]
        public void Update1699()
        {
            int affected = 0;
            string errmsg = "";

            // This runs before the delete, so no Price row is left holding a VAT_ID that points at
            // a deleted VAT row. Afterwards every price has a NULL VAT_ID, and the two new VAT
            // rows are not linked to any price here.
            MSSQLDM.ExecuteSQLScalar("Update price set VAT_ID = null  WHERE NOT VAT_ID is NULL", ref affected, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("Delete from VAT ", ref affected, ref errmsg);

            // Only VATName and VATValue are given, so any other VAT columns take their defaults or
            // identity values.
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]   ([VATName] ,[VATValue]) VALUES ('Moms 14',14)", ref affected, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]   ([VATName] ,[VATValue]) VALUES ('Moms 25',25)", ref affected, ref errmsg);
        }

        /// <summary>
        /// Registers Setting entries 274 and 275 through DM.UpdatePreDefValue.
        /// </summary>
        [OpusDB(1700, OpusAppVer.Opus70, 1700, OPUS.Main.OpusBuild.General)]
        public void Update1700()
        {
            /* legger til nye innstillinger */
            /*
          274 Ettersyn mndr. tidl.
          275 Ettersyn f.o.m. tom 
             */
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 274, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 275, true);
        }

        /// <summary>
        /// Adds GuardianName to Announcement only when it is missing.
        /// </summary>
        [OpusDB(1701, OpusAppVer.Opus62, 1701, OPUS.Main.OpusBuild.General)]
        public void Update1701()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianName")) { DM.CreateField("Announcement", "GuardianName"); } 

        }

        /// <summary>
        /// Adds CustomerInfo and separate customer name, address, postal code, city and
        /// organisation-number columns to InvoicePaymentRecord, each only if missing.
        /// </summary>
        [OpusDB(1702, OpusAppVer.Opus70, 1702, OPUS.Main.OpusBuild.General)]
        public void Update1702()
        {
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerInfo")) { DM.CreateField("InvoicePaymentRecord", "CustomerInfo"); }

            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerName")) { DM.CreateField("InvoicePaymentRecord", "CustomerName"); }
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerAddress")) { DM.CreateField("InvoicePaymentRecord", "CustomerAddress"); }
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerPostalCode")) { DM.CreateField("InvoicePaymentRecord", "CustomerPostalCode"); }
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerCity")) { DM.CreateField("InvoicePaymentRecord", "CustomerCity"); }
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "CustomerOrgNo")) { DM.CreateField("InvoicePaymentRecord", "CustomerOrgNo"); }

        }

        /// <summary>
        /// Sets CustomerHistory.PostalCode and both guardian PostalCode columns to varchar(10). It
        /// runs unconditionally, so the guardian columns from Update1687 must already exist.
        /// </summary>
        [OpusDB(1703, OpusAppVer.Opus62, 1703, OPUS.Main.OpusBuild.General)]
        public void Update1703()
        {
            int affected = 0;
            string errmsg = "";
            // Each ALTER COLUMN statement is sent on its own, so one failing statement does not
            // prevent the others from being attempted.
            MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN PostalCode varchar(10)", ref affected, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN Guardian1PostalCode varchar(10)", ref affected, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("ALTER TABLE CustomerHistory ALTER COLUMN Guardian2PostalCode varchar(10)", ref affected, ref errmsg);
        }

        /// <summary>
        /// Update1704 through Update1706 have no statements and change nothing in the database.
        /// </summary>
        [OpusDB(1704, OpusAppVer.Opus62, 1704, OPUS.Main.OpusBuild.General)]
        public void Update1704()
        {
            
        }

        [OpusDB(1705, OpusAppVer.Opus62, 1705, OPUS.Main.OpusBuild.General)]
        public void Update1705()
        {
            
        }

        [OpusDB(1706, OpusAppVer.Opus62, 1706, OPUS.Main.OpusBuild.General)]
        public void Update1706()
        {
            
        }

        /// <summary>
        /// Registers Setting entry 276 through DM.UpdatePreDefValue.
        /// </summary>
        [OpusDB(1707, OpusAppVer.Opus70, 1707, OPUS.Main.OpusBuild.General)]
        public void Update1707()
        {
            /* legger til nye innstillinger */
            /*
          276 Ettersyn nytt Ghost-innkalling system versjon      
             */
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 276, true);
        }

        /// <summary>
        /// Recreates the SelectGhostBookingDynamic stored procedure without checking whether it
        /// exists.
        /// </summary>
        [OpusDB(1708, OpusAppVer.Opus62, 1708, OPUS.Main.OpusBuild.General)]
        public void Update1708()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// Sets Rate to 393 for the one InsuranceRatesNo row identified by a price-list GUID and an
        /// insurance GUID. If no row matches, nothing changes.
        /// </summary>
        [OpusDB(1709, OpusAppVer.Opus62, 1709, OPUS.Main.OpusBuild.General)]
        public void Update1709()
        {
            int affected = 0;
            string errmsg = "";
            MSSQLDM.ExecuteSQLScalar("UPDATE InsuranceRatesNo SET Rate = 393 WHERE (PriceList_GUID = 'd9f4f480-ccff-4fc2-80d9-f4694f893fc1') AND (Insurance_GUID = '73e6c9d4-f74a-457f-bba0-a2e4a093fa96')", ref affected, ref errmsg);
        }

        /// <summary>
        /// Creates three WorkPeriod indexes with INCLUDE columns. This happens only when the
        /// server's major version is not 8 and the indexes are missing.
        /// </summary>
        [OpusDB(1711, OpusAppVer.Opus62, 1711, OPUS.Main.OpusBuild.General)]
        public void Update1711()
        {
            bool sql2005 = false;
            string errmsg = "";
            int affected = 0;

            // @@microsoftversion holds the major version in its top byte, so dividing by
            // 0x01000000 leaves only the major version number.
            DataSet ds = MSSQLDM.ExecuteSQLAdapter(@"select @@microsoftversion / 0x01000000 AS Version", ref affected, ref errmsg);

            // If the query returns no table or no row, sql2005 stays false and no indexes are
            // created.
            if (ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0)
            {
                // Compares the version as a string against "8". Any other major version, including
                // later ones, sets sql2005 to true and takes the index path.
                if (ds.Tables[0].Rows[0]["Version"].ToString() == "8")
                    sql2005 = false;
                else
                    sql2005 = true;
            }
            //SQL-server 2005 has a bug in it when includes are used. You get an error message with the wrong column names after an include
            //Del_Worker is used as column name instead of Included column

            if (sql2005)
            {
                // Collects CREATE INDEX statements only for the indexes that are missing, so all
                // of them are sent to the server in one batch.
                StringBuilder sb = new StringBuilder();

                // All three indexes use the same key columns and differ only in their INCLUDE
                // column. If, say, only IX_WorkPeriod_Generated_ID exists, the batch contains the
                // other two CREATE statements.
                if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Deleted_ID"))
                {
                    sb.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_Deleted_ID]");
                    sb.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
                    sb.AppendLine("INCLUDE ([Deleted_ID])");
                }

                if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Generated_ID"))
                {
                    sb.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_Generated_ID]");
                    sb.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
                    sb.AppendLine("INCLUDE ([Generated_ID])");
                }

                if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_WorkPeriodID"))
                {
                    sb.AppendLine("CREATE NONCLUSTERED INDEX [IX_WorkPeriod_WorkPeriodID]");
                    sb.AppendLine("ON [dbo].[WorkPeriod] ([Employee_ID],[Resource_ID],[PeriodStart],[Duration])");
                    sb.AppendLine("INCLUDE ([WorkPeriodID])");
                }

                // When all three indexes already exist, the builder is empty and no SQL is sent.
                if (sb.ToString().Length > 0)
                    MSSQLDM.ExecuteSQL(sb.ToString());
            }
        }

        /// <summary>
        /// Makes sure NoNAVResponseMessage exists with varchar(50) MessageGUID and
        /// ExternalMessageTypeId columns and a newid() default. It then marks payments linked in
        /// lnkBetalingEDI with Type 50.
        /// </summary>
        [OpusDB(1712, OpusAppVer.Opus62, 1712, OPUS.Main.OpusBuild.General)]
        public void Update1712()
        {

            if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage")) { DM.CreateTable("NoNAVResponseMessage"); }
            // Checks again after the create, so the column updates run only if the table now
            // really exists.
            if (DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                // DM.UpdateField is given an explicit type and length rather than a definition
                // name.
                DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
                DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);
                // Any exception from adding the default is swallowed, so an existing constraint of
                // that name does not stop the rest of this step.
                try
                {
                    MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
                }
                catch
                { }
                // Payments that have a row in lnkBetalingEDI get Type 50. lnkBetalingEDI is
                // created first when it is missing.
                if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI")) { DM.CreateTable("lnkBetalingEDI"); }
                MSSQLDM.ExecuteSQL("UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))"); 
            }
            
            // Covers the case where NoNAVResponseMessage still did not exist, so lnkBetalingEDI is
            // created on both paths. If the block above already created it, this check finds it
            // and does nothing.
            if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI")) { DM.CreateTable("lnkBetalingEDI"); }

        }

        /// <summary>
        /// Adds ExternalSourceId to RegExternalService only when the table exists and lacks the
        /// column. A database without the table is left unchanged.
        /// </summary>
        [OpusDB(1714, OpusAppVer.Opus62, 1714, OPUS.Main.OpusBuild.General)]
        public void Update1714()
        {
            if (DM.ObjectExist(ObjectType.Table, "RegExternalService", "RegExternalService"))
                if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ExternalSourceId"))
                {
                    DM.CreateField("RegExternalService", "ExternalSourceId");
                }
        }

        /// <summary>
        /// Registers the ChangeDento permission entity.
        /// </summary>
        [OpusDB(1716, OpusAppVer.Opus62, 1716, OPUS.Main.OpusBuild.General)]
        public void Update1716()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ChangeDento, true);
        }

        /// <summary>
        /// Recreates the InsertBookingImport stored procedure unconditionally.
        /// </summary>
        [OpusDB(1718, OpusAppVer.Opus62, 1718, OPUS.Main.OpusBuild.General)]
        public void Update1718()
        {
            DM.CreateSP("InsertBookingImport");
        }

        /// <summary>
        /// Has no statements, so running it changes nothing in the database.
        /// </summary>
        [OpusDB(1719, OpusAppVer.Opus62, 1719, OPUS.Main.OpusBuild.General)]
        public void Update1719()
        {
            
        }

        /// <summary>
        /// Recreates both customer-number selection procedures, the import variant first.
        /// </summary>
        [OpusDB(1720, OpusAppVer.Opus62, 1720, OPUS.Main.OpusBuild.General)]
        public void Update1720()
        {
            DM.CreateSP("SelectNewCustomerNoImport");
            DM.CreateSP("SelectNewCustomerNo");
        }

        /// <summary>
        /// Recreates the InsertRecallImport stored procedure unconditionally.
        /// </summary>
        [OpusDB(1721, OpusAppVer.Opus62, 1721, OPUS.Main.OpusBuild.General)]
        public void Update1721()
        {
            DM.CreateSP("InsertRecallImport");
        }

        /// <summary>
        /// Changes Journal.Status to varchar(3), then adds student and teacher signature columns
        /// when they are missing.
        /// </summary>
        [OpusDB(1722, OpusAppVer.Opus70, 1722, OPUS.Main.OpusBuild.General)]
        public void Update1722()
        {
            // The indexes are dropped before the ALTER COLUMN because SQL Server rejects altering
            // a column that an index still uses. Six names are dropped, but only five are
            // recreated afterwards, and the one named Status is not among them.
            DM.DeleteIndex("Journal", "IX_Journal_Status_PID_RID_Hon");
            DM.DeleteIndex("Journal", "IX_Journal_Large_8_A");
            DM.DeleteIndex("Journal", "IX_Journal_Large_12_A");
            DM.DeleteIndex("Journal", "IX_Journal_Large_14_A");
            DM.DeleteIndex("Journal", "IX_Journal_Large_14_B");
            DM.DeleteIndex("Journal", "Status");
            // This must stay between the drops and the recreations. Moving it earlier would hit
            // the indexes, and moving it later would build the indexes on the old column type.
            MSSQLDM.ExecuteSQL("Alter Table [journal] ALTER COLUMN Status varchar(3)");
            // Recreates the indexes by name through DM.CreateIndex, so their definitions come from
            // DM, not from this method.
            DM.CreateIndex("Journal", "IX_Journal_Status_PID_RID_Hon");
            DM.CreateIndex("Journal", "IX_Journal_Large_8_A");
            DM.CreateIndex("Journal", "IX_Journal_Large_12_A");
            DM.CreateIndex("Journal", "IX_Journal_Large_14_A");
            DM.CreateIndex("Journal", "IX_Journal_Large_14_B");

            // Adds new fields related to electronic signatures for a patients journal.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "StudentActor_ID")) { DM.CreateField("Journal", "StudentActor_ID"); }
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "StudentSignDate")) { DM.CreateField("Journal", "StudentSignDate"); }
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "TeacherApprovedDate")) { DM.CreateField("Journal", "TeacherApprovedDate"); }

        }

        /// <summary>
        /// Runs the same rate statement as Update1709. On a database that already ran that step,
        /// the row is simply set to 393 again.
        /// </summary>
        [OpusDB(1723, OpusAppVer.Opus70, 1723, OPUS.Main.OpusBuild.General)]
        public void Update1723()
        {
            int affected = 0;
            string errmsg = "";           
            MSSQLDM.ExecuteSQLScalar("UPDATE InsuranceRatesNo SET Rate = 393 WHERE (PriceList_GUID = 'd9f4f480-ccff-4fc2-80d9-f4694f893fc1') AND (Insurance_GUID = '73e6c9d4-f74a-457f-bba0-a2e4a093fa96')", ref affected, ref errmsg);
        }

        /// <summary>
        /// Moves CommunicationTemplate and DentalRecordCommunicationItem content into XML columns.
        /// Each table follows the same order: add the column, convert, then delete the old column.
        /// </summary>
        [OpusDB(1724, OpusAppVer.Opus70, 1724, OPUS.Main.OpusBuild.General)]
        public void Update1724()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "TemplateFormat")) { DM.CreateField("CommunicationTemplate", "TemplateFormat"); }
            if (!DM.ObjectExist(ObjectType.Column, "CommunicationTemplate", "TemplateContentXML")) { DM.CreateField("CommunicationTemplate", "TemplateContentXML"); }
            // The conversion runs while TemplateContent still exists, so anything it reads from
            // that column is still there. Deleting the column first would leave it without a
            // source.
            DM.RunConvert("ConvertCommunicationTemplateToXMLEtc");
            // This deletion is unconditional and comes only after the conversion call returns.
            DM.DeleteField("CommunicationTemplate", "TemplateContent");
            // Same order as for CommunicationTemplate: the new column first, then the conversion,
            // then removal of CommunicationContent.
            if (!DM.ObjectExist(ObjectType.Column, "DentalRecordCommunicationItem", "CommunicationContentXML")) { DM.CreateField("DentalRecordCommunicationItem", "CommunicationContentXML"); }
            DM.RunConvert("ConvertDentalRecordCommunicationItemToXML");
            DM.DeleteField("DentalRecordCommunicationItem", "CommunicationContent");
        }

        /// <summary>
        /// Repeats the NoNAVResponseMessage setup from Update1712, so a database reaching this step
        /// ends up with the same table shape and Type 50 marking.
        /// </summary>
        [OpusDB(1725, OpusAppVer.Opus70, 1725, OPUS.Main.OpusBuild.General)]
        public void Update1725()
        {

            if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage")) { DM.CreateTable("NoNAVResponseMessage"); }
            if (DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
                DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);
                try
                {
                    // As in Update1712, any failure adding the newid() default, such as an
                    // existing constraint, is ignored.
                    MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
                }
                catch
                { }
                // Marking payments is idempotent: rows already at Type 50 stay at 50 on a rerun.
                MSSQLDM.ExecuteSQL("UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))");
            }

            // Ensures lnkBetalingEDI exists whether or not NoNAVResponseMessage could be created.
            if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI")) { DM.CreateTable("lnkBetalingEDI"); }

        }

        /// <summary>
        /// Registers Setting entries 277 to 279, then refreshes the database views.
        /// </summary>
        [OpusDB(1726, OpusAppVer.Opus70, 1726, OPUS.Main.OpusBuild.General)]
        public void Update1726()
        {
            /* legger til nye innstillinger */
            /*
          277 Øvrig toleranse
          278 Detaljert timesøkeliste-->Vis fylt legetime kun med en tekst linje
          279 Timebok DoubleTime bruk to rader nederst til høyre.
             */
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 277, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 278, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 279, true);
            // Called after the settings are added, so DM can rebuild or refresh the views against
            // the current schema.
            DM.RefreshViews();
        }

        /// <summary>
        /// Sets up pivot-grid reporting: two tables, three scalar functions, two views and, on
        /// first creation, two data-source rows.
        /// </summary>
        [OpusDB(1727, OpusAppVer.Opus70, 1727, OPUS.Main.OpusBuild.General)]
        public void Update1727()
        {

            // Becomes true only when PivotGridReportSource is created in this run. The seed rows
            // are therefore inserted once, and a rerun against an existing table adds no
            // duplicates.
            bool doinserts = false;
            if (!DM.ObjectExist(ObjectType.Table, "PivotGridReportSource", "PivotGridReportSource")) 
            { 
                DM.CreateTable("PivotGridReportSource");
                doinserts = true;
            }
            if (!DM.ObjectExist(ObjectType.Table, "PivotGridReport", "PivotGridReport")) { DM.CreateTable("PivotGridReport"); }
            // The functions are created before the views, and only when missing. The views
            // themselves are created on every run without a check.
            if (!DM.ObjectExist(ObjectType.Function, "GetNameFromKode", "GetNameFromKode")) { DM.CreateFunction("GetNameFromKode"); }
            if (!DM.ObjectExist(ObjectType.Function, "GetTypeOfPayment", "GetTypeOfPayment")) { DM.CreateFunction("GetTypeOfPayment"); }
            if (!DM.ObjectExist(ObjectType.Function, "GetSurfaceString", "GetSurfaceString")) { DM.CreateFunction("GetSurfaceString"); }
            DM.CreateView("PivotDental"); 
            DM.CreateView("PivotEconomy"); 

            // Each seed row is stored with DataSourcetype 1, ParameterType 1, no column mapping
            // and a fixed GUID.
            if (doinserts)
            {
                // The stored CommandTSQL filters on @StartDate and @Enddate, which whatever runs
                // it must supply. When @StartDate is NULL, the OR makes the condition true for
                // every row, so the whole view is returned.
                MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('01DDF3E0-D855-4243-8947-294C65349961','PivotDental',1,null, 1, 'SELECT * FROM PivotDental WHERE Date Between @StartDate AND @Enddate or @StartDate is null ') ");
                MSSQLDM.ExecuteSQL("INSERT into PivotGridReportSource ([PivotGridReportSourceGUID],[DataSourceName],[DataSourcetype],[ColumnMappingXML],[ParameterType],[CommandTSQL]) VALUES('34EF725B-D4F9-4B4F-96D7-EB891A88F4AA',  'PivotEconomy', 1, null, 1, 'SELECT * FROM PivotEconomy WHERE Date Between @StartDate AND @Enddate or @StartDate is null ') ");
            }

        }

        /// <summary>
        /// Drops DentalRecordFileItem with all its data if it exists, then creates FileItem and
        /// lnkDentalRecordFileItem when missing.
        /// </summary>
        [OpusDB(1728, OpusAppVer.Opus70, 1728, OPUS.Main.OpusBuild.General)]
        public void Update1728()
        {
            if (DM.ObjectExist(ObjectType.Table, "DentalRecordFileItem", "DentalRecordFileItem"))
            {
                // DROP TABLE is unconditional once the table exists, so no rows from it are kept
                // or copied anywhere by this method.
                MSSQLDM.ExecuteSQL("DROP TABLE DentalRecordFileItem");
            }
            
            if (!DM.ObjectExist(ObjectType.Table, "FileItem", "FileItem"))
            {
                DM.CreateTable("FileItem");
            }
            if (!DM.ObjectExist(ObjectType.Table, "lnkDentalRecordFileItem", "lnkDentalRecordFileItem"))
            {
                DM.CreateTable("lnkDentalRecordFileItem");
            }
        }

        /// <summary>
        /// Creates TreatmentMakro and its two link tables, each only if missing. The base table is
        /// created before the link tables.
        /// </summary>
        [OpusDB(1729, OpusAppVer.Opus70, 1729, OPUS.Main.OpusBuild.General)]
        public void Update1729()
        {
            if (!DM.ObjectExist(ObjectType.Table, "TreatmentMakro", "TreatmentMakro")) { DM.CreateTable("TreatmentMakro"); }
            if (!DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatment", "lnkTreatmentMakroTreatment")) { DM.CreateTable("lnkTreatmentMakroTreatment"); }
            if (!DM.ObjectExist(ObjectType.Table, "lnkTreatmentMakroTreatmentList", "lnkTreatmentMakroTreatmentList")) { DM.CreateTable("lnkTreatmentMakroTreatmentList"); }
        }

        /// <summary>
        /// Has no statements, so running it changes nothing in the database.
        /// </summary>
        [OpusDB(1730, OpusAppVer.Opus62, 1730, OPUS.Main.OpusBuild.General)]
        public void Update1730()
        {

        }

        /// <summary>
        /// Runs the Convert6511_FixMovedPreblocks conversion through DM.RunConvert, with no
        /// condition checked first.
        /// </summary>
        [OpusDB(1731, OpusAppVer.Opus62, 1731, OPUS.Main.OpusBuild.General)]
        public void Update1731()
        {
            DM.RunConvert("Convert6511_FixMovedPreblocks");
        }

        /// <summary>
        /// Has no statements, so running it changes nothing in the database.
        /// </summary>
        [OpusDB(1732, OpusAppVer.Opus62, 1732, OPUS.Main.OpusBuild.General)]
        public void Update1732()
        {

        }

        
        #endregion
    }
}
