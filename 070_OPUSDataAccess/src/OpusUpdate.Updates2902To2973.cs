/*
 * Applies a series of numbered database update steps, one public method per step, each tagged with
 * an OpusDB attribute whose first and third numbers equal the number in the method name. Schema
 * work goes through DM: it checks whether a column, table or index exists, creates or changes it,
 * rebuilds views and stored procedures, and loads predefined rows by table name and id. Raw SQL
 * goes through MSSQLDM.ExecuteSQLWithDBEvent. Price-list work goes through Supply or
 * ExternalServiceModifier objects that take MSSQLDM's LoginInfo. Several steps only call an
 * earlier step to run its work again, and the methods do not appear in numeric order.
 */
using System.Collections.Generic;
using System;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Linq;
using OPUS.DataAccess.Main;
using System.Security.Cryptography;
using OPUS.DataAccess;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// DM is used for schema objects and predefined values.
        /// </summary>
        /// <summary>
        /// MSSQLDM runs raw SQL and supplies the login info and culture used by Supply.
        /// </summary>


        [OpusDB(2903, OpusAppVer.Opus71, 2903, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2903()
        {
            // Sets the service's default address and then the address on each registration of that
            // same service GUID, so both tables hold the same value. Update2915 runs this method
            // again.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET DefaultURL = 'https://ws.sjukra.is/tlk/tlk.svc/basic' WHERE ExternalServiceGUID = '6FC0AE7F-FB5A-4114-B416-DEE93A1152D5';");
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE RegExternalService SET URL = 'https://ws.sjukra.is/tlk/tlk.svc/basic' WHERE ExternalService_GUID = '6FC0AE7F-FB5A-4114-B416-DEE93A1152D5';");
        }

        [OpusDB(2904, OpusAppVer.Opus71, 2904, OPUS.Main.OpusBuild.General)]
        public void Update2904()
        {
            // Moves treatments from one insurance GUID to another. The two pairs share no GUID, so
            // the result does not depend on which statement runs first.
            MSSQLDM.ExecuteSQLWithDBEvent("Update Treatment Set Insurance_Guid='{544491C7-2E95-41AC-9173-13C7A930FB46}' Where Insurance_Guid='{0AD7B610-2F42-4ABB-9E1E-D931DA9C5B02}'");
            MSSQLDM.ExecuteSQLWithDBEvent("Update Treatment Set Insurance_Guid='{EBD17648-ADA0-4489-964D-F885AF3898CA}' Where Insurance_Guid='{7D1824E4-61B9-4E74-9267-4395F3062136}'");
        }


        [OpusDB(2907, OpusAppVer.Opus71, 2907, OPUS.Main.OpusBuild.General)]
        public void Update2907()
        {
            //' Remove nonexisting feature
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Permission WHERE PermissionEntity_ID = 82;");
            // Permission rows that point at entity 82 are deleted before the entity row itself. If
            // a foreign key links the two tables, the reverse order would fail while those rows
            // still referenced it.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PermissionEntity WHERE PermissionEntityID = 82;");
        }

        [OpusDB(2908, OpusAppVer.Opus71, 2908, OPUS.Main.OpusBuild.General)]
        public void Update2908()
        {
            // Looks up the predefined PermissionEntity table by name and applies its row with id
            // 224.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 224, true);
        }

        [OpusDB(2909, OpusAppVer.Opus71, 2909, OPUS.Main.OpusBuild.General)]
        public void Update2909()
        {
            // The Setting row with id 437 applied here is the row whose SettingCode Update2912
            // changes later.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 225, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 437, true);
        }

        [OpusDB(2911, OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
        public void Update2911()
        {
            // Each column is added only when it is missing, so running this step again does not
            // try to create a column twice.
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "System_GUID")) //OPUS-1940
            {
                DM.CreateField("Treatment", "System_GUID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Irrigation_GUID")) //OPUS-1940
            {
                DM.CreateField("Treatment", "Irrigation_GUID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "TopFilling_GUID")) //OPUS-1940
            {
                DM.CreateField("Treatment", "TopFilling_GUID");
            }            

            // The procedures and view are rebuilt after the new Treatment columns exist. Any of
            // them that read those columns will therefore find them.
            DM.CreateSP("SelectMaterialbondingByOCode");
            DM.CreateSP("SelectRecordTextTables");
            DM.CreateSP("UpdateRecordTextView");
            DM.CreateSP("InsertRecordTextView");
            DM.CreateView("RecordTextView");
        }

        [OpusDB(2912, OpusAppVer.Opus71, 2912, OPUS.Main.OpusBuild.General)]
        public void Update2912()
        {
            // Changes only the row with SettingID 437, the predefined Setting row that Update2909
            // applies.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Setting SET SettingCode = 45 WHERE SettingID = 437; "); //OPUS-1945
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2913, OpusAppVer.Opus71, 2913, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2913()
        {
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2914, OpusAppVer.Opus71, 2914, OPUS.Main.OpusBuild.General)]
        public void Update2914()
        {
        }

        [OpusDB(2915, OpusAppVer.Opus71, 2915, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2915()
        {
            // Runs both UPDATE statements of Update2903 again, on ExternalService and on
            // RegExternalService.
            Update2903(); //Update RegExternalService
        }

        [OpusDB(2916, OpusAppVer.Opus71, 2916, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)] //OPUS-1758
        public void Update2916()
        {
            // For tables, ObjectExist receives the table name as both the second and the third
            // argument. Each of the three tables is created only if it is absent.
            if (!DM.ObjectExist(ObjectType.Table, "SignatureDevice", "SignatureDevice"))
            {
                DM.CreateTable("SignatureDevice");
            }

            if (!DM.ObjectExist(ObjectType.Table, "lnkSignatureDeviceBusiness", "lnkSignatureDeviceBusiness")) 
            {
                DM.CreateTable("lnkSignatureDeviceBusiness");
            }

            if (!DM.ObjectExist(ObjectType.Table, "Signature", "Signature")) 
            {
                DM.CreateTable("Signature");
            }
        }

        //OPUS-1826
        [OpusDB(2917, OpusAppVer.Opus71, 2917, OPUS.Main.OpusBuild.General)]
        public void Update2917()
        {
            // Update2921 rebuilds this same procedure again, together with its WithinDates
            // variant.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB(2918, OpusAppVer.Opus71, 2918, OPUS.Main.OpusBuild.General)] //OPUS-1789
        public void Update2918()
        {
            // All four columns are guarded, so a rerun adds only the ones still missing. The views
            // and procedures below are rebuilt only after every column exists.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "EHFReference"))
            {
                DM.CreateField("CustomerActor", "EHFReference");
            }

            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "BuyersReference"))
            {
                DM.CreateField("CustomerActor", "BuyersReference");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Betaling", "EHFReference"))
            {
                DM.CreateField("Betaling", "EHFReference");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Betaling", "OrderReference"))
            {
                DM.CreateField("Betaling", "OrderReference");
            }

            // The views are created before the Insert, Update and Select procedures that follow.
            DM.CreateView("Customer");
            DM.CreateView("BPatient");
            DM.CreateView("Patient");

            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");
        }

        //OPUS-1642 

        [OpusDB(2920, OpusAppVer.Opus71, 2920, OPUS.Main.OpusBuild.General)] //OPUS-1601
        public void Update2920()
        {
            // Adds the column only when it is missing, then rebuilds the three customer procedures
            // that Update2918 also rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "IncludeHsaID"))
            {
                DM.CreateField("CountyActor", "IncludeHsaID");
            }            

            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("SelectCustomer");
        }

        [OpusDB(2921, OpusAppVer.Opus71, 2921, OPUS.Main.OpusBuild.General)]
        public void Update2921()
        {
            // Rebuilds the procedure from Update2917 and adds the WithinDates variant, which
            // Update2941 rebuilds once more.
            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingDynamicWithinDates");
        }

        //OPUS-1642 and some 1789
        [OpusDB(2922, OpusAppVer.Opus71, 2922, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2922()
        {
        }

        //OPUS-1804
        [OpusDB(2923, OpusAppVer.Opus71, 2923, OPUS.Main.OpusBuild.General)]
        public void Update2923()
        {
            // Adds APIKey to PayTerminalPhysical and rebuilds both procedures. Update2927 later
            // removes this column.
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "APIKey"))
            {
                DM.CreateField("PayTerminalPhysical", "APIKey");
            }

            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2924, OpusAppVer.Opus71, 2924, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2924()
        {
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2925, OpusAppVer.Opus71, 2925, OPUS.Main.OpusBuild.General)]
        public void Update2925()
        {
        }


        //OPUS-1806 fix update 2923 (this wasn't supposed to be called)
        [OpusDB(2927, OpusAppVer.Opus71, 2927, OPUS.Main.OpusBuild.General)]
        public void Update2927()
        {
            // Drops APIKey only if it is present, which undoes the column that Update2923 adds.
            // The physical-terminal procedures are then rebuilt against the table without that
            // column, and the logical-terminal pair is rebuilt too.
            if (DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "APIKey"))
            {
                DM.DeleteField("PayTerminalPhysical", "APIKey");
            }

            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");

            DM.CreateSP("InsertPayTerminalLogical");
            DM.CreateSP("UpdatePayTerminalLogical");
        }

        [OpusDB(2928, OpusAppVer.Opus71, 2928, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)] //OPUS-2023
        public void Update2928()
        {
            // Applies predefined PermissionEntity row 229. Update2933 calls this method again.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 229, true);
        }


        [OpusDB(2930, OpusAppVer.Opus71, 2930, OPUS.Main.OpusBuild.General)]
        public void Update2930()
        {
            // Applies predefined Setting row 438. Update2945 calls this method again.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 438, true);
        }

        [OpusDB(2933, OpusAppVer.Opus71, 2933, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2933()
        {
            // Runs Update2928 again, so predefined PermissionEntity row 229 is applied a second
            // time.
            Update2928();
        }

        [OpusDB(2934, OpusAppVer.Opus71, 2934, OPUS.Main.OpusBuild.General)]
        public void Update2934()
        {
            // The AuthorizationURL column must exist before the SQL below writes to it.
            if (!DM.ObjectExist(ObjectType.Column, "Certificate", "AuthorizationURL"))
            {
                DM.CreateField("Certificate", "AuthorizationURL");
            }

            // The batch does anything only if at least one registration of the service GUID has a
            // non-null URL2. Each type 9 certificate with an empty AuthorizationURL then takes the
            // URL2 of a registration that links to it. There is no ORDER BY, so when several
            // registrations link to the same certificate, which URL2 is taken is not fixed. A
            // certificate with no linked registration gets NULL, so it stays empty. URL2 is
            // cleared only after it has been copied.
            string sql = "\r\nIF (SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082' AND URL2 IS NOT NULL) <> 0" +
                "\r\nBEGIN" +
                "\r\n\tUPDATE Certificate SET AuthorizationURL = (SELECT TOP 1 R.URL2 FROM RegExternalService R WHERE R.Certificate_GUID = Certificate.CertificateGUID AND R.Certificate_GUID IS NOT NULL AND R.ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082') WHERE CertificateType = 9 AND AuthorizationURL IS NULL;" +
                "\r\n\tUPDATE RegExternalService SET URL2 = NULL WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082';" +
                "\r\nEND";

            // The copy above matches registrations to certificates through Certificate_GUID. It
            // must therefore run before the next statement sets Certificate_GUID to NULL, or
            // nothing would match.
            MSSQLDM.ExecuteSQLWithDBEvent(sql);

            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE RegExternalService SET Certificate_GUID = NULL WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
            // Sets DisplayFields to 1 for the same service GUID. The step ends by applying
            // predefined PermissionEntity row 228.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET DisplayFields = 1 WHERE ExternalServiceGUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 228, true);
        }

        [OpusDB(2935, OpusAppVer.Opus71, 2935, OPUS.Main.OpusBuild.General)]
        public void Update2935()
        {
            // LoginInfo is copied from MSSQLDM before the service is added, so the modifier uses
            // the same login as the rest of this update.
            ExternalServiceModifier ems = new ExternalServiceModifier();
            ems.LoginInfo = MSSQLDM.LoginInfo;
            ems.AddExternalServicesSectra();

            // Applies predefined PermissionEntity row 220 after the external service has been
            // added.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 220, true);
        }

        [OpusDB(2936, OpusAppVer.Opus71, 2936, OPUS.Main.OpusBuild.General)]
        public void Update2936()
        {
            // Applies predefined TreatmentCode row 121.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 121, true);
        }

        [OpusDB(2937, OpusAppVer.Opus71, 2937, OPUS.Main.OpusBuild.General)]
        public void Update2937()
        {
            // Creates the error table only if it does not exist yet.
            if (!DM.ObjectExist(ObjectType.Table, "PRIVILIXServiceError", "PRIVILIXServiceError"))
            {
                DM.CreateTable("PRIVILIXServiceError");
            }
        }

        [OpusDB(2938, OpusAppVer.Opus71, 2938, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)] //OPUS-2027
        public void Update2938()
        {
            // Deletes 15 rate rows by GUID. Each GUID is followed by a SQL comment with a code,
            // and the comment runs to the next line break. The closing parenthesis is placed after
            // its own line break, so the last comment does not hide it.
            string sql = "DELETE FROM InsuranceRatesIs WHERE InsuranceRatesIsGUID IN (" +
                "\r\n'74B6E41C-7856-46F5-B7A2-0C19273C1785', -- 052" +
                "\r\n'099B5E98-A134-4EB5-A645-80B2CC8CBAAA', -- 052T" +
                "\r\n'D0131DC9-1B6D-4A81-ACAB-DE891AC48552', -- 053" +
                "\r\n'F000DB89-4A8C-4765-8057-707AD6473547', -- 053T" +
                "\r\n'C7368F44-8FA2-4692-BECE-B2B06E0BD6EA', -- 054" +
                "\r\n'E4C76BC8-C7C7-4872-88BA-0C4F43A20DB0', -- 054T" +
                "\r\n'7C68CA58-55D1-4CAB-8797-E4E1EE196E70', -- 055" +
                "\r\n'BDE8F84F-60C9-4D30-9D8E-C0DB869AA4E6', -- 055T" +
                "\r\n'D5D18CD2-2AF9-4B15-8025-99A3E12E21FC', -- 117" +
                "\r\n'3DB19CC3-2D35-4D55-9ADC-D99AAC7DA586', -- 511" +
                "\r\n'9A527791-2740-4106-B0F9-B434D8999798', -- 512" +
                "\r\n'0484CE44-0BA2-4CCD-92F0-99CB7A6218A6', -- 513" +
                "\r\n'C95BA0AA-138F-48F0-9D38-9F50BA679B38', -- 552" +
                "\r\n'3BB8E4E6-9394-41E7-8A08-0D3337DD222F', -- 572" +
                "\r\n'D752B9D5-7681-423B-823E-8A8B2E2EB33E'  -- 573" +
                "\r\n)";

            MSSQLDM.ExecuteSQLWithDBEvent(sql);
        }

        [OpusDB(2939, OpusAppVer.Opus71, 2939, OPUS.Main.OpusBuild.General)] //Change internal payment system
        public void Update2939()
        {
            //OPUS-2000 
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "MerchantID"))
            {
                // Adds MerchantID to RegExternalService only when it is missing.
                DM.CreateField("RegExternalService", "MerchantID");
            }
        }


        [OpusDB(2941, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
        public void Update2941()
        {
            // The new column is added before the views are refreshed and recreated, so the views
            // see the current MainActor columns.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "AddressProtection"))
            {
                DM.CreateField("MainActor", "AddressProtection");
            }

            // Views are refreshed before the four views and four procedures are recreated. The
            // step ends by applying PermissionEntity rows 230, 231 and 232.
            DM.RefreshViews();

            DM.CreateView("ClassicPasientCompanyView"); //Модификация на View...
            DM.CreateView("ClassicPasientFirmView"); //Модификация на View...
            DM.CreateView("ClassicPasientWorkerView"); //Модификация на View...
            DM.CreateView("ClassicPasientView"); //Модификация на View...

            DM.CreateSP("SelectTodayList"); //Модификация на SP...
            DM.CreateSP("SelectGhostBookingDynamicWithinDates"); //Модификация на SP...
            DM.CreateSP("InsertPatientNo"); //Модификация на SP...
            DM.CreateSP("UpdatePatientNo"); //Модификация на SP...

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 230, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 231, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 232, true);
        }


        [OpusDB(2943, OpusAppVer.Opus71, 2943, OPUS.Main.OpusBuild.General)] //OPUS-2046
        public void Update2943()
        {
            // Changes the existing CAT.ResearchNumber column. There is no existence check, so this
            // line expects the column to be there.
            DM.UpdateField("CAT", "ResearchNumber");
        }

        [OpusDB(2944, OpusAppVer.Opus71, 2944, OPUS.Main.OpusBuild.General)]
        public void Update2944()
        {
            // Sets DisplayFields to 33284 for one external service, identified by its GUID.
            string sql = "UPDATE ExternalService SET DisplayFields = 33284 WHERE ExternalServiceGUID = 'E1F2897D-78A7-4B93-852D-34E79EBCF344'";

            MSSQLDM.ExecuteSQLWithDBEvent(sql);
        }

        [OpusDB(2945, OpusAppVer.Opus71, 2945, OPUS.Main.OpusBuild.General)] //Fix update 2930
        public void Update2945()
        {
            // Runs Update2930 again, so predefined Setting row 438 is applied a second time.
            Update2930();
        }

        [OpusDB(2946, OpusAppVer.Opus71, 2946, OPUS.Main.OpusBuild.General)]
        public void Update2946() //OPUS-1955
        {
            // The index is dropped before the RefTB columns are changed and recreated afterwards.
            // The existence checks on both sides let the step run whether or not the index is
            // present at that moment.
            if (DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.DeleteIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }

            DM.UpdateField("Journal", "RefTB");

            // The import tables may be absent, so RefTB is changed in them only when the table
            // exists. Journal.RefTB is changed without such a check.
            if (DM.ObjectExist(ObjectType.Table, "JournalImport", "JournalImport"))
            {
                DM.UpdateField("JournalImport", "RefTB");
            }

            if (DM.ObjectExist(ObjectType.Table, "JournalImportLog", "JournalImportLog"))
            {
                DM.UpdateField("JournalImportLog", "RefTB");
            }

            // Recreates the index only if nothing else has created it since it was dropped above.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }
        }

        [OpusDB(2947, OpusAppVer.Opus71, 2947, OPUS.Main.OpusBuild.General)]
        public void Update2947()
        {
            // Applies the PermissionEntity row whose id is the int value of Entity.FilterByCancel.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.FilterByCancel, true);

            // Inserts permission 213 with value 32 for the user group only when that group exists
            // exactly once and has no row for 213 yet. Running the batch again therefore adds no
            // duplicate row.
            string sql = "\r\nDECLARE @AdminGroup INT = (SELECT COUNT(*) FROM UserGroup WHERE UserGroupGUID = '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC');" +
                "\r\nDECLARE @PermissionCount INT = (SELECT COUNT(*) FROM Permission WHERE PermissionEntity_ID = 213 AND UserGroup_GUID = '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC');" +
                "\r\nIF @AdminGroup = 1 AND @PermissionCount = 0" +
                "\r\nBEGIN" +
                "\r\n  INSERT INTO Permission (PermissionEntity_ID, UserGroup_GUID, Permission) VALUES (213, '43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC', 32 ); -- create default value for permission and admin group" +
                "\r\nEND";

            MSSQLDM.ExecuteSQLWithDBEvent(sql);
        }

        [OpusDB(2949, OpusAppVer.Opus71, 2949, OPUS.Main.OpusBuild.General)]
        public void Update2949() //OPUS-2068
        {
            // The Password column is changed only in the tables that have it. The two ExternalUser
            // procedures are rebuilt after that.
            if (DM.ObjectExist(ObjectType.Column, "ExternalUser", "Password"))
            {
                DM.UpdateField("ExternalUser", "Password");
            }

            if (DM.ObjectExist(ObjectType.Column, "PasswordHistory", "Password"))
            {
                DM.UpdateField("PasswordHistory", "Password");
            }

            DM.CreateSP("InsertExternalUser");
            DM.CreateSP("UpdateExternalUser");
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2950, OpusAppVer.Opus71, 2950, OPUS.Main.OpusBuild.General)]
        public void Update2950()
        {
        }


        [OpusDB(2957, OpusAppVer.Opus71, 2957, OPUS.Main.OpusBuild.General)]
        public void Update2957()
        {
            // Rebuilds InsertPatientNo on its own. Update2941 also rebuilt it, together with
            // UpdatePatientNo.
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2958, OpusAppVer.Opus71, 2958, OPUS.Main.OpusBuild.General)]
        public void Update2958()
        {
            // Rebuilds the pair of work-period procedures for the normal and the callcenter lists.
            DM.CreateSP("SelectWorkPeriodDynamic");
            DM.CreateSP("SelectWorkPeriodDynamicCallcenter");
        }

        [OpusDB(2959, OpusAppVer.Opus71, 2959, OPUS.Main.OpusBuild.General)]
        public void Update2959()
        {
            // The column must exist before the UPDATE below copies values into it.
            if (!DM.ObjectExist(ObjectType.Column, "AnnouncementArea", "NewChildsToEmployee_ID"))
            {
                DM.CreateField("AnnouncementArea", "NewChildsToEmployee_ID");
            }

            // Copies NewChildsToEmployee_ID from the setting each area points to. Areas whose
            // AnnouncementSetting_ID matches no setting get NULL.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE AnnouncementArea SET NewChildsToEmployee_ID = (SELECT NewChildsToemployee_ID FROM AnnouncementSetting WHERE AnnouncementArea.AnnouncementSetting_ID = AnnouncementSetting.AnnouncementSettingID)");
        }

        [OpusDB(2960, OpusAppVer.Opus71, 2960, OPUS.Main.OpusBuild.General)]
        public void Update2960() //OPUS-2069
        {
            // Changes Status from one code to another, but only for type 8 terminals.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE CAT SET Status = 'DA1' WHERE TerminalType = 8 AND Status = 'D@4'");
        }

        [OpusDB(2961, OpusAppVer.Opus71, 2961, OPUS.Main.OpusBuild.General)]
        public void Update2961() //OPUS-2091
        {
            // Reason1 is changed without an existence check. Each of the six contact columns is
            // then added only if it is missing.
            DM.UpdateField("Announcement", "Reason1");

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Mobile"))
            {
                DM.CreateField("Announcement", "Mobile");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Email"))
            {
                DM.CreateField("Announcement", "Email");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianMobile"))
            {
                DM.CreateField("Announcement", "GuardianMobile");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianEmail"))
            {
                DM.CreateField("Announcement", "GuardianEmail");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2Mobile"))
            {
                DM.CreateField("Announcement", "Guardian2Mobile");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "Guardian2Email"))
            {
                DM.CreateField("Announcement", "Guardian2Email");
            }
        }

        [OpusDB(2962, OpusAppVer.Opus71, 2962, OPUS.Main.OpusBuild.General)]
        public void Update2962()
        {
            // Rebuilds the pair of work-period list procedures.
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateSP("SelectWorkPeriodListCallcenter");
        }

        [OpusDB(2963, OpusAppVer.Opus71, 2963, OPUS.Main.OpusBuild.General)] //PAYONE kassesystem
        public void Update2963()
        {
            // Adds ExtraID only when it is missing, then rebuilds the physical-terminal
            // procedures, which Update2923 and Update2927 also rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "ExtraID")) 
            {
                DM.CreateField("PayTerminalPhysical", "ExtraID");
            }

            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
        }

        /// <summary>
        /// The body is empty, so applying this step changes nothing in the database.
        /// </summary>
        [OpusDB(2964, OpusAppVer.Opus71, 2964, OPUS.Main.OpusBuild.General)]
        public void Update2964()
        {
        }

        //OPUS-2092
        [OpusDB(2970, OpusAppVer.Opus71, 2970, OPUS.Main.OpusBuild.General)]
        public void Update2970()
        {
            // Adds AddressProtection to Announcement, the same column name that Update2941 adds to
            // MainActor.
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "AddressProtection"))
            {
                DM.CreateField("Announcement", "AddressProtection");
            }
        }

        [OpusDB(2971, OpusAppVer.Opus71, 2971, OPUS.Main.OpusBuild.General)]
        public void Update2971()
        {
            // Creates the table only when it does not exist.
            if (!DM.ObjectExist(ObjectType.Table, "JrOriginalText", "JrOriginalText"))
            {
                DM.CreateTable("JrOriginalText");
            }
        }

        //OPUS-2082 and others
        [OpusDB(2972, OpusAppVer.Opus71, 2972, OPUS.Main.OpusBuild.General)]
        public void Update2972()
        {
            // The three Autogen columns are added first. The Business and Enterprise views and
            // their procedures are rebuilt afterwards.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "AutogenHygien"))
            {
                DM.CreateField("EconomySettingActor", "AutogenHygien");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "AutogenAmount"))
            {
                DM.CreateField("EconomySettingActor", "AutogenAmount");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "AutogenProductNo"))
            {
                DM.CreateField("EconomySettingActor", "AutogenProductNo");
            }

            DM.CreateView("Business"); //Модификация на View
            DM.CreateSP("InsertBusiness"); //Модификация на SP
            DM.CreateSP("UpdateBusiness"); //Модификация на SP

            DM.CreateView("Enterprise"); //Модификация на View
            DM.CreateSP("InsertEnterprise"); //Модификация на SP
            DM.CreateSP("UpdateEnterprise"); //Модификация на SP
        }

        [OpusDB(2973, OpusAppVer.Opus71, 2973, OPUS.Main.OpusBuild.General)]
        public void Update2973()
        {
            // The column and the link table come first, then the BookingModel view and its Insert
            // and Update procedures.
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "AutoInvoice"))
            {
                DM.CreateField("BookingModelObject", "AutoInvoice");
            }

            if (!DM.ObjectExist(ObjectType.Table, "lnkDentalRecordBookingModel", "lnkDentalRecordBookingModel"))
            {
                DM.CreateTable("lnkDentalRecordBookingModel");
            }

            DM.CreateView("BookingModel"); //Модификация на View
            DM.CreateSP("InsertBookingModel"); //Модификация на SP
            DM.CreateSP("UpdateBookingModel"); //Модификация на SP
        }

        [OpusDB(2951, OpusAppVer.Opus71, 2951, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2951()
        {
            // Supply is built from the database culture and then given MSSQLDM's LoginInfo before
            // any special function runs.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Both blocks are guarded by SpecialFunctionHasPriceList, so a rerun skips a block
            // whose price list GUID is already present.
            if (!supply.SpecialFunctionHasPriceList("B4A034D3-4EA5-49D8-9584-E0F27D4D1195"))
            {

                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
                supply.SpecialFunctionUpdateSjukra("B4A034D3-4EA5-49D8-9584-E0F27D4D1195");
            }

            if (!supply.SpecialFunctionHasPriceList("0BFDFC94-1AEC-471D-B7F6-4AFDA9C62680"))
            {
                DateTime newPriceListDate = new DateTime(2025, 1, 1);
                // The first GUID passed here is the GUID that Update2905 passes last when it
                // creates its list. Update2905 in turn starts from the GUID created last in
                // Update2902, so the three steps form a chain.
                supply.CreateNewPriceListWithSjukraTaxes("9E102AC2-36DA-4A4E-A5E2-62C43D8F7230", "B4A034D3-4EA5-49D8-9584-E0F27D4D1195", "SÌ 1.1.25", newPriceListDate, "0BFDFC94-1AEC-471D-B7F6-4AFDA9C62680");
            }
        }

        [OpusDB(2942, OpusAppVer.Opus71, 2942, OPUS.Main.OpusBuild.General)] //OPUS-2039
        public void Update2942()
        {
            // Runs the social insurance update, then the planned and completed update. After that
            // it adjusts the price list for the two listed procedure GUIDs and a year value.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Update);
            List<string> procedureIDs = new List<string> { "7ED263B2-F218-4D65-8AF3-B08532E2F252", "EA8DD160-D2EF-447F-993D-F55927D98C2B" };
            string priceListGuid = "7268E4B0-0ACE-46F3-BD39-BA10D42D7145";
            supply.AdjustAfterUpdateOfFkPriceList(procedureIDs, 2025, priceListGuid);
        }

        [OpusDB(2929, OpusAppVer.Opus71, 2929, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2929()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Deletes every rate row of price list 5C491D5A before the social insurance update
            // runs. That list is the one Update2905 checks for and passes to
            // SpecialFunctionUpdateSjukra. Update2940 calls this method again.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
        }

        [OpusDB(2926, OpusAppVer.Opus71, 2926, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2926()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Has the same body as Update2929: it deletes the rates of list 5C491D5A, then runs
            // the social insurance update.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
        }

        [OpusDB(2905, OpusAppVer.Opus71, 2905, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2905()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // The first block runs only if list 5C491D5A is not found. It updates social
            // insurance, runs the Sjukra update for that GUID and adds new treatments.
            if (!supply.SpecialFunctionHasPriceList("5C491D5A-5591-444D-9DC4-39A7B466E67E"))
            {
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
                supply.SpecialFunctionUpdateSjukra("5C491D5A-5591-444D-9DC4-39A7B466E67E");
                supply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.Update);
            }

            if (!supply.SpecialFunctionHasPriceList("9E102AC2-36DA-4A4E-A5E2-62C43D8F7230"))
            {
                // Creates list 9E102AC2 only if it is absent. That GUID is the starting GUID that
                // Update2951 passes first.
                DateTime newPriceListDate = new DateTime(2024, 9, 1);
                supply.CreateNewPriceListWithSjukraTaxes("B5664CCC-754E-4F8B-9D94-45AB804C0394", "5C491D5A-5591-444D-9DC4-39A7B466E67E", "SÌ 1.9.24", newPriceListDate, "9E102AC2-36DA-4A4E-A5E2-62C43D8F7230");
            }
        }

        [OpusDB(2902, OpusAppVer.Opus71, 2902, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2902()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            // Unlike Update2905 and Update2951, these calls run without a price-list existence
            // check. The GUID created last here is the starting GUID in Update2905.
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            supply.SpecialFunctionUpdateSjukra("38C121D3-4E2B-4920-AE5A-3EE256D187D5");
            DateTime newPriceListDate = new DateTime(2024, 7, 1);
            supply.CreateNewPriceListWithSjukraTaxes("0A59C942-843D-4337-A40F-0F3872B49738", "38C121D3-4E2B-4920-AE5A-3EE256D187D5", "SÌ 1.7.24", newPriceListDate, "B5664CCC-754E-4F8B-9D94-45AB804C0394");
        }

        [OpusDB(2940, OpusAppVer.Opus71, 2940, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)] //OPUS-1642 hotfigfixing
        public void Update2940()
        {
            // Runs Update2929 again, so the rates of list 5C491D5A are deleted once more before
            // the social insurance update.
            Update2929();
        }

        [OpusDB(2919, OpusAppVer.Opus71, 2919, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2919()
        {
            // Runs Update2905 again. Its HasPriceList checks skip any block whose list already
            // exists.
            Update2905();
        }
    }
}
