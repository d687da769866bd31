/*
 * Brings an SQL Server database forward through upgrade steps 1881 to 1928, one parameterless
 * method per step, each tagged with an OpusDB attribute giving its step number, an application
 * version, a build number and a build. Schema work goes through the DM helper, which checks for,
 * creates and drops tables, fields, keys, constraints, views, stored procedures and predefined
 * rows. Raw statements and DataSet queries go through MSSQLDM. Most structural changes are wrapped
 * in a DM.ObjectExist check so that running a step again changes nothing. View and procedure
 * creation, and several plain UPDATE statements, run unconditionally. Within a step the order
 * matters: foreign keys and views are removed before the tables they touch, and settings are
 * written before they are read back. Some steps repeat the same calls under a different
 * application version tag, and several have empty bodies.
 */
using System.Data;
using System.Text;
using System.Data.SqlClient;
using System.Data.Sql;
using System.Windows.Forms;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Properties;
using OPUS.DataAccess.Util;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Numbered schema and data upgrade steps, one method per database number. The OpusDB attribute
    /// ties each step to an application version and a product build. Most steps check for an object
    /// before creating or dropping it, so the step can run on databases where the object is already
    /// in the target state.
    /// </summary>
    internal partial class OpusUpdate
    {

        /// <summary>
        /// Replaces the column mapping XML of the one PivotGridReportSource row with this GUID by
        /// the text from Staticvalues.PivotEconomy_SE(). If no row carries that GUID, the UPDATE
        /// affects zero rows and the step still completes.
        /// </summary>
        [OpusDB(1881, OpusAppVer.Opus70, 1881, OPUS.Main.OpusBuild.General)]
        public void Update1881()
        {
            // The mapping XML is placed inside single quotes, so its text becomes part of the SQL
            // literal.
            string strSQL = "UPDATE PivotGridReportSource " +
                               "SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_SE()
                               + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ";
            MSSQLDM.ExecuteSQL(strSQL);
        }

        /// <summary>
        /// Empty step: running it makes no change to the database.
        /// </summary>
        [OpusDB(1882, OpusAppVer.Opus70, 1882, OPUS.Main.OpusBuild.General)]
        public void Update1882()
        {
        }

        [OpusDB(1883, OpusAppVer.Opus70, 1883, OPUS.Main.OpusBuild.General)]
        public void Update1883()
        {
            // The procedure is recreated with no existence check. Update1884 makes the same call
            // under the Opus71 tag, so a database on either version line gets the procedure from
            // CreateSP.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1884, OpusAppVer.Opus71, 1884, OPUS.Main.OpusBuild.General)]
        public void Update1884()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(1885, OpusAppVer.Opus70, 1885, OPUS.Main.OpusBuild.General)]
        public void Update1885()
        {
            // ALTER COLUMN with no NULL or NOT NULL clause sets the column's nullability from the
            // session default. If any stored PrintoutText is longer than 300 characters, SQL
            // Server rejects the change rather than cutting the text.
            MSSQLDM.ExecuteSQL("ALTER TABLE Treatment ALTER COLUMN PrintoutText VARCHAR(300)");
        }

        /// <summary>
        /// Removes the Phone and PhoneType tables, their _OLD copies, DBConvert, the Contact view
        /// and ContactActor. Each table's foreign keys and constraints are dropped first, and every
        /// drop except the view is guarded, so a rerun on a database where these objects are gone
        /// does nothing.
        /// </summary>
        [OpusDB(1886, OpusAppVer.Opus71, 1886, OPUS.Main.OpusBuild.General)]
        public void Update1886()
        {
            // Phone's foreign keys, including the one to PhoneType, go before any table is
            // dropped. SQL Server refuses to drop a table that a foreign key still references, so
            // PhoneType can only go after Phone.
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone", "FK_Phone_Actor_ID"))
                DM.DeleteForeignKey("Phone", "FK_Phone_Actor_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone", "FK_Phone_PhoneType_ID"))
                DM.DeleteForeignKey("Phone", "FK_Phone_PhoneType_ID");

            if (DM.ObjectExist(ObjectType.Table, "Phone", OpusTable.Phone))
                DM.DeleteTable("Phone");

            // The _OLD tables can carry either the original key names or the _Old_ variants, so
            // both spellings are checked.
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Actor_ID"))
                DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Actor_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Old_Actor_ID"))
                DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Old_Actor_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_PhoneType_ID"))
                DM.DeleteForeignKey("Phone_OLD", "FK_Phone_PhoneType_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Old_PhoneType_ID"))
                DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Old_PhoneType_ID");

            // Phone_OLD is dropped only after both spellings of both of its foreign keys have been
            // checked and removed.
            if (DM.ObjectExist(ObjectType.Table, "Phone_OLD", "Phone_OLD"))
                DM.DeleteTable("Phone_OLD");



            // The constraint is dropped only when both the constraint and the table are found.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType", "CHK_PhoneType_Type") && DM.ObjectExist(ObjectType.Table, "PhoneType", OpusTable.PhoneType))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType", "CHK_PhoneType_Type");

            // By this point Phone and Phone_OLD, the tables whose keys pointed at PhoneType, have
            // already been dropped.
            if (DM.ObjectExist(ObjectType.Table, "PhoneType", OpusTable.PhoneType))
                DM.DeleteTable("PhoneType");



            // The same constraint is checked under both its original and its _Old_ name, matching
            // the pattern used for the Phone_OLD keys.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Type"))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Type");

            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Old_Type"))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Old_Type");

            if (DM.ObjectExist(ObjectType.Table, "PhoneType_OLD", "PhoneType_OLD"))
                DM.DeleteTable("PhoneType_OLD");


            // Only the key from DBConvert to DBGenerate is removed here. The DBGenerate table
            // itself is left in place.
            if (DM.ObjectExist(ObjectType.ForeignKey, "DBConvert", "FK_DBConvert_DBGenerate_ID"))
                DM.DeleteForeignKey("DBConvert", "FK_DBConvert_DBGenerate_ID");

            if (DM.ObjectExist(ObjectType.Table, "DBConvert", "DBConvert"))
                DM.DeleteTable("DBConvert");




            // This view is dropped without an existence check, ahead of the ContactActor keys and
            // table.
            DM.DeleteView(OpusView.Contact);

            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_MainActor_ID"))
                DM.DeleteForeignKey("ContactActor", "FK_ContactActor_MainActor_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Employee_ID"))
                DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Employee_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Business_ID"))
                DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Business_ID");

            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Enterprise_ID"))
                DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Enterprise_ID");


            // ContactActor goes last, after the view and all four of its foreign keys to
            // MainActor, Employee, Business and Enterprise.
            if (DM.ObjectExist(ObjectType.Table, "ContactActor", "ContactActor"))
                DM.DeleteTable("ContactActor");
        }

        [OpusDB(1887, OpusAppVer.Opus70, 1887, OPUS.Main.OpusBuild.General)]
        public void Update1887()
        {
            // Both pivot views are recreated without a check, PivotEconomy first and then
            // PivotDental.
            DM.CreateView(OpusView.PivotEconomy);
            DM.CreateView(OpusView.PivotDental);
        }

        [OpusDB(1888, OpusAppVer.Opus70, 1888, OPUS.Main.OpusBuild.General)]
        public void Update1888()
        {
            // The parentheses pass the resource text together with the closing quote and the WHERE
            // clause to GetRightText, so whatever it returns forms the whole rest of the
            // statement. The N prefix makes the literal Unicode.
            string strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotPatient + "'" +
                "WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' "); 
            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                            + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotEconomy + "'" +
            "WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' "); 
               
            // Each of the four statements targets one PivotGridReportSource row by GUID: patient,
            // economy, dental and booking, in that order.
            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                            + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotDental + "'" +
            "WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' "); 

            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                           + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotBooking + "'" +
           "WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

            // Update1901 repeats these four updates unchanged and adds a fifth.
            MSSQLDM.ExecuteSQL(strSQL);
        }

        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1889, OpusAppVer.Opus70, 1889, OPUS.Main.OpusBuild.General)]
        public void Update1889()
        {
        }

        [OpusDB(1890, OpusAppVer.Opus70, 1890, OPUS.Main.OpusBuild.General)]
        public void Update1890()
        {

            // Actor_ID is redefined as opInt through UpdateField while its foreign key still
            // exists. The key to Actor is removed right after.
            if (DM.ObjectExist(ObjectType.Column, "MessageInfo", "Actor_ID"))
                DM.UpdateField("MessageInfo", "Actor_ID", FieldType.opInt, true);

            if (DM.ObjectExist(ObjectType.ForeignKey, "MessageInfo", "FK_MessageInfo_Actor_ID"))
                DM.DeleteForeignKey("MessageInfo", "FK_MessageInfo_Actor_ID");

            // The Employee key is created only when it is missing. Unlike the Business and
            // Enterprise keys below, it is not tied to adding a column.
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageInfo", "FK_MessageInfo_Employee_ID"))
                DM.CreateForeignKey("MessageInfo", "FK_MessageInfo_Employee_ID");

            // The Business_ID column and its key are created together. If the column already
            // exists but the key does not, this block skips both, and the key stays missing.
            if (!DM.ObjectExist(ObjectType.Column, "MessageInfo", "Business_ID"))
            {
                DM.CreateField("MessageInfo", "Business_ID");
                DM.CreateForeignKey("MessageInfo", "FK_MessageInfo_Business_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "MessageInfo", "Enterprise_ID"))
            {
                DM.CreateField("MessageInfo", "Enterprise_ID");
                DM.CreateForeignKey("MessageInfo", "FK_MessageInfo_Enterprise_ID");
            }
        }

        [OpusDB(1891, OpusAppVer.Opus70, 1891, OPUS.Main.OpusBuild.General)]
        public void Update1891()
        {
            // CCOnly is added once. Later runs find the column and skip it.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "CCOnly"))
                DM.CreateField("MessageCentral", "CCOnly");
        }

        [OpusDB(1892, OpusAppVer.Opus70, 1892, OPUS.Main.OpusBuild.General)]
        public void Update1892()
        {
        }

        [OpusDB(1893, OpusAppVer.Opus70, 1893, OPUS.Main.OpusBuild.General)]
        public void Update1893()
        {
            // Makes sure the INI table exists before the two INI statements below read and write
            // it.
            if (!DM.ObjectExist(ObjectType.Table, "INI", "INI"))
            {
                DM.CreateTable("INI");
            }
            // Count(Audit) ignores NULLs. A table with only NULL Audit values therefore counts as
            // 0 and gets a new row, while the UPDATE below sets every row to 1.
            MSSQLDM.ExecuteSQL("IF ((SELECT Count(Audit) FROM INI) IN (0)) INSERT INTO INI (Audit) VALUES (1)");
            MSSQLDM.ExecuteSQL("UPDATE INI SET Audit = 1");
            // The seed row is inserted only while Audit is empty, so running this step again does
            // not add a second "Started Audit" entry.
            MSSQLDM.ExecuteSQL("IF ((SELECT Count(ID) FROM Audit) IN (0)) INSERT INTO Audit (TimeStamp, ClientId, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) VALUES (GETDATE(), 0,1,1,1,0,0,'Started Audit',0,0,0,0,0,0)");
        }

        [OpusDB(1894, OpusAppVer.Opus71, 1894, OPUS.Main.OpusBuild.General)]
        public void Update1894()
        {
        }

        [OpusDB(1895, OpusAppVer.Opus70, 1895, OPUS.Main.OpusBuild.General)]
        public void Update1895()
        {
            // Both RecordTextView procedures are recreated on each run, the insert procedure
            // first.
            DM.CreateSP("InsertRecordTextView");
            DM.CreateSP("UpdateRecordTextView");
        }

        [OpusDB(1896, OpusAppVer.Opus70, 1896, OPUS.Main.OpusBuild.General)]
        public void Update1896()
        {
            // As in Update1885, the column's nullability follows the session default. The ALTER
            // fails if any UtskTekst value is longer than 300 characters.
            MSSQLDM.ExecuteSQL("ALTER TABLE Journal ALTER COLUMN UtskTekst VARCHAR(300)");
        }

        [OpusDB(1897, OpusAppVer.Opus70, 1897, OPUS.Main.OpusBuild.General)]
        public void Update1897()
        {
            // Recreates the patient pivot view, which Update1887 did not cover.
            DM.CreateView(OpusView.PivotPatient);
        }

        [OpusDB(1898, OpusAppVer.Opus70, 1898, OPUS.Main.OpusBuild.General)]
        public void Update1898()
        {
           
        }

        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1899, OpusAppVer.Opus70, 1899, OPUS.Main.OpusBuild.General)]
        public void Update1899()
        {
            // The field is dropped and re-added with no existence check on either call. Any
            // DisplayedName values are not carried over; the new column starts as CreateField
            // defines it.
            DM.DeleteField("MainActor", "DisplayedName");
            DM.CreateField("MainActor", "DisplayedName");
        }

        [OpusDB(1900, OpusAppVer.Opus71, 1900, OPUS.Main.OpusBuild.General)]
        public void Update1900()
        {
            // The same procedure is recreated again in Update1908 and Update1928.
            DM.CreateSP("Createpedstatistics");
        }

        [OpusDB(1901, OpusAppVer.Opus70, 1901, OPUS.Main.OpusBuild.General)]
        public void Update1901()
        {
            // The four DataSourceName updates are identical to Update1888. Running them again sets
            // each row to the same GetRightText result.
            string strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotPatient + "'" +
                "WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                            + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotEconomy + "'" +
            "WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");

            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                            + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotDental + "'" +
            "WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");

            MSSQLDM.ExecuteSQL(strSQL);

            strSQL = "UPDATE PivotGridReportSource set DataSourceName = N'"
                           + OPUS.General.Functions.GetRightText(Resources.frmPivotReport_PivotBooking + "'" +
           "WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

            MSSQLDM.ExecuteSQL(strSQL);

            // Then the dental row's mapping XML is replaced with Staticvalues.PivotDental_NO().
            // Update1881 did the same for the economy row with PivotEconomy_SE().
            strSQL = "UPDATE PivotGridReportSource " +
                                "SET ColumnMappingXML ='" + Staticvalues.PivotDental_NO()
                                + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ";

            MSSQLDM.ExecuteSQL(strSQL);
        }

        [OpusDB(1902, OpusAppVer.Opus70, 1902, OPUS.Main.OpusBuild.General)]
        public void Update1902()
        {
            // Adds or refreshes the predefined Setting row with this ID.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.HealthNetworkEnabled, true);
        }

        [OpusDB(1903, OpusAppVer.Opus71, 1903, OPUS.Main.OpusBuild.General)]
        public void Update1903()
        {
            // Adds PopupRememberNotes only when the column is absent.
            if (!DM.ObjectExist(ObjectType.Column, "ActorRememberNotes", "PopupRememberNotes"))
                DM.CreateField("ActorRememberNotes", "PopupRememberNotes");
        }

        [OpusDB(1904, OpusAppVer.Opus71, 1904, OPUS.Main.OpusBuild.General)]
        public void Update1904()
        {
            if (!DM.ObjectExist(ObjectType.Column, "lnkActorGroup", "TimeStamp"))
            {
                // When the column is added, SQL Server fills it on existing rows from the DEFAULT,
                // so every current lnkActorGroup row gets the time of this ALTER. Without the
                // default, adding a NOT NULL column to a non-empty table would fail.
                string strSql = "ALTER TABLE [lnkActorGroup] ADD [TimeStamp] datetime NOT NULL "+
                                "CONSTRAINT [DC_lnkActorGroup_TimeStamp] DEFAULT getdate()"; 
                
                MSSQLDM.ExecuteSQL(strSql);
            }
            // The procedure is recreated on every run, after the column block, whether or not the
            // column was just added.
            DM.CreateSP("InsertLnkActorGroup");
        }

        [OpusDB(1905, OpusAppVer.Opus71, 1905, OPUS.Main.OpusBuild.General)]
        public void Update1905()
        {
            // Writes or refreshes the PermissionEntity predefined row for
            // DiagnosisTemplateSetting.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.PermissionEntity], (int)Entity.DiagnosisTemplateSetting, true);
        }

        [OpusDB(1906, OpusAppVer.Opus71, 1906, OPUS.Main.OpusBuild.General)]
        public void Update1906()
        {
            // The four HealthNetworkLog settings are written one at a time, each with its own
            // lookup in the same predefined Setting table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.HealthNetworkLogNameStatus, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.HealthNetworkLogNumberType, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.HealthNetworkLogEducationalNetwork, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.HealthNetworkLogNotApplicable, true);



        }

        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1907, OpusAppVer.Opus70, 1907, OPUS.Main.OpusBuild.General)]
        public void Update1907()
        {
            
        }

        [OpusDB(1908, OpusAppVer.Opus71, 1908, OPUS.Main.OpusBuild.General)]
        public void Update1908()
        {
            // Repeats the call from Update1900, this time under step 1908.
            DM.CreateSP("Createpedstatistics");
        }

        /// <summary>
        /// Adds a setting-297 RegSetting row, holding a Journal ID, for each Business_ID listed
        /// under setting 157. This happens only when at least one setting-29 value equals 7;
        /// otherwise only the new predefined setting is written.
        /// </summary>
        [OpusDB(1909, OpusAppVer.Opus70, 1909, OPUS.Main.OpusBuild.General)]
        public void Update1909()
        {
            // AddYear only turns true when a row parses to exactly 7. Rows that do not parse are
            // skipped, because int.TryParse leaves 0 in that case.
            bool AddYear = false;
            string strError = "";
            int rowsAffected = 0;
            // The new setting row is written before the RegSetting values are read.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.Setting], (int)Setting.EcoTransactionExportLimitYear, true);
            // Reads setting 29 for every business at once, so a single business set to 7 enables
            // the inserts for all setting-157 businesses.
            DataSet dsRegSetting = MSSQLDM.ExecuteSQLAdapter(@"SELECT SettingValue FROM RegSetting WHERE Setting_ID = 29", ref rowsAffected, ref strError);
            if (dsRegSetting.Tables.Count > 0)
            {
                int RegSettingValue = -1;

                for (int i = 0; i < dsRegSetting.Tables[0].Rows.Count; i++)
                {
                    int.TryParse(dsRegSetting.Tables[0].Rows[i]["SettingValue"].ToString(), out RegSettingValue);
                    if (RegSettingValue == 7)
                    {
                        AddYear = true;
                        break;
                    }
                }
            }

            if (AddYear)
            {
                // If a Business_ID does not parse, TryParse leaves 0. That 0 is then used both in
                // the Business subquery and in the inserted row.
                DataSet dsRegSettingBusiness = MSSQLDM.ExecuteSQLAdapter(@"SELECT Business_ID FROM RegSetting WHERE Setting_ID = 157", ref rowsAffected, ref strError);
                if (dsRegSettingBusiness.Tables.Count > 0)
                {
                    int RegSettingBusinessValue = -1;
                    for (int i = 0; i < dsRegSettingBusiness.Tables[0].Rows.Count; i++)
                    {
                        int.TryParse(dsRegSettingBusiness.Tables[0].Rows[i]["Business_ID"].ToString(), out RegSettingBusinessValue);
                        // Looks for the newest Journal ID, by descending ID, that falls in 2010 by
                        // Dato, RefDato or BehDato. It must also have a nonzero EcoExport_Id and
                        // belong to the business's license (RID). For example, business 12 with
                        // exported 2010 rows up to ID 4810 gets 4810.
                        string strSql = "SELECT TOP 1 ID from Journal where (( Dato >= '2010-01-01 00:00:00' and Dato <= '2010-12-31 23:59:59' ) or ( RefDato >= '2010-01-01 00:00:00' and RefDato <= '2010-12-31 23:59:59' ) or ( BehDato >= '2010-01-01 00:00:00' and BehDato <= '2010-12-31 23:59:59' ) ) AND EcoExport_Id <> 0 AND RID = (SELECT BusinessLicenseID FROM Business WHERE ActorID = " + RegSettingBusinessValue.ToString() +") order by ID desc";
                        DataSet dsJournal = MSSQLDM.ExecuteSQLAdapter(strSql, ref rowsAffected, ref strError);
                        // tableId is reset to 0 for each business, so an ID found for one business
                        // never carries over to the next.
                        int tableId = 0;
                        if (dsJournal.Tables[0].Rows.Count > 0)
                        {
                            int.TryParse(dsJournal.Tables[0].Rows[0]["ID"].ToString(), out tableId);
                        }
                        else
                        {
                            // With no matching 2010 row, the newest Journal ID overall is used
                            // instead. For example, MAX(ID) = 5400 gives the row (297, 5400, 12).
                            // On an empty Journal, MAX returns NULL, which becomes "" and parses
                            // to 0, so 0 is stored.
                            DataSet dsLatestTransactionID = MSSQLDM.ExecuteSQLAdapter("SELECT MAX(ID) FROM Journal", ref rowsAffected, ref strError);
                            if (dsLatestTransactionID.Tables[0].Rows.Count > 0)
                            {
                                int.TryParse(dsLatestTransactionID.Tables[0].Rows[0][0].ToString(), out tableId);
                            }
                        }
                        // One row is inserted per Business_ID row read above, so two 157 rows for
                        // the same business give two 297 rows.
                        MSSQLDM.ExecuteSQL("INSERT INTO RegSetting (Setting_ID,SettingValue, Business_ID) VALUES (297, " + tableId.ToString() + "," + RegSettingBusinessValue.ToString() + ")");
                    }
                }
            }
        }

        [OpusDB(1910, OpusAppVer.Opus71, 1910, OPUS.Main.OpusBuild.General)]
        public void Update1910()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.PermissionEntity], (int)Entity.ReferenceNumberSetting, true);
        }

        [OpusDB(1911, OpusAppVer.Opus70, 1911, OPUS.Main.OpusBuild.General)]
        public void Update1911()
        {
            // Sets both Name and Description of PermissionEntity 38 to the same text. If no row
            // has that ID, nothing changes.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Name='PUL-utskrift', Description='PUL-utskrift' WHERE PermissionEntityID=38");
        }

        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1912, OpusAppVer.Opus70, 1912, OPUS.Main.OpusBuild.General)]
        public void Update1912()
        {
        }

        [OpusDB(1913, OpusAppVer.Opus71, 1913, OPUS.Main.OpusBuild.General)]
        public void Update1913()
        {
            // Creates QueueCategory, adds Recall.Level, and swaps the Recall column
            // QueueCategoryGUID for QueueCategory_GUID. Each change is guarded, so a rerun leaves
            // the columns as they are.
            if (!DM.ObjectExist(ObjectType.Table, "QueueCategory", "QueueCategory"))
                DM.CreateTable("QueueCategory");

            if (!DM.ObjectExist(ObjectType.Column, "Recall", "Level"))
                DM.CreateField("Recall", "Level");

            // Values in QueueCategoryGUID are dropped with the column and are not copied to
            // QueueCategory_GUID.
            if (DM.ObjectExist(ObjectType.Column, "Recall", "QueueCategoryGUID"))
                DM.DeleteField("Recall", "QueueCategoryGUID");

            if (!DM.ObjectExist(ObjectType.Column, "Recall", "QueueCategory_GUID"))
                DM.CreateField("Recall", "QueueCategory_GUID");
            
            // Both Recall procedures are recreated on every run, after all the column changes in
            // this step.
            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(1914, OpusAppVer.Opus70, 1914, OPUS.Main.OpusBuild.General)]
        public void Update1914()
        {
            // CommunicationContent is added only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "DentalRecordCommunicationItem", "CommunicationContent"))
            {
                DM.CreateField("DentalRecordCommunicationItem", "CommunicationContent");
            }
        }

        [OpusDB(1915, OpusAppVer.Opus70, 1915, OPUS.Main.OpusBuild.General)]
        public void Update1915()
        {
        }

        [OpusDB(1916, OpusAppVer.Opus70, 1916, OPUS.Main.OpusBuild.General)]
        public void Update1916()
        {
            // Adds GuardianSSN to ExportedInvoices once.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "GuardianSSN"))
            {
                DM.CreateField("ExportedInvoices", "GuardianSSN");
            }
        }

        [OpusDB(1917, OpusAppVer.Opus70, 1917, OPUS.Main.OpusBuild.General)]
        public void Update1917()
        {
            
        }


        [OpusDB(1918, OpusAppVer.Opus71, 1918, OPUS.Main.OpusBuild.General)]
        public void Update1918()
        {
            // The TransactionExport group row is written before the TransactionExportSetting
            // entity row.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.PermissionEntityGroup], (int)EntityGroup.TransactionExport, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[OpusTable.PermissionEntity], (int)Entity.TransactionExportSetting, true);
        }

        [OpusDB(1919, OpusAppVer.Opus70, 1919, OPUS.Main.OpusBuild.General)]
        public void Update1919()
        {
            // Adds HasAttachments to MessageCentral once.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "HasAttachments"))
                DM.CreateField("MessageCentral", "HasAttachments");
        }

        [OpusDB(1920, OpusAppVer.Opus70, 1920, OPUS.Main.OpusBuild.General)]
        public void Update1920()
        {
            // Rewrites DiagnosisName for four diagnosis codes, 4072, 5033, 5447 and 5449, in the
            // one price list with this GUID. Each statement filters on both the GUID and the code,
            // so other price lists keep their names.
            StringBuilder newStringBuilder = new StringBuilder();
            newStringBuilder.Append("UPDATE SeReferencePriceList \n");
            newStringBuilder.Append("SET    DiagnosisName = 'Omfattande tandslitage på grund av abrasion eller attrition in i dentinet' \n");
            newStringBuilder.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            newStringBuilder.Append("       AND diagnosiscode = 4072");
            MSSQLDM.ExecuteSQL(newStringBuilder.ToString());

            // Setting Length to 0 empties the builder so it can be reused. The leading " \n" is
            // whitespace only and does not change the statement.
            newStringBuilder.Length = 0;
            newStringBuilder.Append(" \n");
            newStringBuilder.Append("UPDATE SeReferencePriceList \n");
            newStringBuilder.Append("SET    DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidliggande tänder varav minst en inom position 5-5' \n");
            newStringBuilder.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            newStringBuilder.Append("       AND diagnosiscode = 5033");
            MSSQLDM.ExecuteSQL(newStringBuilder.ToString());

            newStringBuilder.Length = 0;
            newStringBuilder.Append(" \n");
            newStringBuilder.Append("UPDATE SeReferencePriceList \n");
            newStringBuilder.Append("SET    DiagnosisName = 'Implantatkonstruktion i helt tandlös käke med fraktur, annan skada eller slitage, skadade komponenter, ny implantat- eller tandförlust när implantkonstruktion ska byggas om, byggas ut till helkäksimplantat eller ändras till täckprotes eller ny implantat eller tandförlust i käke som medför att samtliga tänder förlorats och nytt delimplantat placeras bredvid befintlig implantatkonstruktion. Helt tandlös käke som har implantat installerade men med avsaknad av suprakonstruktion. ' \n");
            newStringBuilder.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            newStringBuilder.Append("       AND diagnosiscode = 5447");
            MSSQLDM.ExecuteSQL(newStringBuilder.ToString());

            newStringBuilder.Length = 0;
            newStringBuilder.Append(" \n");
            newStringBuilder.Append("UPDATE SeReferencePriceList \n");
            // The pieces are joined into one literal, so the dashes end up inline in a single
            // text, not on separate lines.
            newStringBuilder.Append("SET    DiagnosisName = 'Implantatkonstruktion i en eller tvåtandslucka eller i tandposition 5 vid diagnos/tillstånd 5011 eller 5034 med " +
                " - fraktur, annan skada eller slitage, " +
                " - skadade komponenter, " +
                " - ny implantat- eller tandförlust bredvid ett befintligt implantat när befintlig implantatkonstruktion ska byggas om eller byggas ihop med tand, eller " +
                "- infraposition 2 mm eller mer i överkäken tandposition 3-3' \n");
            newStringBuilder.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            // The trailing space after 5449 is whitespace and does not affect the match.
            newStringBuilder.Append("       AND diagnosiscode = 5449 ");
            MSSQLDM.ExecuteSQL(newStringBuilder.ToString());
        }

        [OpusDB(1921, OpusAppVer.Opus71, 1921, OPUS.Main.OpusBuild.General)]
        public void Update1921()
        {
            // Creates KithRecipients only when it does not already exist.
            if (!DM.ObjectExist(ObjectType.Table, "KithRecipients", "KithRecipients"))
            {
                DM.CreateTable("KithRecipients");
            }
        }

        [OpusDB(1922, OpusAppVer.Opus71, 1922, OPUS.Main.OpusBuild.General)]
        public void Update1922()
        {
            // The fetcher is given this step's LoginInfo, so the economy type is read using the
            // same login as the upgrade.
            MainFetcher mf = new MainFetcher() { LoginInfo = this.DBFetcher.LoginInfo };

            // On a Turnover economy database the whole block is skipped: none of the four tables
            // is created and no account type is converted.
            if (mf.GetDBEconomyType() != EconomyType.Turnover)
            {

                if (!DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar"))
                {
                    DM.CreateTable("Ansvar");
                }

                


                // Ansvar, CashBalance, Saldo and TransReg are each created independently. A
                // missing table is added even when the others already exist.
                if (!DM.ObjectExist(ObjectType.Table, "CashBalance", "CashBalance"))
                {
                    DM.CreateTable("CashBalance");
                }


                if (!DM.ObjectExist(ObjectType.Table, "Saldo", "Saldo"))
                {
                    DM.CreateTable("Saldo");
                }


                if (!DM.ObjectExist(ObjectType.Table, "TransReg", "TransReg"))
                {
                    DM.CreateTable("TransReg");
                }
                // Converts letter account types to numbers: A→1, L→2, I→3, C→4. Each UPDATE
                // touches only rows that still hold the letter, so repeating the step changes
                // nothing further.
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
            }
        }

        [OpusDB(1923, OpusAppVer.Opus71, 1923, OPUS.Main.OpusBuild.General)]
        public void Update1923()
        {
        }

        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1924, OpusAppVer.Opus70, 1924, OPUS.Main.OpusBuild.General)]
        public void Update1924()
        {
        }

        [OpusDB(1925, OpusAppVer.Opus71, 1925, OPUS.Main.OpusBuild.General)]
        public void Update1925()
        {
            // EmployeeSimple is created before Employee, followed by the procedure. Update1928
            // repeats these three calls in the same order.
            DM.CreateView(OpusView.EmployeeSimple);
            DM.CreateView(OpusView.Employee);
            DM.CreateSP("SelectEmployeeByID");
        }


        /// <summary>
        /// Empty step: running it makes no change.
        /// </summary>
        [OpusDB(1926, OpusAppVer.Opus70, 1926, OPUS.Main.OpusBuild.General)]
        public void Update1926()
        {

        }


        [OpusDB(1927, OpusAppVer.Opus71, 1927, OPUS.Main.OpusBuild.General)]
        public void Update1927()
        {
            // The view is named by a plain string here rather than by an OpusView member.
            DM.CreateView("ExternalMessageRecipientView");
        }

        [OpusDB(1928, OpusAppVer.Opus71, 1928, OPUS.Main.OpusBuild.General)]
        public void Update1928()
        {
            // Recreates Createpedstatistics for the third time in this range, then repeats all of
            // Update1925: EmployeeSimple, Employee, then SelectEmployeeByID.
            DM.CreateSP("Createpedstatistics");
            DM.CreateView(OpusView.EmployeeSimple);
            DM.CreateView(OpusView.Employee);
            DM.CreateSP("SelectEmployeeByID");
        }
    }
}
