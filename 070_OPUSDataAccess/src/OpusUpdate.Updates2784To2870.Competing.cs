/*
 * Applies a run of numbered database upgrade steps. Each step is a public method tagged with an
 * OpusDB attribute whose number matches the method name. Schema work goes through DM calls such as
 * ObjectExist, CreateField, UpdateField, CreateSP and UpdatePreDefValue. Data fixes are plain
 * T-SQL strings passed to MSSQLDM.ExecuteSQL or ExecuteSQLWithDBEvent, and heavier refreshes build
 * a Supply or ExternalServiceModifier object that is given MSSQLDM.LoginInfo before it is used.
 * Many steps check ObjectExist before changing schema, and several later steps call earlier ones
 * again to re-apply them.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;
using OPUS.Crypto;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2784, OpusAppVer.Opus71, 2784, OPUS.Main.OpusBuild.General)]
        public void Update2784()
        {
            // The UPDATE only runs when the ExternalService table check passes, and it only
            // touches the row with this service GUID; if no row matches, nothing changes.
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL ='https://www.tannlege.frontpayment.no/api/' WHERE ExternalServiceGUID = '68D66499-72E6-4B23-9FE6-15D9ECCC61F8';");
            }
        }

        [OpusDB(2785, OpusAppVer.Opus71, 2785, OPUS.Main.OpusBuild.General)]
        public void Update2785()
        {
            // This step has no existence check, so the TbaServiceType table must already be there.
            // If the GUID matches no row, the update affects zero rows.
            MSSQLDM.ExecuteSQL("UPDATE TbaServiceType SET Description = 'Parodonti' WHERE ServiceTypeGuid = '32608C8C-4E07-4BDE-A354-64F74AA5202F';");
        }

        /// <summary>
        /// The body is empty, so running this step makes no database change.
        /// </summary>
        [OpusDB(2792, OpusAppVer.Opus71, 2792, OPUS.Main.OpusBuild.General)]
        public void Update2792()
        {
        }

        [OpusDB(2793, OpusAppVer.Opus71, 2793, OPUS.Main.OpusBuild.General)]
        public void Update2793()
        {
            // CreateField runs only when the ObjectExist check for the Active column returns
            // false. Running the step again therefore skips the add.
            if (!DM.ObjectExist(ObjectType.Column, "Computer", "Active"))
            {
                DM.CreateField("Computer", "Active");
            }
            // The four CreateSP calls sit outside the guard, so they run on every execution of
            // this step, whether or not the column was just added.
            DM.CreateSP("SelectComputerList");
            DM.CreateSP("SelectComputerByName");
            DM.CreateSP("UpdateComputer");
            DM.CreateSP("InsertComputer");
        }

        [OpusDB(2794, OpusAppVer.Opus71, 2794, OPUS.Main.OpusBuild.General)]
        public void Update2794()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Recall", "EventValue"))
            {
                // The column check and add come before the two CreateSP calls, so the procedures
                // are rebuilt only after the column has been handled.
                DM.CreateField("Recall", "EventValue");
            }

            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");
        }

        [OpusDB(2795, OpusAppVer.Opus71, 2795, OPUS.Main.OpusBuild.General)]
        public void Update2795()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasTestNumber"))
            {
                DM.CreateField("MainActor", "HasTestNumber");
            }
            // DisplayedPersonalNo has no ObjectExist guard. DeleteField and then CreateField are
            // called back to back on every run.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertPatientNo");
            // RefreshViews is called last, after all the column calls and procedure rebuilds above
            // have finished.
            DM.RefreshViews();
        }

        [OpusDB(2796, OpusAppVer.Opus71, 2796, OPUS.Main.OpusBuild.General)]
        public void Update2796()
        {
            if (!DM.ObjectExist(ObjectType.Table, "ImportFile", "ImportFile"))
            {
                DM.CreateTable("ImportFile");
            }
        }

        [OpusDB(2797, OpusAppVer.Opus71, 2797, OPUS.Main.OpusBuild.General)]
        public void Update2797()
        {
            // The two tables are handled independently, each only when its User_ID column exists.
            // Either table, both or neither may be touched.
            if (DM.ObjectExist(ObjectType.Column, "NoNAV0807", "User_ID"))
            {
                // The foreign key is dropped before UpdateField and recreated right after. SQL
                // Server rejects an ALTER COLUMN on a column that a foreign key uses, so this
                // order matters if UpdateField alters the column.
                DM.DeleteForeignKey("NoNAV0807", "FK_NoNAV0807_User_ID");
                DM.UpdateField("NoNAV0807", "User_ID");
                DM.CreateForeignKey("NoNAV0807", "FK_NoNAV0807_User_ID");
            }

            if (DM.ObjectExist(ObjectType.Column, "NoNAV08072019", "User_ID"))
            {
                DM.DeleteForeignKey("NoNAV08072019", "FK_NoNAV08072019_User_ID");
                DM.UpdateField("NoNAV08072019", "User_ID");
                DM.CreateForeignKey("NoNAV08072019", "FK_NoNAV08072019_User_ID");
            }
        }

        [OpusDB(2798, OpusAppVer.Opus71, 2798, OPUS.Main.OpusBuild.General)]
        public void Update2798()
        {
            DM.CreateSP("UpdateGuardian");
            DM.CreateSP("InsertGuardian");
            DM.RefreshViews();
        }

        [OpusDB(2799, OpusAppVer.Opus71, 2799, OPUS.Main.OpusBuild.General)]
        public void Update2799()
        {
        }

        [OpusDB(2800, OpusAppVer.Opus71, 2800, OPUS.Main.OpusBuild.General)]
        public void Update2800()
        {
            // The two guards are separate, so one column can be added even when the other already
            // exists.
            if (!DM.ObjectExist(ObjectType.Column, "ExternalService", "DefaultURL2"))
            {
                DM.CreateField("ExternalService", "DefaultURL2");
            }
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "URL2"))
            {
                DM.CreateField("RegExternalService", "URL2");
            }
        }

        [OpusDB(2801, OpusAppVer.Opus71, 2801, OPUS.Main.OpusBuild.General)]
        public void Update2801()
        {
        }

        [OpusDB(2802, OpusAppVer.Opus71, 2802, OPUS.Main.OpusBuild.General)]
        public void Update2802()
        {
            // UpdateField is called only when the Password column already exists; otherwise the
            // step does nothing.
            if (DM.ObjectExist(ObjectType.Column, "RegExternalService", "Password"))
            {
                DM.UpdateField("RegExternalService", "Password");
            }
        }

        [OpusDB(2803, OpusAppVer.Opus71, 2803, OPUS.Main.OpusBuild.General)]
        public void Update2803()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(2804, OpusAppVer.Opus71, 2804, OPUS.Main.OpusBuild.General)]
        public void Update2804()
        {
        }

        [OpusDB(2805, OpusAppVer.Opus71, 2805, OPUS.Main.OpusBuild.General)]
        public void Update2805()
        {
            // Supply takes the database culture in its constructor and gets LoginInfo through the
            // initializer before any of its methods are called. Later steps set it up the same
            // way.
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Modal);

            var priceGuidNoSymbol = new List<string>()
            {
                "C288B4B3-6415-490A-9527-3D95FCCFB7EC",
                "F8195A8E-DB2E-464B-B488-169CF96F2B21",
                "85CB3E86-46BC-42DA-B51B-689620927BD2",
                "1CC10BCF-1570-4C78-93ED-56540276714A",
                "8DC8152E-EECE-49D6-89F4-782266F17F68",
                "E9C63C74-BF3D-4E2A-A978-7EC30EE76E00"
            };

            // The lnkListOfPriceLists row for one price list is deleted before the adjustment call
            // runs.
            MSSQLDM.ExecuteSQL("DELETE FROM lnkListOfPriceLists WHERE PriceList_GUID = '81008B83-0437-495E-A3DA-4C9DB22E650C';");
            string priceListGuid = "A6D843BA-314A-4FF0-B016-E0222219A222";
            updater.AdjustAfterUpdateOfFkPriceList(priceGuidNoSymbol, 2023, priceListGuid);
        }

        [OpusDB(2806, OpusAppVer.Opus71, 2806, OPUS.Main.OpusBuild.General)]
        public void Update2806()
        {
            // The modifier is given LoginInfo in its initializer, before
            // AddExternalServicesPersonService is called.
            var modifier = new Main.ExternalServiceModifier
            {
                LoginInfo = MSSQLDM.LoginInfo
            };
            modifier.AddExternalServicesPersonService();
        }

        [OpusDB(2807, OpusAppVer.Opus71, 2807, OPUS.Main.OpusBuild.General)]
        public void Update2807()
        {
            // Deletes every EcoExportItem whose Amount is exactly 0. Rows with a NULL Amount don't
            // satisfy "= 0" in T-SQL, so they remain.
            MSSQLDM.ExecuteSQL("DELETE FROM EcoExportItem WHERE Amount = 0; ");
        }

        [OpusDB(2808, OpusAppVer.Opus71, 2808, OPUS.Main.OpusBuild.General)]
        public void Update2808()
        {
        }

        [OpusDB(2809, OpusAppVer.Opus71, 2809, OPUS.Main.OpusBuild.General)]
        public void Update2809()
        {
        }

        [OpusDB(2810, OpusAppVer.Opus71, 2810, OPUS.Main.OpusBuild.General)]
        public void Update2810()
        {
            // Rebuilds InsertPatientNo, which Update2795 also creates.
            DM.CreateSP("InsertPatientNo");
        }

        [OpusDB(2816, OpusAppVer.Opus71, 2816, OPUS.Main.OpusBuild.General)]
        public void Update2816()
        {
            // The service default and every registration row that points at the same service GUID
            // get the same URL, so the two tables end up matching.
            MSSQLDM.ExecuteSQL("UPDATE ExternalService SET DefaultURL = 'https://api.persontjenesten.privilix.no' WHERE ExternalServiceGUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
            MSSQLDM.ExecuteSQL("UPDATE RegExternalService SET URL = 'https://api.persontjenesten.privilix.no' WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
        }

        [OpusDB(2817, OpusAppVer.Opus71, 2817, OPUS.Main.OpusBuild.General)]
        public void Update2817()
        {
            // Finds the account by InternNo 102 and overwrites both its ExternNo and its
            // AccountName.
            MSSQLDM.ExecuteSQL("UPDATE Account SET ExternNo = 1930, AccountName = 'Swish' WHERE InternNo = 102;");
        }

        [OpusDB(2818, OpusAppVer.Opus71, 2818, OPUS.Main.OpusBuild.General)]
        public void Update2818()
        {
            // The FileNo index is dropped before UpdateField and recreated only inside the FileNo
            // block. If the column were missing, the index would stay dropped.
            if (DM.ObjectExist(ObjectType.Index, "InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo"))
            {
                DM.DeleteIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo");
            }
            if (DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "FileNo"))
            {
                DM.UpdateField("InvoicePaymentFile", "FileNo");
                DM.CreateIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "Code"))
            {
                DM.CreateField("InvoicePaymentRecord", "Code");
            }

            // The subquery joins each section to its payment file and keeps only files with System
            // = 4. Every record in those sections gets Code 2300, and running the step again
            // writes the same value.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE InvoicePaymentRecord SET Code = 2300 WHERE InvoicePaymentSection_ID IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection IPS INNER JOIN InvoicePaymentFile IPF ON IPS.InvoicePaymentFile_ID = IPF.InvoicePaymentFileID WHERE IPF.System = 4);");
        }

        [OpusDB(2824, OpusAppVer.Opus71, 2824, OPUS.Main.OpusBuild.General)]
        public void Update2824()
        {

        }

        [OpusDB(2825, OpusAppVer.Opus71, 2825, OPUS.Main.OpusBuild.General)]
        public void Update2825()
        {
            // Sets ServiceName and Description on the same service row whose DefaultURL Update2784
            // changes. The GUID literal here is in lower case.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET ServiceName = 'Mobil bet', [Description] = 'Web service for nedlastning av OCR' WHERE ExternalServiceGUID = '68d66499-72e6-4b23-9fe6-15d9eccc61f8'");
        }

        [OpusDB(2826, OpusAppVer.Opus71, 2826, OPUS.Main.OpusBuild.General)]
        public void Update2826()
        {
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            // Only the zipcode refresh runs in this step, and it is called with no option
            // argument.
            updater.SpecialFunctionUpdateZipcode();
        }

        [OpusDB(2827, OpusAppVer.Opus71, 2827, OPUS.Main.OpusBuild.General)]
        public void Update2827()
        {
            // The two process-time columns are checked separately, so UpdateField runs for each
            // one that exists.
            if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "StartProcessTime"))
            {
                DM.UpdateField("PRIVILIXService", "StartProcessTime");
            }
            if (DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "EndProcessTime"))
            {
                DM.UpdateField("PRIVILIXService", "EndProcessTime");
            }
            // Rows with PRIVILIXServiceID 14 are moved to 23.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET PRIVILIXServiceID = 23 WHERE PRIVILIXServiceID = 14");
            // The RegExternalService rows keyed by these service GUIDs are removed before the
            // ExternalService rows they point at.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM RegExternalService WHERE ExternalService_GUID IN ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356')");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM ExternalService WHERE ExternalServiceGUID IN ('30C8E5E6-52D6-4B02-ABE0-C72230669072', 'EC9B6B4F-3129-4FE6-B97F-E6D099E62356')");
        }

        [OpusDB(2828, OpusAppVer.Opus71, 2828, OPUS.Main.OpusBuild.General)]
        public void Update2828()
        {
        }

        [OpusDB(2829, OpusAppVer.Opus71, 2829, OPUS.Main.OpusBuild.General)]
        public void Update2829()
        {
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            // Runs social insurance, then prices, then planned/completed. Update2835 and
            // Update2838 repeat the same three calls in the same order.
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Modal);
        }

        [OpusDB(2830, OpusAppVer.Opus71, 2830, OPUS.Main.OpusBuild.General)]
        public void Update2830()
        {
            // Each Rate2 value is written once per price list. The same price GUID ends up with
            // the same rate in both lists.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 46580 WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = '7305C82A-A1FA-4E8A-AEEF-69A434B78324';");
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 46580 WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = '7305C82A-A1FA-4E8A-AEEF-69A434B78324';");
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 14600 WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = '5EF1DA0F-D0D2-4437-876D-6904F3669C4E';");
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Prices SET Rate2 = 14600 WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = '5EF1DA0F-D0D2-4437-876D-6904F3669C4E';");
        }

        [OpusDB(2831, OpusAppVer.Opus71, 2831, OPUS.Main.OpusBuild.General)]
        public void Update2831()
        {
        }

        [OpusDB(2832, OpusAppVer.Opus71, 2832, OPUS.Main.OpusBuild.General)]
        public void Update2832()
        {
            // Sets the default for setting 173 to '3' and then deletes every RegSetting row for
            // that setting, so none remains after this step.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE [Setting] SET DefaultValue = '3' WHERE SettingID = 173;");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM RegSetting WHERE Setting_ID = 173;");
        }

        [OpusDB(2833, OpusAppVer.Opus71, 2833, OPUS.Main.OpusBuild.General)]
        public void Update2833()
        {
        }

        [OpusDB(2835, OpusAppVer.Opus71, 2835, OPUS.Main.OpusBuild.General)]
        public void Update2835()
        {
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Modal);

            // Keeps exactly one InsuranceRatesIs row per price list for this insurance. Every row
            // with that list and insurance is deleted except the GUID after "<>"; for example,
            // three matching rows become one.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '2AB93785-D328-4A33-96C0-5405543B9C1F';");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '17AC0CFA-0365-4CC7-8DAA-B6D19AB1E954';");

            // Uses the same keep-one pattern on Prices. Of the rows for this price GUID in each
            // list, only the row named after "<>" survives.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> '312F0580-C6D7-4DD9-B17A-1B1EA94B96D0';");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> 'B41F4C5C-63BC-4D67-AE95-E8B0EF9BDC97';");

            // Changes journal entries with Kode 24100 to 24000, but only where TakstID is '9' and
            // Dato is on or after the cut-off. Earlier entries keep 24100.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Journal SET Kode = 24000 WHERE Kode = 24100 AND TakstID = '9' AND Dato >= '2023-06-30';");
        }

        [OpusDB(2836, OpusAppVer.Opus71, 2836, OPUS.Main.OpusBuild.General)]
        public void Update2836()
        {
            // Every price row of this price list is deleted first, so SpecialFunctionUpdatePrices
            // runs against a list that has no prices left.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D';");
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Modal);
        }

        [OpusDB(2837, OpusAppVer.Opus71, 2837, OPUS.Main.OpusBuild.General)]
        public void Update2837()
        {
            // The PwdMigrated column acts as a done marker. Once it exists the step returns at
            // once, so passwords that were already encrypted are not encrypted a second time.
            if (DM.ObjectExist(ObjectType.Column, "XRaySettings", "PwdMigrated"))
            {
                return;
            }

            // The migration runs only when there is no SchemaVersions table. If that table exists,
            // nothing below runs and this step does not add PwdMigrated; Update2840 adds it
            // instead.
            if (!DM.ObjectExist(ObjectType.Table, "SchemaVersions", "SchemaVersions"))
            {

                string errStr = "";
                int errInt = 0;
                var rows = MSSQLDM.ExecuteSQLAdapter("SELECT * FROM XRaySettings WHERE Name = 'Trios' AND (Password <> '' AND Password IS NOT NULL)", ref errInt, ref errStr).Tables[0].Rows;
                foreach (DataRow row in rows)
                {
                    int rowId = (int)row["XRaySettingsID"];
                    string rowPwd = (string)row["Password"];
                    // Each stored plain password is replaced by what Blowfish.Encrypt returns for
                    // it under the same key string.
                    string encPwd = Blowfish.Encrypt("CRYPTO_KEY_PLACEHOLDER", rowPwd);
                    // Single quotes are doubled because the value is placed inside a T-SQL string
                    // literal. For example, ab'c becomes ab''c.
                    encPwd = encPwd.Replace("'", "''");

                    // The row ID is formatted in as an integer, so each UPDATE changes only the
                    // row that was read.
                    string updSql = string.Format("UPDATE XRaySettings SET Password = '{0}' WHERE XRaySettingsID = {1}", encPwd, rowId);
                    MSSQLDM.ExecuteSQL(updSql);
                }

                // The marker column is created only after the loop has processed every selected
                // row.
                DM.CreateField("XRaySettings", "PwdMigrated");
            }
        }

        [OpusDB(2838, OpusAppVer.Opus71, 2838, OPUS.Main.OpusBuild.General)]
        public void Update2838()
        {
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Modal);
        }

        [OpusDB(2839, OpusAppVer.Opus71, 2839, OPUS.Main.OpusBuild.General)]
        public void Update2839()
        {
            // Eleven Setting IDs, 421 through 431, are each passed to UpdatePreDefValue with the
            // same true flag.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 421, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 422, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 423, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 424, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 425, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 426, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 427, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 428, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 429, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 430, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 431, true);
        }

        [OpusDB(2840, OpusAppVer.Opus71, 2840, OPUS.Main.OpusBuild.General)]
        public void Update2840()
        {
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "PwdMigrated"))
            {
                DM.CreateField("XRaySettings", "PwdMigrated");
            }
        }

        [OpusDB(2841, OpusAppVer.Opus71, 2841, OPUS.Main.OpusBuild.General)]
        public void Update2841()
        {
            // Each of the four tables has its own guard, so only the missing tables are created.
            if (!DM.ObjectExist(ObjectType.Table, "HL7Message", "HL7Message"))
            {
                DM.CreateTable("HL7Message");
            }

            if (!DM.ObjectExist(ObjectType.Table, "RadiographicExamType", "RadiographicExamType"))
            {
                DM.CreateTable("RadiographicExamType");
            }

            if (!DM.ObjectExist(ObjectType.Table, "RadiographicLocation", "RadiographicLocation"))
            {
                DM.CreateTable("RadiographicLocation");
            }

            if (!DM.ObjectExist(ObjectType.Table, "RadiographicRequest", "RadiographicRequest"))
            {
                DM.CreateTable("RadiographicRequest");
            }

            // Settings 432 and 433 are handled after the four tables.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 432, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 433, true);
        }

        [OpusDB(2842, OpusAppVer.Opus71, 2842, OPUS.Main.OpusBuild.General)]
        public void Update2842()
        {
            var modifier = new Main.ExternalServiceModifier
            {
                LoginInfo = MSSQLDM.LoginInfo
            };
            modifier.AddExternalServicesSectra();

            // After the external services are added, the predefined PermissionEntity entry 220 is
            // applied.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 220, true);
        }

        [OpusDB(2843, OpusAppVer.Opus71, 2843, OPUS.Main.OpusBuild.General)]
        public void Update2843()
        {
            // CreateField runs only when ADLogin is not already on XRaySettings.
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "ADLogin"))
            {
                DM.CreateField("XRaySettings", "ADLogin");
            }
        }

        [OpusDB(2844, OpusAppVer.Opus71, 2844, OPUS.Main.OpusBuild.General)]
        public void Update2844()
        {
        }

        [OpusDB(2845, OpusAppVer.Opus71, 2845, OPUS.Main.OpusBuild.General)]
        public void Update2845()
        {
        }

        [OpusDB(2846, OpusAppVer.Opus71, 2846, OPUS.Main.OpusBuild.General)]
        public void Update2846()
        {
        }

        [OpusDB(2847, OpusAppVer.Opus71, 2847, OPUS.Main.OpusBuild.General)]
        public void Update2847()
        {
        }

        [OpusDB(2848, OpusAppVer.Opus71, 2848, OPUS.Main.OpusBuild.General)]
        public void Update2848()
        {
            // Setting 434 is applied from the predefined data before the SQL below, which may
            // insert a RegSetting row for the same ID.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 434, true);
            StringBuilder sb = new StringBuilder();
            // If requests exist and there is no RegSetting 434 row, the AccessionNumber of the
            // request with the highest ID is stored. If there are no requests or a 434 row already
            // exists, nothing is inserted, so running the step again never adds a duplicate.
            sb.AppendLine("IF ((SELECT COUNT(*) FROM RadiographicRequest) > 0 AND ((SELECT COUNT(*) FROM RegSetting WHERE Setting_ID = 434) = 0))");
            sb.AppendLine("BEGIN");
            // The value is read into a VARCHAR(20) variable and then inserted as SettingValue.
            sb.AppendLine("DECLARE @AccessionNumber VARCHAR(20) = (SELECT TOP 1 AccessionNumber FROM RadiographicRequest ORDER BY ID DESC)");
            sb.AppendLine("INSERT INTO RegSetting (Setting_ID, SettingValue) VALUES (434, @AccessionNumber)");
            sb.AppendLine("END");
            MSSQLDM.ExecuteSQLWithDBEvent(sb.ToString());
        }

        [OpusDB(2849, OpusAppVer.Opus71, 2849, OPUS.Main.OpusBuild.General)]
        public void Update2849()
        {
        }

        [OpusDB(2850, OpusAppVer.Opus71, 2850, OPUS.Main.OpusBuild.General)]
        public void Update2850()
        {
        }

        [OpusDB(2851, OpusAppVer.Opus71, 2851, OPUS.Main.OpusBuild.General)]
        public void Update2851()
        {
        }

        [OpusDB(2852, OpusAppVer.Opus71, 2852, OPUS.Main.OpusBuild.General)]
        public void Update2852()
        {
            // Six specific price rows are removed by their own PricesGUID, whatever price list
            // they belong to.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PricesGUID IN ('B4AABD4C-5BE4-4CA0-9D68-CE8FDD81DF9D', '77BEC343-2A10-463D-9A7E-9C05FBAFD6F3', '84091A42-421B-472D-BD2E-AB22B0292116', 'C8E2F2F9-98E2-4E71-8E89-FC0C043F0F58', 'CF9D2972-41BB-401F-8B0A-B6A22E6DF9E1', '731A0CCA-54CC-4469-9F53-D110C34D9ECD');");
            // All prices of this price list are deleted before the PriceList row itself, so no
            // remaining price row points at the removed list.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");

            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            // This GUID is passed both to SpecialFunctionUpdateSjukra and as the second argument
            // of CreateNewPriceListWithSjukraTaxes. The first argument of that call is the price
            // list GUID used in Update2830, 2835 and 2836.
            updater.SpecialFunctionUpdateSjukra("466B8C45-81FB-4438-BE23-94A7D5533724");
            // statDate is passed as the fourth argument of CreateNewPriceListWithSjukraTaxes, and
            // an empty string is passed as the fifth.
            var statDate = new DateTime(2023, 9, 1);
            updater.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "466B8C45-81FB-4438-BE23-94A7D5533724", "SÌ 1.9.23", statDate, "");
        }

        [OpusDB(2853, OpusAppVer.Opus71, 2853, OPUS.Main.OpusBuild.General)]
        public void Update2853()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 436, true);
            StringBuilder sb = new StringBuilder();
            // Reads the value of setting 27 into an INT variable. If there is no RegSetting row,
            // the variable is NULL, the IF is false and the default of setting 436 is left
            // unchanged.
            sb.AppendLine("DECLARE @MajorApplicationType INT = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 27)");
            sb.AppendLine("IF (@MajorApplicationType = 2) -- public sector");
            sb.AppendLine("BEGIN");
            sb.AppendLine("UPDATE Setting SET DefaultValue = 'True' WHERE SettingID = 436");
            sb.AppendLine("END");
            MSSQLDM.ExecuteSQLWithDBEvent(sb.ToString());
        }

        [OpusDB(2854, OpusAppVer.Opus71, 2854, OPUS.Main.OpusBuild.General)]
        public void Update2854()
        {
            // Each proxy column is guarded separately, so a re-run adds only the column that is
            // missing.
            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "ProxyServer"))
            {
                DM.CreateField("EmailSetting", "ProxyServer");
            }
            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "ProxyPort"))
            {
                DM.CreateField("EmailSetting", "ProxyPort");
            }
        }

        [OpusDB(2855, OpusAppVer.Opus71, 2855, OPUS.Main.OpusBuild.General)]
        public void Update2855()
        {
        }

        [OpusDB(2856, OpusAppVer.Opus71, 2856, OPUS.Main.OpusBuild.General)]
        public void Update2856()
        {
            // Re-applies Update2853 unchanged. Its SQL writes the same value again, so a repeat
            // leaves setting 436 as it was.
            Update2853();
        }

        [OpusDB(2858, OpusAppVer.Opus71, 2858, OPUS.Main.OpusBuild.General)]
        public void Update2858()
        {
        }

        [OpusDB(2859, OpusAppVer.Opus71, 2859, OPUS.Main.OpusBuild.General)]
        public void Update2859()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 435, true);
        }

        [OpusDB(2860, OpusAppVer.Opus71, 2860, OPUS.Main.OpusBuild.General)]
        public void Update2860()
        {
            // Re-runs Update2853 again. Update2869 reaches it too, through Update2856.
            Update2853();
        }

        [OpusDB(2861, OpusAppVer.Opus71, 2861, OPUS.Main.OpusBuild.General)]
        public void Update2861()
        {
            // Re-runs Update2854. Its guards mean only proxy columns that are still missing get
            // created.
            Update2854();
        }


        [OpusDB(2867, OpusAppVer.Opus71, 2867, OPUS.Main.OpusBuild.General)]
        public void Update2867()
        {
            // Follows the same pattern as Update2805, with a different price GUID list, target
            // price list and year, and without the lnkListOfPriceLists delete.
            var updater = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            updater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Modal);
            updater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Modal);

            var priceGuidNoSymbol = new List<string>()
            {
                "C84585DB-FF7B-4583-82B8-3C9CABAF0AE2",
                "FFFEE876-4CD7-429D-8906-241C42AABB52",
                "09276895-28EE-4D49-B0EE-C7B0719D1E8D",
                "80F9AB83-75A6-4949-94B4-375629BCD1F4",
                "0BEE66D0-FBBF-4949-BCE0-500A8B2460D9",
                "8252E459-1877-4202-8000-8FBD0E8D5AAD",
                "1D9A8EFC-10BB-4C1E-858E-1A77582B9E60",
                "8B1329CD-CD8C-4F29-8CE2-69B0BA7F49E5",
                "FA7B39FE-3305-4C7E-94B6-C8B9D16616B7"
            };

            string priceListGuid = "8B942EFC-7193-4595-ADE8-EB3B4BB63299";

            // The year passed here is one higher than in Update2805, and the target is a different
            // price list.
            updater.AdjustAfterUpdateOfFkPriceList(priceGuidNoSymbol, 2024, priceListGuid);
        }

        [OpusDB(2868, OpusAppVer.Opus71, 2868, OPUS.Main.OpusBuild.General)]
        public void Update2868()
        {
        }

        [OpusDB(2869, OpusAppVer.Opus71, 2869, OPUS.Main.OpusBuild.General)]
        public void Update2869()
        {
            // Calls Update2856, which in turn calls Update2853, so this runs the body of
            // Update2853 once more.
            Update2856();
        }

        [OpusDB(2870, OpusAppVer.Opus71, 2870, OPUS.Main.OpusBuild.General)]
        public void Update2870()
        {
            // Rebuilds SelectTodayList again, just as Update2803 does.
            DM.CreateSP("SelectTodayList");
        }
    }
}
