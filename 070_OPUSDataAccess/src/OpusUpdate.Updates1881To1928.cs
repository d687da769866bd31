/*
 * Applies a run of numbered database update steps. Each public method carries an OpusDB attribute
 * whose first and third arguments repeat the number in its name. Schema work (tables, columns,
 * keys, views, stored procedures, predefined values) goes through DM. Raw T-SQL goes through
 * MSSQLDM.ExecuteSQL, or through ExecuteSQLAdapter when rows must be read back. A few steps use
 * MainFetcher or Supply, built from the login info already held by this class, to read business
 * state or run a business update. Create and delete calls are usually guarded by DM.ObjectExist so
 * a step can meet a database where the object is already there or already gone, but several plain
 * UPDATEs, drop-and-recreate pairs and empty steps are not guarded.
 */
using System.Collections.Generic;
using System.Text;

using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.BusinessLogic;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.General;
using static OPUS.DataAccess.DBManager;
using System.Windows.Forms;
using System.Collections;
using System.Resources;
using System.Security.Permissions;
using System.Security.Principal;
using Microsoft.Win32;


namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        #region Update methods, added as needed.

        #region 70.x Updates
        /// <summary>
        /// Overwrites the column-mapping XML of one pivot report source, chosen by its GUID, with
        /// the text returned by Staticvalues.PivotEconomy_NO. Update1889 writes the same row again.
        /// </summary>
        [OpusDB(1881, OpusAppVer.Opus70, 1881, OPUS.Main.OpusBuild.General)]
        public void Update1881()
        {
            // The XML is placed in a plain quoted literal with no N prefix, unlike the
            // DataSourceName updates in Update1888, which use N'...'.
            string SQL = "UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_NO() + @"' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ";
            this.MSSQLDM.ExecuteSQL(SQL);
        }

        [OpusDB(1882, OpusAppVer.Opus70, 1882, OPUS.Main.OpusBuild.General)]
        public void Update1882()
        {
            // Each call handles one predefined TreatmentCode entry by its numeric ID, looked up
            // through the table named in DM.DB.PreDefinedDataTables. The same pattern with other
            // table names and IDs recurs in later steps.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 107, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 108, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 109, true);
        }

        [OpusDB(1883, OpusAppVer.Opus70, 1883, OPUS.Main.OpusBuild.General)]
        public void Update1883()
        {
            // DM.CreateSP takes only the procedure name, so the procedure body comes from DM, not
            // from this class.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// This body is the same as Update1883, but the attribute carries OpusAppVer.Opus71 instead
        /// of Opus70.
        /// </summary>
        [OpusDB(1884, OpusAppVer.Opus71, 1884, OPUS.Main.OpusBuild.General)]
        public void Update1884()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// This ALTER runs without an existence check, so SQL Server raises an error if Treatment
        /// or PrintoutText is missing. Running it again only sets the same type again.
        /// </summary>
        [OpusDB(1885, OpusAppVer.Opus70, 1885, OPUS.Main.OpusBuild.General)]
        public void Update1885()
        {
            //Change the length of PrintoutText to 300
            this.MSSQLDM.ExecuteSQL("ALTER TABLE Treatment ALTER COLUMN PrintoutText VARCHAR(300)");
        }

        /// <summary>
        /// Drops the Phone, PhoneType, DBConvert and ContactActor tables, their _OLD copies, and
        /// the keys and constraints on them. Every drop is guarded by ObjectExist, except
        /// DeleteView for Contact, so the step can run on databases where some of these objects are
        /// already gone.
        /// </summary>
        [OpusDB(1886, OpusAppVer.Opus71, 1886, OPUS.Main.OpusBuild.General)]
        public void Update1886()
        {
            // Phone's keys are dropped first. Phone holds FK_Phone_PhoneType_ID, so Phone is
            // dropped before PhoneType is dropped further down.
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone", "FK_Phone_Actor_ID")) { DM.DeleteForeignKey("Phone", "FK_Phone_Actor_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone", "FK_Phone_PhoneType_ID")) { DM.DeleteForeignKey("Phone", "FK_Phone_PhoneType_ID"); }
            if (DM.ObjectExist(ObjectType.Table, "Phone", "Phone")) { DM.DeleteTable("Phone"); }

            // The _OLD tables may carry the keys under either the original name or the _Old name,
            // so both names are tried.
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Actor_ID")) { DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Actor_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Old_Actor_ID")) { DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Old_Actor_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_PhoneType_ID")) { DM.DeleteForeignKey("Phone_OLD", "FK_Phone_PhoneType_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "Phone_OLD", "FK_Phone_Old_PhoneType_ID")) { DM.DeleteForeignKey("Phone_OLD", "FK_Phone_Old_PhoneType_ID"); }
            // Phone_OLD is dropped only after all four possible key names have been tried.
            if (DM.ObjectExist(ObjectType.Table, "Phone_OLD", "Phone_OLD")) { DM.DeleteTable("Phone_OLD"); }
            //PhoneType
            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType", "CHK_PhoneType_Type") &&
                DM.ObjectExist(ObjectType.Table, "PhoneType", "PhoneType"))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType", "CHK_PhoneType_Type");

            // The check constraint is removed first, and only while PhoneType still exists.
            if (DM.ObjectExist(ObjectType.Table, "PhoneType", "PhoneType")) { DM.DeleteTable("PhoneType"); }

            // Unlike the PhoneType branch above, these two checks test only the constraint and not
            // the table.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Type"))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Type");
            if (DM.ObjectExist(ObjectType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Old_Type"))
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "PhoneType_OLD", "CHK_PhoneType_Old_Type");

            if (DM.ObjectExist(ObjectType.Table, "PhoneType_OLD", "PhoneType_OLD")) { DM.DeleteTable("PhoneType_OLD"); }

            // Only the key on DBConvert is dropped. The DBGenerate table that the key name
            // mentions is not touched here.
            if (DM.ObjectExist(ObjectType.ForeignKey, "DBConvert", "FK_DBConvert_DBGenerate_ID")) { DM.DeleteForeignKey("DBConvert", "FK_DBConvert_DBGenerate_ID"); }
            if (DM.ObjectExist(ObjectType.Table, "DBConvert", "DBConvert")) { DM.DeleteTable("DBConvert"); }

            //drop the view if it exist
            DM.DeleteView("Contact");

            // The Contact view is dropped above before ContactActor is touched, so nothing depends
            // on the table when it goes.
            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_MainActor_ID")) { DM.DeleteForeignKey("ContactActor", "FK_ContactActor_MainActor_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Employee_ID")) { DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Employee_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Business_ID")) { DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Business_ID"); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "ContactActor", "FK_ContactActor_Enterprise_ID")) { DM.DeleteForeignKey("ContactActor", "FK_ContactActor_Enterprise_ID"); }
            // All four ContactActor keys are dropped before the table, in the same way as the
            // Phone tables.
            if (DM.ObjectExist(ObjectType.Table, "ContactActor", "ContactActor")) { DM.DeleteTable("ContactActor"); }
        }

        /// <summary>
        /// Rebuilds the PivotEconomy and PivotDental views by name. Their definitions come from DM.
        /// </summary>
        [OpusDB(1887, OpusAppVer.Opus70, 1887, OPUS.Main.OpusBuild.General)]
        public void Update1887()
        {
            DM.CreateView("PivotEconomy");
            DM.CreateView("PivotDental");
        }

        [OpusDB(1888, OpusAppVer.Opus70, 1888, OPUS.Main.OpusBuild.General)]
        public void Update1888()
        {
            // Each statement sets the display name of one pivot source, chosen by GUID, from a
            // localized resource string. The N prefix makes the literal Unicode. Update1901
            // repeats these four statements unchanged.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotPatient + "'WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotEconomy + "'WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotDental + "'WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotBooking + "'WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' "));
        }

        /// <summary>
        /// Writes the mapping XML for the patient, economy and dental sources, then rebuilds the
        /// PivotPatient view.
        /// </summary>
        [OpusDB(1889, OpusAppVer.Opus70, 1889, OPUS.Main.OpusBuild.General)]
        public void Update1889()
        {
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotPatient_NO() + @"' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_NO() + @"' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_NO() + @"' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            // PivotPatient is rebuilt once more in Update1897.
            DM.CreateView("PivotPatient");
        }

        /// <summary>
        /// Moves MessageInfo from one actor key to separate Employee, Business and Enterprise keys.
        /// </summary>
        [OpusDB(1890, OpusAppVer.Opus70, 1890, OPUS.Main.OpusBuild.General)]
        public void Update1890()
        {
            // Actor_ID is kept and only redefined through UpdateField as an opInt field. Its
            // foreign key is dropped on the next line.
            if (DM.ObjectExist(ObjectType.Column, "MessageInfo", "Actor_ID")) { DM.UpdateField("MessageInfo", "Actor_ID", FieldType.opInt, true); }
            if (DM.ObjectExist(ObjectType.ForeignKey, "MessageInfo", "FK_MessageInfo_Actor_ID")) { DM.DeleteForeignKey("MessageInfo", "FK_MessageInfo_Actor_ID"); }

            //Add Employee_ID
            if (!DM.ObjectExist(ObjectType.ForeignKey, "MessageInfo", "FK_MessageInfo_Employee_ID"))
                DM.CreateForeignKey("MessageInfo", "FK_MessageInfo_Employee_ID");

            // The column and its key are created together only when the column is missing. If
            // Business_ID already exists without its key, no key is added. The Employee key above
            // is created without creating a column, so it needs Employee_ID to exist already.
            if (!DM.ObjectExist(ObjectType.Column, "MessageInfo", "Business_ID"))
            {
                DM.CreateField("MessageInfo", "Business_ID");
                // The key is created right after its column, because the key needs the column to
                // exist.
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
            // Adds CCOnly only when MessageCentral does not already have it.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "CCOnly"))
                DM.CreateField("MessageCentral", "CCOnly");
        }

        [OpusDB(1892, OpusAppVer.Opus70, 1892, OPUS.Main.OpusBuild.General)]
        public void Update1892()
        {
            // There is no WHERE clause, so NSBRullenr is cleared on every NoPatientActor row.
            this.MSSQLDM.ExecuteSQL("UPDATE  NoPatientActor SET NSBRullenr = NULL");
        }

        [OpusDB(1893, OpusAppVer.Opus70, 1893, OPUS.Main.OpusBuild.General)]
        public void Update1893()
        {
            // INI is created only if missing, so the statements below always have a table to work
            // on.
            if (!DM.ObjectExist(ObjectType.Table, "INI", "INI"))
                DM.CreateTable("INI");
            // COUNT(Audit) counts only non-NULL values. A table whose rows all have NULL Audit
            // counts 0 and also gets a new row.
            this.MSSQLDM.ExecuteSQL("IF ((SELECT Count(Audit) FROM INI) IN (0)) INSERT INTO INI (Audit) VALUES (1)");
            // Runs after the insert, so every INI row ends with Audit = 1. For example, one
            // existing row with Audit 0 is changed to 1, and an empty table gets one row with
            // Audit 1.
            this.MSSQLDM.ExecuteSQL("UPDATE INI SET Audit = 1");
            // The 'Started Audit' row is written only when the Audit table has no rows, so reruns
            // do not add another.
            this.MSSQLDM.ExecuteSQL("IF ((SELECT Count(ID) FROM Audit) IN (0)) INSERT INTO Audit (TimeStamp, ClientId, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) VALUES (GETDATE(), 0,1,1,1,0,0,'Started Audit',0,0,0,0,0,0)");
        }

        [OpusDB(1894, OpusAppVer.Opus71, 1894, OPUS.Main.OpusBuild.General)]
        public void Update1894()
        {
            // DeleteField runs with no existence check, and dropping the column discards its
            // stored values before CreateField adds it again with its current definition.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");

            // Rows flagged HasFHNumber have their birth date cleared, and their health group is
            // cleared in NoPatientActor as well.
            this.MSSQLDM.ExecuteSQL("UPDATE MainActor SET BirthDate = NULL WHERE HasFHNumber = 1;");
            // Rows are selected by HasFHNumber and not by BirthDate, so clearing BirthDate on the
            // line above does not change which rows this statement reaches.
            this.MSSQLDM.ExecuteSQL("UPDATE NoPatientActor SET HealthGroup = NULL WHERE ActorID IN (SELECT ActorID FROM MainActor WHERE HasFHNumber = 1);");
        }

        [OpusDB(1895, OpusAppVer.Opus70, 1895, OPUS.Main.OpusBuild.General)]
        public void Update1895()
        {
            // Recreates the insert and update procedures for RecordTextView by name.
            DM.CreateSP("InsertRecordTextView");
            DM.CreateSP("UpdateRecordTextView");
        }

        /// <summary>
        /// This has the same unguarded pattern as Update1885, applied to Journal.UtskTekst.
        /// </summary>
        [OpusDB(1896, OpusAppVer.Opus70, 1896, OPUS.Main.OpusBuild.General)]
        public void Update1896()
        {
            //Change the length of UtskTekst to 300
            this.MSSQLDM.ExecuteSQL("ALTER TABLE Journal ALTER COLUMN UtskTekst VARCHAR(300)");
        }

        [OpusDB(1897, OpusAppVer.Opus70, 1897, OPUS.Main.OpusBuild.General)]
        public void Update1897()
        {
            // Rebuilds PivotPatient again, after Update1889.
            DM.CreateView("PivotPatient");
        }


        [OpusDB(1899, OpusAppVer.Opus70, 1899, OPUS.Main.OpusBuild.General)]
        public void Update1899()
        {
            // This is the same drop-then-create pattern as Update1894, so existing DisplayedName
            // values do not survive.
            DM.DeleteField("MainActor", "DisplayedName");
            DM.CreateField("MainActor", "DisplayedName");
        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1900, OpusAppVer.Opus71, 1900, OPUS.Main.OpusBuild.General)]
        public void Update1900()
        {
        }

        [OpusDB(1901, OpusAppVer.Opus70, 1901, OPUS.Main.OpusBuild.General)]
        public void Update1901()
        {
            // Repeats the four display-name updates from Update1888, then rewrites only the dental
            // mapping XML from Update1889.
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotPatient + "'WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotEconomy + "'WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotDental + "'WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource set DataSourceName = N'" + OPUS.General.Functions.GetRightText(Properties.Resources.frmPivotReport_PivotBooking + "'WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' "));
            this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_NO() + @"' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
        }

        [OpusDB(1902, OpusAppVer.Opus70, 1902, OPUS.Main.OpusBuild.General)]
        public void Update1902()
        {
            // Registers predefined Setting 292 in the same way as the other UpdatePreDefValue
            // calls.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 292, true);

        }

        [OpusDB(1903, OpusAppVer.Opus71, 1903, OPUS.Main.OpusBuild.General)]
        public void Update1903()
        {
            // Adds PopupRememberNotes only when ActorRememberNotes lacks it.
            if (!DM.ObjectExist(ObjectType.Column, "ActorRememberNotes", "PopupRememberNotes"))
                DM.CreateField("ActorRememberNotes", "PopupRememberNotes");
        }

        [OpusDB(1904, OpusAppVer.Opus71, 1904, OPUS.Main.OpusBuild.General)]
        public void Update1904()
        {
            // Declared NOT NULL with a getdate() default, so existing rows receive the time of the
            // upgrade.
            if (!DM.ObjectExist(ObjectType.Column, "lnkActorGroup", "TimeStamp"))
                MSSQLDM.ExecuteSQL("ALTER TABLE [lnkActorGroup] ADD [TimeStamp] datetime NOT NULL CONSTRAINT [DC_lnkActorGroup_TimeStamp] DEFAULT getdate()");
            // Recreated after the column is added so the procedure can reference TimeStamp.
            DM.CreateSP("InsertLnkActorGroup");
        }
        /// <summary>
        /// The Entity enum value is cast to int and used as the predefined PermissionEntity ID.
        /// </summary>
        [OpusDB(1905, OpusAppVer.Opus71, 1905, OPUS.Main.OpusBuild.General)]
        public void Update1905()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PatientGUID, true);

        }

        [OpusDB(1906, OpusAppVer.Opus71, 1906, OPUS.Main.OpusBuild.General)]
        public void Update1906()
        {
            // Four consecutive Setting IDs are registered one call at a time.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 293, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 294, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 295, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 296, true);

        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1907, OpusAppVer.Opus70, 1907, OPUS.Main.OpusBuild.General)]
        public void Update1907()
        {

        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1908, OpusAppVer.Opus71, 1908, OPUS.Main.OpusBuild.General)]
        public void Update1908()
        {
        }

        /// <summary>
        /// Registers Setting 297. Then, only when some RegSetting row for Setting 29 holds value 7,
        /// it inserts one 297 row per business that has Setting 157. The value stored is a journal
        /// ID found per business.
        /// </summary>
        [OpusDB(1909, OpusAppVer.Opus70, 1909, OPUS.Main.OpusBuild.General)]
        public void Update1909()
        {
            // This flag is the only link between the Setting 29 scan and the insert loop below. If
            // it stays false, no RegSetting rows are written.
            bool zInsertLastMaturationDay10 = false;
            string SSQL = "";
            int zAffectedRows = 0;


            // This call always runs, even when the scan below finds no value 7 and nothing is
            // inserted.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 297, true);

            // SSQL and zAffectedRows are out-parameters required by ExecuteSQLAdapter. Their
            // values are not read afterwards.
            DataSet ds = MSSQLDM.ExecuteSQLAdapter("SELECT SettingValue FROM RegSetting WHERE Setting_ID = 29", ref zAffectedRows, ref SSQL);
            // An empty result table runs the loop zero times, so the flag stays false.
            if (ds.Tables.Count > 0)
            {
                int zSettingValue = -1;
                // Stops at the first matching row. A value that does not parse leaves
                // zSettingValue at 0, so it never matches 7.
                for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                {
                    int.TryParse(ds.Tables[0].Rows[i]["SettingValue"].ToString(), out zSettingValue);
                    //Check for Economy
                    if (zSettingValue == 7)
                    {
                        // One matching row is enough, so the scan stops here.
                        zInsertLastMaturationDay10 = true;
                        break;
                    }
                }
            }

            // Example: RegSetting rows for Setting 29 with values 3 and 7 set the flag on the
            // second row, and the insert loop runs.
            if (zInsertLastMaturationDay10)
            {
                // Each business that already has setting 157 gets its own 297 row. Businesses
                // without 157 get none.
                DataSet ds2 = MSSQLDM.ExecuteSQLAdapter("SELECT Business_ID FROM RegSetting WHERE Setting_ID = 157", ref zAffectedRows, ref SSQL);
                // Each Business_ID row returned for Setting 157 drives one insert. A business
                // listed twice under 157 gets two 297 rows.
                if (ds2.Tables.Count > 0)
                {
                    // The value is overwritten on every loop pass, so the -1 seed is never used in
                    // the SQL.
                    int zValue_ID = -1;
                    for (int i = 0; i < ds2.Tables[0].Rows.Count; i++)
                    {
                        // If Business_ID does not parse, zValue_ID becomes 0. The subquery then
                        // looks up the business with ActorID 0, and the row is still inserted with
                        // Business_ID 0.
                        int.TryParse(ds2.Tables[0].Rows[i]["Business_ID"].ToString(), out zValue_ID);
                        //Get the last exported journal of 2010.
                        string MySQL = "SELECT TOP 1 "
                            + " ID"
                            + " from Journal"
                            + " where"
                            + " ("
                            + " ( Dato >= '2010-01-01 00:00:00' and Dato <= '2010-12-31 23:59:59' )"
                            + " or ( RefDato >= '2010-01-01 00:00:00' and RefDato <= '2010-12-31 23:59:59' )"
                            + " or ( BehDato >= '2010-01-01 00:00:00' and BehDato <= '2010-12-31 23:59:59' )"
                            + " )"
                            + " AND EcoExport_Id <> 0 "
                            + " AND RID = (SELECT BusinessLicenseID FROM Business WHERE ActorID = " + zValue_ID.ToString() + ")"
                            + " order by ID desc";

                        // The year bounds are inclusive up to 23:59:59. A journal matches when any
                        // of Dato, RefDato or BehDato falls in 2010, it has a non-zero
                        // EcoExport_Id, and its RID equals the business's license ID. Ordering by
                        // ID descending makes TOP 1 the highest such ID.
                        DataSet ds3 = MSSQLDM.ExecuteSQLAdapter(MySQL, ref zAffectedRows, ref SSQL);
                        // The value is reset to 0 on every pass, so a business with no match does
                        // not inherit the previous business's ID.
                        int zPrevYearLastID = 0;

                        // When this business has no exported journal in 2010, the fallback is the
                        // highest journal ID across all businesses. On an empty Journal table, MAX
                        // returns NULL, TryParse fails, and the stored value is 0.
                        if ((ds3.Tables[0].Rows.Count > 0))
                        {
                            // TOP 1 with ORDER BY ID DESC returns at most one row, so Rows[0]
                            // holds the highest matching ID.
                            int.TryParse(ds3.Tables[0].Rows[0]["ID"].ToString(), out zPrevYearLastID);
                        }
                        else
                        {
                            // MAX(ID) returns exactly one row, even on an empty table, so the row
                            // check that follows only guards the shape of the result.
                            DataSet ds4 = MSSQLDM.ExecuteSQLAdapter("SELECT MAX(ID) FROM Journal", ref zAffectedRows, ref SSQL);
                            if (ds4.Tables[0].Rows.Count > 0)
                            {
                                // Example: business 12 has no qualifying journal and the highest
                                // Journal ID is 5000. The insert below then writes Setting_ID 297,
                                // SettingValue 5000 and Business_ID 12.
                                int.TryParse(ds4.Tables[0].Rows[0][0].ToString(), out zPrevYearLastID);
                            }
                        }

                        // A plain INSERT with no existence check. Running this step twice adds a
                        // second 297 row for each business.
                        this.MSSQLDM.ExecuteSQL("INSERT INTO RegSetting (Setting_ID,SettingValue, Business_ID) VALUES (297, " + zPrevYearLastID.ToString() + "," + zValue_ID.ToString() + ")");

                    }
                }
            }
        }

        [OpusDB(1910, OpusAppVer.Opus71, 1910, OPUS.Main.OpusBuild.General)]
        public void Update1910()
        {
            // Registers the PermissionEntity entry whose ID is the int value of Entity.LOUT.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.LOUT, true);

        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1911, OpusAppVer.Opus70, 1911, OPUS.Main.OpusBuild.General)]
        public void Update1911()
        {

        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1912, OpusAppVer.Opus70, 1912, OPUS.Main.OpusBuild.General)]
        public void Update1912()
        {

        }

        [OpusDB(1913, OpusAppVer.Opus71, 1913, OPUS.Main.OpusBuild.General)]
        public void Update1913()
        {
            //Add Queue Category table and add it to Recall
            if (!DM.ObjectExist(ObjectType.Table, "QueueCategory", "QueueCategory")) { DM.CreateTable("QueueCategory"); }

            // Level is added only when missing. The old QueueCategoryGUID column is dropped before
            // QueueCategory_GUID is added, so Recall ends with only the new column name.
            if (!DM.ObjectExist(ObjectType.Column, "Recall", "Level")) { DM.CreateField("Recall", "Level"); }
            if (DM.ObjectExist(ObjectType.Column, "Recall", "QueueCategoryGUID")) { DM.DeleteField("Recall", "QueueCategoryGUID"); }
            if (!DM.ObjectExist(ObjectType.Column, "Recall", "QueueCategory_GUID")) { DM.CreateField("Recall", "QueueCategory_GUID"); }


            // The insert and update procedures for Recall are recreated after the column changes,
            // so they are built against the new columns.
            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(1914, OpusAppVer.Opus70, 1914, OPUS.Main.OpusBuild.General)]
        public void Update1914()
        {
            // Adds CommunicationContent only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "DentalRecordCommunicationItem", "CommunicationContent"))
            { DM.CreateField("DentalRecordCommunicationItem", "CommunicationContent"); }
        }

        [OpusDB(1915, OpusAppVer.Opus70, 1915, OPUS.Main.OpusBuild.General)]
        public void Update1915()
        {
            // Four separate PermissionEntity IDs are registered. They are not consecutive, so each
            // one is listed on its own line.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 76, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 87, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 116, true);
        }

        [OpusDB(1916, OpusAppVer.Opus70, 1916, OPUS.Main.OpusBuild.General)]
        public void Update1916()
        {
            // Adds GuardianSSN to ExportedInvoices only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "GuardianSSN"))
            { DM.CreateField("ExportedInvoices", "GuardianSSN"); }
        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1917, OpusAppVer.Opus70, 1917, OPUS.Main.OpusBuild.General)]
        public void Update1917()
        {
        }

        [OpusDB(1918, OpusAppVer.Opus71, 1918, OPUS.Main.OpusBuild.General)]
        public void Update1918()
        {
            // The PermissionEntityGroup entry is registered before the PermissionEntity entry in
            // this step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], 16, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 148, true);
        }

        [OpusDB(1919, OpusAppVer.Opus70, 1919, OPUS.Main.OpusBuild.General)]
        public void Update1919()
        {
            // Adds HasAttachments only when MessageCentral lacks it.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "HasAttachments"))
            { DM.CreateField("MessageCentral", "HasAttachments"); }
        }

        [OpusDB(1920, OpusAppVer.Opus70, 1920, OPUS.Main.OpusBuild.General)]
        public void Update1920()
        {
            // Sets the DiagnosisName text for four diagnosis codes (4072, 5033, 5447, 5449) in one
            // price list chosen by GUID. Each UPDATE has its own StringBuilder and its own
            // ExecuteSQL call. The spaces and newlines added by Append are only whitespace inside
            // the statement.
            StringBuilder sql48 = new StringBuilder();
            sql48.Append("UPDATE SeReferencePriceList \n");
            sql48.Append("SET    DiagnosisName = 'Omfattande tandslitage på grund av abrasion eller attrition in i dentinet' \n");
            sql48.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            // diagnosiscode is compared with an integer literal, while PriceList_GUID is compared
            // with a quoted string.
            sql48.Append("       AND diagnosiscode = 4072");

            this.MSSQLDM.ExecuteSQL(sql48.ToString());


            StringBuilder sql1 = new StringBuilder();
            sql1.Append(" \n");
            sql1.Append("UPDATE SeReferencePriceList \n");
            sql1.Append("SET    DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidliggande tänder varav minst en inom position 5-5' \n");
            sql1.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            sql1.Append("       AND diagnosiscode = 5033");

            // This statement and the next two have the same WHERE shape and differ only in the
            // code and the text.
            this.MSSQLDM.ExecuteSQL(sql1.ToString());

            StringBuilder sql2 = new StringBuilder();
            sql2.Append(" \n");
            sql2.Append("UPDATE SeReferencePriceList \n");
            sql2.Append("SET    DiagnosisName = 'Implantatkonstruktion i helt tandlös käke med fraktur, annan skada eller slitage, skadade komponenter, ny implantat- eller tandförlust när implantkonstruktion ska byggas om, byggas ut till helkäksimplantat eller ändras till täckprotes eller ny implantat eller tandförlust i käke som medför att samtliga tänder förlorats och nytt delimplantat placeras bredvid befintlig implantatkonstruktion. Helt tandlös käke som har implantat installerade men med avsaknad av suprakonstruktion. ' \n");
            sql2.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            sql2.Append("       AND diagnosiscode = 5447");

            this.MSSQLDM.ExecuteSQL(sql2.ToString());

            StringBuilder sql3 = new StringBuilder();
            sql3.Append(" \n");
            sql3.Append("UPDATE SeReferencePriceList \n");
            sql3.Append("SET    DiagnosisName = 'Implantatkonstruktion i en eller tvåtandslucka eller i tandposition 5 vid diagnos/tillstånd 5011 eller 5034 med  - fraktur, annan skada eller slitage,  - skadade komponenter,  - ny implantat- eller tandförlust bredvid ett befintligt implantat när befintlig implantatkonstruktion ska byggas om eller byggas ihop med tand, eller - infraposition 2 mm eller mer i överkäken tandposition 3-3' \n");
            sql3.Append("WHERE  PriceList_GUID = '57A8A90D-8486-47E3-BF82-8AED62524AB0' \n");
            sql3.Append("       AND diagnosiscode = 5449 ");

            // Each statement touches only the rows for its own code. Running the step again writes
            // the same text again.
            this.MSSQLDM.ExecuteSQL(sql3.ToString());

        }

        [OpusDB(1921, OpusAppVer.Opus71, 1921, OPUS.Main.OpusBuild.General)]
        public void Update1921()
        {
            // Creates KithRecipients only when the table does not exist.
            if (!DM.ObjectExist(ObjectType.Table, "KithRecipients", "KithRecipients")) { DM.CreateTable("KithRecipients"); }
        }

        [OpusDB(1922, OpusAppVer.Opus71, 1922, OPUS.Main.OpusBuild.General)]
        public void Update1922()
        {
            // A new MainFetcher is given this class's DBFetcher login, so it reads the economy
            // type from the same database.
            MainFetcher fetcher = new MainFetcher();
            fetcher.LoginInfo = this.DBFetcher.LoginInfo;
            // Any economy type other than EconomyType.Tandvard enters the branch below. With
            // Tandvard the step does nothing.
            EconomyType Economy = fetcher.GetDBEconomyType();

            //Only create if ecomony
            if (Economy != EconomyType.Tandvard)
            {
                // Each of the four tables is created only when missing, so a partly upgraded
                // database gets only the tables it still lacks.
                if (!this.DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar"))
                {
                    this.DM.CreateTable("Ansvar");
                }
                if (!this.DM.ObjectExist(ObjectType.Table, "CashBalance", "CashBalance"))
                {
                    this.DM.CreateTable("CashBalance");
                }
                if (!this.DM.ObjectExist(ObjectType.Table, "Saldo", "Saldo"))
                {
                    this.DM.CreateTable("Saldo");
                }
                if (!this.DM.ObjectExist(ObjectType.Table, "TransReg", "TransReg"))
                {
                    this.DM.CreateTable("TransReg");
                }

                this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                this.MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
            }
        }

        [OpusDB(1923, OpusAppVer.Opus71, 1923, OPUS.Main.OpusBuild.General)]
        public void Update1923()
        {
        }

        /// <summary>
        /// Renames the permission with fixed ID 38, setting Name and Description to the same text.
        /// </summary>
        [OpusDB(1924, OpusAppVer.Opus70, 1924, OPUS.Main.OpusBuild.General)]
        public void Update1924()
        {
            //Rename the PUL printout permission
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Name='PUL-utskrift', Description='PUL-utskrift' WHERE PermissionEntityID=38");
        }

        [OpusDB(1925, OpusAppVer.Opus71, 1925, OPUS.Main.OpusBuild.General)]
        public void Update1925()
        {
            // The two views and then the procedure are rebuilt in this order by name, with
            // definitions supplied by DM.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
        }

        [OpusDB(1926, OpusAppVer.Opus70, 1926, OPUS.Main.OpusBuild.General)]
        public void Update1926()
        {
        }

        /// <summary>
        /// Rebuilds ExternalMessageRecipientView by name.
        /// </summary>
        [OpusDB(1927, OpusAppVer.Opus71, 1927, OPUS.Main.OpusBuild.General)]
        public void Update1927()
        {
            DM.CreateView("ExternalMessageRecipientView");
        }

        /// <summary>
        /// The body is empty, so this step number makes no change.
        /// </summary>
        [OpusDB(1928, OpusAppVer.Opus71, 1928, OPUS.Main.OpusBuild.General)]
        public void Update1928()
        {
        }
        #endregion

        #endregion

        /// <summary>
        /// This step sits after the regions but is tagged 1898, the number between Update1897 and
        /// Update1899.
        /// </summary>
        [OpusDB(1898, OpusAppVer.Opus70, 1898, OPUS.Main.OpusBuild.General)]
        public void Update1898()
        {
            // Supply is built with the database culture from MSSQLDM's login and then given that
            // same LoginInfo before the social-insurance update runs with the UpdateEmptyValues
            // option.
            Supply sup = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = this.MSSQLDM.LoginInfo;
            sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateEmptyValues);
        }
    }
}
