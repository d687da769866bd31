/*
 * Database upgrade steps numbered 2871 to 2946 for OpusUpdate. Each step is a public method tagged
 * with an OpusDB attribute that carries its number, OpusAppVer.Opus71 and an OpusBuild value of
 * General, Denmark or Iceland. Steps change the schema through DM: they create columns, tables and
 * indexes, recreate stored procedures and views, and update predefined values. Others run raw SQL
 * through MSSQLDM.ExecuteSQLWithDBEvent, or change price lists and service data through Supply and
 * ExternalServiceModifier objects given MSSQLDM.LoginInfo. Many schema changes check ObjectExist
 * first, so a repeated run leaves existing objects alone. Several steps call an earlier step's
 * method to apply its changes again, and some price-list steps reuse GUIDs that earlier steps
 * created.
 */
using OPUS.Main;
using System;
using OPUS.BusinessLogic.Main;
using OPUS.DataAccess.General;
using System.Collections.Generic;
using OPUS.DataAccess.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region Properties


        #endregion

        [OpusDB((short)2871, OpusAppVer.Opus71, (short)2871, OPUS.Main.OpusBuild.General)]
        public void Update2871()
        {
            // Registers the predefined setting first; the SQL that follows then repairs the stored
            // value of setting 434.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)ePreDefSetting.X_RefNumber, true);

            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // If no RegSetting row has Setting_ID 434, the variable is NULL, ISNUMERIC gives 0,
            // and the UPDATE matches no rows. A value such as 'ABC' is replaced by the row count
            // of RadiographicRequest, so 250 rows gives 250. A numeric value such as '1200' is
            // left as it is.
            sb.AppendLine(@"DECLARE @LastAccessionNumber VARCHAR(20) = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 434) ");
            sb.AppendLine(@"IF ISNUMERIC(@LastAccessionNumber) = 0 ");
            sb.AppendLine(@"BEGIN ");
            sb.AppendLine(@"UPDATE RegSetting SET SettingValue = (SELECT COUNT(*) FROM RadiographicRequest) WHERE Setting_ID = 434 ");
            sb.AppendLine(@"END ");
            MSSQLDM.ExecuteSQLWithDBEvent(sb.ToString());
        }

        /// <summary>
        /// The steps numbered 2872, 2873, 2875, 2876, 2877, 2884, 2886, 2893, 2894, 2904, 2913,
        /// 2914, 2922, 2924 and 2925 have empty bodies, so running any of them changes nothing in
        /// the database.
        /// </summary>
        [OpusDB((short)2872, OpusAppVer.Opus71, (short)2872, OPUS.Main.OpusBuild.Denmark)]
        public void Update2872()
        {
        }

        [OpusDB((short)2873, OpusAppVer.Opus71, (short)2873, OPUS.Main.OpusBuild.Denmark)]
        public void Update2873()
        {
        }

        [OpusDB((short)2874, OpusAppVer.Opus71, (short)2874, OPUS.Main.OpusBuild.Iceland)]
        public void Update2874()
        {
            // HasTestNumber65 is only created when the column is missing, so a rerun does not try
            // to add it twice.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasTestNumber65"))
            {
                DM.CreateField("MainActor", "HasTestNumber65"); 
            }

            // Unlike HasTestNumber65, DisplayedPersonalNo is dropped and created again on every
            // run, so its earlier contents do not survive. The four procedures are recreated after
            // the column is back.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo"); 

            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");

           

        }

        [OpusDB((short)2875, OpusAppVer.Opus71, (short)2875, OPUS.Main.OpusBuild.Denmark)]
        public void Update2875()
        {

        }

        [OpusDB((short)2876, OpusAppVer.Opus71, (short)2876, OPUS.Main.OpusBuild.Denmark)]
        public void Update2876()
        {

        }

        [OpusDB((short)2877, OpusAppVer.Opus71, (short)2877, OPUS.Main.OpusBuild.General)]
        public void Update2877()
        {

        }

        [OpusDB((short)2878, OpusAppVer.Opus71, (short)2878, OPUS.Main.OpusBuild.Denmark)]
        public void Update2878()
        {
            // Prices rows for this list are removed before the PriceList row itself. The same GUID
            // is then passed as the last argument of CreateNewPriceListWithSjukraTaxes, so the
            // list is cleared out before it is created again under that GUID.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '0A59C942-843D-4337-A40F-0F3872B49738';");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '0A59C942-843D-4337-A40F-0F3872B49738';");
            // Supply receives the database culture in its constructor and shares MSSQLDM's
            // LoginInfo, so it works on the same database this update runs against.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
            // The GUID handed to SpecialFunctionUpdateSjukra here is also the second argument of
            // the price-list call below, so that call runs only after this one has finished.
            supply.SpecialFunctionUpdateSjukra("C910A8BA-C48B-4FD2-BA42-10A5BDFF3015");
            DateTime newPriceListDate = new DateTime(2024, 1, 1);
            supply.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "C910A8BA-C48B-4FD2-BA42-10A5BDFF3015", "SÌ 1.1.24", newPriceListDate, "0A59C942-843D-4337-A40F-0F3872B49738");
        }

        [OpusDB((short)2884, OpusAppVer.Opus71, (short)2884, OPUS.Main.OpusBuild.General)]
        public void Update2884()
        {

        }

        [OpusDB((short)2885, OpusAppVer.Opus71, (short)2885, OPUS.Main.OpusBuild.General)]
        public void Update2885()
        {
            // Url2 is added only when missing. In the two UPDATE statements below, the C# string
            // '\\[' reaches SQL as '\[' with ESCAPE '\', so LIKE matches a literal '[' rather than
            // a character set. The type 11 statement must run first, because the general statement
            // would otherwise turn those rows into [URL] as well.
            if (!DM.ObjectExist(ObjectType.Column, "SMSText", "Url2"))
            {
                DM.CreateField("SMSText", "Url2");
            }

            //Update type 11 to use [URL1]
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE SMSText SET Text = Replace(Text, '[URL TIL NPS]', '[URL1]') WHERE Text LIKE '%\\[URL TIL NPS]%' ESCAPE '\\' AND Type = 11");

            //Replace any other occurance with just [URL]
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE SMSText SET Text = Replace(Text, '[URL TIL NPS]', '[URL]') WHERE Text LIKE '%\\[URL TIL NPS]%' ESCAPE '\\'");
        }

        [OpusDB((short)2886, OpusAppVer.Opus71, (short)2886, OPUS.Main.OpusBuild.General)]
        public void Update2886()
        {

        }

        [OpusDB((short)2887, OpusAppVer.Opus71, (short)2887, OPUS.Main.OpusBuild.General)]
        public void Update2887()
        {
            // Each call looks up the PermissionEntity predefined table by name and passes the enum
            // member cast to its int id, along with true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblBeautyAesthetic, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblHealthCheck, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblMedicalCheckup, true);
        }

        [OpusDB((short)2893, OpusAppVer.Opus71, (short)2893, OPUS.Main.OpusBuild.General)]
        public void Update2893()
        {
            
        }

        [OpusDB((short)2894, OpusAppVer.Opus71, (short)2894, OPUS.Main.OpusBuild.General)]
        public void Update2894()
        {
            
        }

        [OpusDB((short)2895, OpusAppVer.Opus71, (short)2895, OPUS.Main.OpusBuild.General)]
        public void Update2895()
        {
            // Only recreates the DeleteRecordTextView procedure; no data is touched.
            DM.CreateSP("DeleteRecordTextView");
        }

        [OpusDB((short)2896, OpusAppVer.Opus71, (short)2896, OPUS.Main.OpusBuild.Denmark)]
        public void Update2896()
        {
            // For tables, ObjectExist receives the table name twice. Each of the three tables is
            // created only if it is missing, so the checks are independent and a partly finished
            // earlier run is completed.
            if (!DM.ObjectExist(ObjectType.Table, "IsClaimApplication", "IsClaimApplication"))
            {
                DM.CreateTable("IsClaimApplication");
            }

            if (!DM.ObjectExist(ObjectType.Table, "IsClaimGridRow", "IsClaimGridRow"))
            {
                DM.CreateTable("IsClaimGridRow");
            }

            if (!DM.ObjectExist(ObjectType.Table, "IsClaimFile", "IsClaimFile"))
            {
                DM.CreateTable("IsClaimFile");
            }
        }

        [OpusDB((short)2897, OpusAppVer.Opus71, (short)2897, OPUS.Main.OpusBuild.Iceland)]
        public void Update2897()
        {
            // Only the booking category tied to the given GUID is updated, through the same Supply
            // setup as the price-list steps.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateBookingCategory("4C0481AE-3E68-47B5-A079-27702E3F1148");
        }

        [OpusDB((short)2898, OpusAppVer.Opus71, (short)2898, OPUS.Main.OpusBuild.Denmark)]
        public void Update2898()
        {
            // Adds a column to IsClaimApplication, a table created by Update2896, and then creates
            // the IsClaimReply table if it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "IsClaimApplication", "ReplySjukraID"))
            {
                DM.CreateField("IsClaimApplication", "ReplySjukraID");
            }

            if (!DM.ObjectExist(ObjectType.Table, "IsClaimReply", "IsClaimReply"))
            {
                DM.CreateTable("IsClaimReply");
            }
        }

        [OpusDB((short)2899, OpusAppVer.Opus71, (short)2899, OPUS.Main.OpusBuild.Iceland)]
        public void Update2899()
        {
            // FullSyncNow is added only when the column does not exist yet.
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "FullSyncNow"))
            {
                DM.CreateField("PRIVILIXService", "FullSyncNow");
            }
        }

        [OpusDB((short)2900, OpusAppVer.Opus71, (short)2900, OPUS.Main.OpusBuild.Iceland)]
        public void Update2900()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "AllAges"))
            {
                DM.CreateField("PRIVILIXService", "AllAges");
            }

            // MinAge and MaxAge are filled with 3 and 20 only inside the branch that creates each
            // column. A rerun, or a database that already has the columns, keeps whatever values
            // are stored.
            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "MinAge"))
            {
                DM.CreateField("PRIVILIXService", "MinAge");
                MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET MinAge = 3");
            }

            if (!DM.ObjectExist(ObjectType.Column, "PRIVILIXService", "MaxAge"))
            {
                DM.CreateField("PRIVILIXService", "MaxAge");
                MSSQLDM.ExecuteSQLWithDBEvent("UPDATE PRIVILIXService SET MaxAge = 20");
            }
        }

        [OpusDB((short)2901, OpusAppVer.Opus71, (short)2901, OPUS.Main.OpusBuild.General)]
        public void Update2901()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // The whole block depends on the default of setting 390 being 18 characters long. Once
            // the default becomes the 19-character value, the condition is false and a rerun
            // changes nothing. If setting 390 is missing, LEN of NULL is NULL and the block is
            // skipped.
            sb.AppendLine(@"DECLARE @SettingLength INT = (SELECT LEN(DefaultValue) FROM Setting WHERE SettingID = 390) ");
            sb.AppendLine(@"IF @SettingLength = 18 ");
            sb.AppendLine(@"BEGIN ");
            sb.AppendLine(@"--DefaultValue is not migrated by V8 ");
            sb.AppendLine(@"UPDATE Setting SET DefaultValue = '1111111111111111111' WHERE SettingID = 390 ");
            sb.AppendLine(@"--SettingValue is changed by V7 ");
            // Registered values of length 19 have their fifth character moved to the end. For
            // example, 'ABCDEFGHIJKLMNOPQRS' becomes 'ABCD' + 'FGHIJKLMNOPQRS' + 'E'.
            sb.AppendLine(@"UPDATE RegSetting SET SettingValue = SUBSTRING(SettingValue, 1,4) + SUBSTRING(SettingValue, 6, 14) + SUBSTRING(SettingValue, 5,1) WHERE Setting_ID = 390 AND LEN(SettingValue) = 19 ");
            sb.AppendLine(@"--SettingValue is not migrated by V8 ");
            // This runs after the reordering step. Values padded here from 18 to 19 characters are
            // therefore not also reordered, which would happen if the two statements were swapped.
            sb.AppendLine(@"UPDATE RegSetting SET SettingValue = SettingValue + '1' WHERE Setting_ID = 390 AND LEN(SettingValue) = 18 ");
            sb.AppendLine(@"END ");
            MSSQLDM.ExecuteSQLWithDBEvent(sb.ToString());
        }

        [OpusDB((short)2902, OpusAppVer.Opus71, (short)2902, OPUS.Main.OpusBuild.Denmark)]
        public void Update2902()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
            // The first argument of CreateNewPriceListWithSjukraTaxes is the GUID that Update2878
            // gave its new list as the last argument. The new GUID created here is used the same
            // way in Update2905.
            supply.SpecialFunctionUpdateSjukra("38C121D3-4E2B-4920-AE5A-3EE256D187D5");
            DateTime newPriceListDate = new DateTime(2024, 7, 1);
            supply.CreateNewPriceListWithSjukraTaxes("0A59C942-843D-4337-A40F-0F3872B49738", "38C121D3-4E2B-4920-AE5A-3EE256D187D5", "SÌ 1.7.24", newPriceListDate, "B5664CCC-754E-4F8B-9D94-45AB804C0394");
        }

        [OpusDB((short)2903, OpusAppVer.Opus71, (short)2903, OPUS.Main.OpusBuild.Denmark)]
        public void Update2903()
        {
            // The service's DefaultURL and the URL of every registration of the service are set to
            // the same address. Update2915 runs this method again.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET DefaultURL = 'https://ws.sjukra.is/tlk/tlk.svc/basic' WHERE ExternalServiceGUID = '6FC0AE7F-FB5A-4114-B416-DEE93A1152D5';");
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE RegExternalService SET URL = 'https://ws.sjukra.is/tlk/tlk.svc/basic' WHERE ExternalService_GUID = '6FC0AE7F-FB5A-4114-B416-DEE93A1152D5';");
        }

        [OpusDB((short)2904, OpusAppVer.Opus71, (short)2904, OPUS.Main.OpusBuild.General)]
        public void Update2904()
        {
        }

        [OpusDB((short)2905, OpusAppVer.Opus71, (short)2905, OPUS.Main.OpusBuild.Denmark)]
        public void Update2905()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            // Each half checks SpecialFunctionHasPriceList first. A database that already has the
            // list skips that half, which lets Update2919 call this method again without repeating
            // work that is already done.
            if (!supply.SpecialFunctionHasPriceList("5C491D5A-5591-444D-9DC4-39A7B466E67E"))
            {
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
                supply.SpecialFunctionUpdateSjukra("5C491D5A-5591-444D-9DC4-39A7B466E67E");
                supply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.CreateIfNeeded);
            }

            if (!supply.SpecialFunctionHasPriceList("9E102AC2-36DA-4A4E-A5E2-62C43D8F7230"))
            {
                // The first argument is the GUID created by Update2902. The price list for the
                // GUID passed as the last argument is only created if the check above found no
                // list for it.
                DateTime newPriceListDate = new DateTime(2024, 9, 1);
                supply.CreateNewPriceListWithSjukraTaxes("B5664CCC-754E-4F8B-9D94-45AB804C0394", "5C491D5A-5591-444D-9DC4-39A7B466E67E", "SÌ 1.9.24", newPriceListDate, "9E102AC2-36DA-4A4E-A5E2-62C43D8F7230");
            }
        }

        [OpusDB((short)2907, OpusAppVer.Opus71, (short)2907, OPUS.Main.OpusBuild.General)]
        public void Update2907()
        {
            // Permission rows referring to entity 82 are deleted before the PermissionEntity row
            // itself.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Permission WHERE PermissionEntity_ID = 82;");
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PermissionEntity WHERE PermissionEntityID = 82;");
        }


        [OpusDB((short)2908, OpusAppVer.Opus71, (short)2908, OPUS.Main.OpusBuild.General)]
        public void Update2908()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblSignatureDevice, true);
        }

        [OpusDB((short)2909, OpusAppVer.Opus71, (short)2909, OPUS.Main.OpusBuild.General)]
        public void Update2909()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblPaymentCardVirtual, true);
            // Adds a second predefined entry, this time from the Setting table and keyed by an
            // eSetting member.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)eSetting.vSimulatePaymentTerminalWithVirtual, true);

        }

        [OpusDB((short)2911, OpusAppVer.Opus71, (short)2911, OPUS.Main.OpusBuild.General)]
        public void Update2911()
        {

            // The three Treatment columns are added first, each only if missing. The procedures
            // and views below are recreated afterwards, on the widened table.
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "System_GUID"))
            {
                DM.CreateField("Treatment", "System_GUID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Irrigation_GUID"))
            {
                DM.CreateField("Treatment", "Irrigation_GUID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "TopFilling_GUID"))
            {
                DM.CreateField("Treatment", "TopFilling_GUID");
            }

            DM.CreateSP("SelectMaterialbondingByOCode");
            DM.CreateSP("SelectRecordTextTables");
            DM.CreateSP("UpdateRecordTextView");
            DM.CreateSP("InsertRecordTextView");
            DM.CreateView("RecordTextView");
            DM.CreateView("TreatmentInsuranceView3");
        }


        [OpusDB((short)2912, OpusAppVer.Opus71, (short)2912, OPUS.Main.OpusBuild.General)]
        public void Update2912()
        {

            // Only the SettingCode of setting 437 changes; the stored values in RegSetting are
            // untouched.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Setting SET SettingCode = 45 WHERE SettingID = 437; ");

        }


        [OpusDB((short)2913, OpusAppVer.Opus71, (short)2913, OPUS.Main.OpusBuild.Denmark)]
        public void Update2913()
        {

        }

            [OpusDB((short)2914, OpusAppVer.Opus71, (short)2914, OPUS.Main.OpusBuild.General)]
        public void Update2914()
        {

        }

        [OpusDB((short)2915, OpusAppVer.Opus71, (short)2915, OPUS.Main.OpusBuild.Denmark)]
        public void Update2915()
        {
            // Runs the same URL updates as Update2903 under a new number.
            Update2903();
        }

        [OpusDB((short)2916, OpusAppVer.Opus71, (short)2916, OPUS.Main.OpusBuild.Denmark)]
        public void Update2916()
        {

            // Signature device tables are created one by one, each only when missing. Update2908
            // registers the matching permission entity.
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

        [OpusDB((short)2917, OpusAppVer.Opus71, (short)2917, OPUS.Main.OpusBuild.General)]
        public void Update2917()
        {
            // Update2921 recreates this procedure again together with the WithinDates variant, and
            // Update2941 recreates that variant once more.
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB((short)2918, OpusAppVer.Opus71, (short)2918, OPUS.Main.OpusBuild.General)]
        public void Update2918()
        {
            // The four reference columns on CustomerActor and Betaling are added before the views
            // are rebuilt. The views Customer, BPatient and Patient are recreated before the
            // procedures that follow them.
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

            DM.CreateView("Customer");
            DM.CreateView("BPatient"); 
            DM.CreateView("Patient");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");

        }

        [OpusDB((short)2919, OpusAppVer.Opus71, (short)2919, OPUS.Main.OpusBuild.Denmark)]
        public void Update2919()
        {
            // Repeats Update2905. Its SpecialFunctionHasPriceList checks skip any list that
            // already exists.
            Update2905();
        }

        [OpusDB((short)2920, OpusAppVer.Opus71, (short)2920, OPUS.Main.OpusBuild.Iceland)]
        public void Update2920()
        {

            // IncludeHsaID is added when missing, then the three customer procedures are
            // recreated.
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "IncludeHsaID"))
            {
                DM.CreateField("CountyActor", "IncludeHsaID");
            }

            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("SelectCustomer");
        }

        [OpusDB((short)2921, OpusAppVer.Opus71, (short)2921, OPUS.Main.OpusBuild.General)]
        public void Update2921()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("SelectGhostBookingDynamicWithinDates");
        }
        
        [OpusDB((short)2922, OpusAppVer.Opus71, (short)2922, OPUS.Main.OpusBuild.Denmark)]
        public void Update2922()
        {

        }

        [OpusDB((short)2923, OpusAppVer.Opus71, (short)2923, OPUS.Main.OpusBuild.General)]
        public void Update2923()
        {
            // Adds APIKey only when it is missing. Update2927 later drops this same column and
            // recreates the same two procedures.
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "APIKey"))
            {
                DM.CreateField("PayTerminalPhysical", "APIKey");
            }

            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
        }

        [OpusDB((short)2924, OpusAppVer.Opus71, (short)2924, OPUS.Main.OpusBuild.Denmark)]
        public void Update2924()
        {

        }

        [OpusDB((short)2925, OpusAppVer.Opus71, (short)2925, OPUS.Main.OpusBuild.General)]
        public void Update2925()
        {

        }

        [OpusDB((short)2926, OpusAppVer.Opus71, (short)2926, OPUS.Main.OpusBuild.Denmark)]
        public void Update2926()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            // The InsuranceRatesIs rows for the GUID that Update2905 passes to
            // SpecialFunctionUpdateSjukra are removed before SpecialFunctionUpdateSocialInsurance
            // runs. Update2929 repeats the same two steps.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
        }

        [OpusDB((short)2927, OpusAppVer.Opus71, (short)2927, OPUS.Main.OpusBuild.General)]
        public void Update2927()
        {
            // The check is the reverse of Update2923: the column is deleted only when it exists.
            // The physical and logical terminal procedures are recreated after the change.
            if (DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "APIKey"))
            {
                DM.DeleteField("PayTerminalPhysical", "APIKey");
            }
           
            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
            DM.CreateSP("InsertPayTerminalLogical");
            DM.CreateSP("UpdatePayTerminalLogical");
        }

        [OpusDB((short)2928, OpusAppVer.Opus71, (short)2928, OPUS.Main.OpusBuild.Denmark)]
        public void Update2928()
        {
            // Update2933 applies this same predefined value again.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblFirmLinkView, true);
        }

        [OpusDB((short)2929, OpusAppVer.Opus71, (short)2929, OPUS.Main.OpusBuild.Denmark)]
        public void Update2929()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
        }

        [OpusDB((short)2930, OpusAppVer.Opus71, (short)2930, OPUS.Main.OpusBuild.Iceland)]
        public void Update2930()
        {
            // Update2945 calls this method again.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)ePreDefSetting.X_NumberToDisplay, true);
        }

        [OpusDB((short)2933, OpusAppVer.Opus71, (short)2933, OPUS.Main.OpusBuild.Denmark)]
        public void Update2933()
        {
            Update2928();
        }

        [OpusDB((short)2934, OpusAppVer.Opus71, (short)2934, OPUS.Main.OpusBuild.Iceland)]
        public void Update2934()
        {
            // AuthorizationURL must exist before the SQL block below writes into it.
            if (!DM.ObjectExist(ObjectType.Column, "Certificate", "AuthorizationURL"))
            {
                DM.CreateField("Certificate", "AuthorizationURL");
            }

            // Copying happens only when some registration of this service has URL2, and it must
            // come before URL2 is cleared in the same block. Each type 9 certificate without an
            // address receives the URL2 of the registration linked to it. Certificates that
            // already have an address keep it.
            string sql = @"
IF (SELECT COUNT(*) FROM RegExternalService WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082' AND URL2 IS NOT NULL) <> 0
BEGIN
	UPDATE Certificate SET AuthorizationURL = (SELECT TOP 1 R.URL2 FROM RegExternalService R WHERE R.Certificate_GUID = Certificate.CertificateGUID AND R.Certificate_GUID IS NOT NULL AND R.ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082') WHERE CertificateType = 9 AND AuthorizationURL IS NULL;
	UPDATE RegExternalService SET URL2 = NULL WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082';
END";
            MSSQLDM.ExecuteSQLWithDBEvent(sql);

            // This must follow the block above, because the copy into Certificate joins on
            // Certificate_GUID. Clearing it first would leave every copied address NULL.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE RegExternalService SET Certificate_GUID = NULL WHERE ExternalService_GUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");
            // DisplayFields is set to 1 for this service whether or not the block above copied
            // anything.
            MSSQLDM.ExecuteSQLWithDBEvent("UPDATE ExternalService SET DisplayFields = 1 WHERE ExternalServiceGUID = '69F7F3ED-BCBF-4B0B-8AD6-CBA082596082'");

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblExternalServiceModality, true);
        }

        [OpusDB((short)2935, OpusAppVer.Opus71, (short)2935, OPUS.Main.OpusBuild.General)]
        public void Update2935()
        {
            // ExternalServiceModifier takes only LoginInfo, with no culture argument as Supply
            // has. Its AddExternalServicesSectra call runs before the permission entity is
            // registered.
            ExternalServiceModifier modifier = new ExternalServiceModifier();
            modifier.LoginInfo = MSSQLDM.LoginInfo;
            modifier.AddExternalServicesSectra();

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)ePreDefPermissionEntity.TblExternalServiceEntityType, true);
        }

        [OpusDB((short)2936, OpusAppVer.Opus71, (short)2936, OPUS.Main.OpusBuild.General)]
        public void Update2936()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (int)eTreatmentCode.Appliance_C3D, true);
        }

        [OpusDB((short)2937, OpusAppVer.Opus71, (short)2937, OPUS.Main.OpusBuild.Iceland)]
        public void Update2937()
        {
            // Creates the error table only if it does not exist yet.
            if (!DM.ObjectExist(ObjectType.Table, "PRIVILIXServiceError", "PRIVILIXServiceError"))
            {
                DM.CreateTable("PRIVILIXServiceError");
            }
        }

        [OpusDB((short)2938, OpusAppVer.Opus71, (short)2938, OPUS.Main.OpusBuild.Denmark)]
        public void Update2938()
        {
            // Deletes a fixed set of InsuranceRatesIs rows by GUID. The trailing comments give a
            // code for each row, and GUIDs that match no row are ignored by the IN list.
            string sql = @"DELETE FROM InsuranceRatesIs WHERE InsuranceRatesIsGUID IN (
'74B6E41C-7856-46F5-B7A2-0C19273C1785', -- 052
'099B5E98-A134-4EB5-A645-80B2CC8CBAAA', -- 052T
'D0131DC9-1B6D-4A81-ACAB-DE891AC48552', -- 053
'F000DB89-4A8C-4765-8057-707AD6473547', -- 053T
'C7368F44-8FA2-4692-BECE-B2B06E0BD6EA', -- 054
'E4C76BC8-C7C7-4872-88BA-0C4F43A20DB0', -- 054T
'7C68CA58-55D1-4CAB-8797-E4E1EE196E70', -- 055
'BDE8F84F-60C9-4D30-9D8E-C0DB869AA4E6', -- 055T
'D5D18CD2-2AF9-4B15-8025-99A3E12E21FC', -- 117
'3DB19CC3-2D35-4D55-9ADC-D99AAC7DA586', -- 511
'9A527791-2740-4106-B0F9-B434D8999798', -- 512
'0484CE44-0BA2-4CCD-92F0-99CB7A6218A6', -- 513
'C95BA0AA-138F-48F0-9D38-9F50BA679B38', -- 552
'3BB8E4E6-9394-41E7-8A08-0D3337DD222F', -- 572
'D752B9D5-7681-423B-823E-8A8B2E2EB33E'  -- 573
)";
            MSSQLDM.ExecuteSQLWithDBEvent(sql);
        }

        [OpusDB((short)2939, OpusAppVer.Opus71, (short)2939, OPUS.Main.OpusBuild.General)]
        public void Update2939()
        {
            // MerchantID is added to RegExternalService only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "MerchantID"))
            {
                DM.CreateField("RegExternalService", "MerchantID");
            }
        }

        [OpusDB((short)2940, OpusAppVer.Opus71, (short)2940, OPUS.Main.OpusBuild.Denmark)]
        public void Update2940()
        {
            // Repeats Update2929: the rates for that price list are deleted and
            // SpecialFunctionUpdateSocialInsurance runs again.
            Update2929();
        }

        [OpusDB((short)2941, OpusAppVer.Opus71, (short)2941, OPUS.Main.OpusBuild.General)]
        public void Update2941()
        {
            // The column is added before RefreshViews, so views that are refreshed see the table
            // with AddressProtection. The four Classic views and the two procedures are then
            // recreated.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "AddressProtection"))
            {
                DM.CreateField("MainActor", "AddressProtection");
            }

            DM.RefreshViews();
            DM.CreateView("ClassicPasientCompanyView");
            DM.CreateView("ClassicPasientFirmView");
            DM.CreateView("ClassicPasientWorkerView");
            DM.CreateView("ClassicPasientView");
            DM.CreateSP("SelectTodayList");
            DM.CreateSP("SelectGhostBookingDynamicWithinDates");
        }

        [OpusDB((short)2942, OpusAppVer.Opus71, (short)2942, OPUS.Main.OpusBuild.Iceland)]
        public void Update2942()
        {
            // Social insurance and planned or completed data are updated before the price-list
            // references are adjusted.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.CreateIfNeeded);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.CreateIfNeeded);

            // The two old GUIDs, the number 2025 and the new GUID are passed to
            // AdjustAfterUpdateOfFkPriceList, which receives the old list as a List of strings.
            List<string> oldGuidList = new List<string>()
            {
                "7ED263B2-F218-4D65-8AF3-B08532E2F252",
                "EA8DD160-D2EF-447F-993D-F55927D98C2B"
            };
            string newGuidPriceList = "7268E4B0-0ACE-46F3-BD39-BA10D42D7145";
            supply.AdjustAfterUpdateOfFkPriceList(oldGuidList, 2025, newGuidPriceList);
        }

        [OpusDB((short)2943, OpusAppVer.Opus71, (short)2943, OPUS.Main.OpusBuild.General)]
        public void Update2943()
        {
            // Only changes the definition of ResearchNumber on CAT through DM.UpdateField; no data
            // statement runs here.
            DM.UpdateField("CAT", "ResearchNumber");
        }

        [OpusDB((short)2944, OpusAppVer.Opus71, (short)2944, OPUS.Main.OpusBuild.Iceland)]
        public void Update2944()
        {
            // DisplayFields is replaced by the whole number given, for this one service only, so
            // any value stored before is overwritten.
            string sql = "UPDATE ExternalService SET DisplayFields = 33284 WHERE ExternalServiceGUID = 'E1F2897D-78A7-4B93-852D-34E79EBCF344'";
            MSSQLDM.ExecuteSQLWithDBEvent(sql);

        }

        [OpusDB((short)2945, OpusAppVer.Opus71, (short)2945, OPUS.Main.OpusBuild.Iceland)]
        public void Update2945()
        {
            Update2930();
        }

        [OpusDB((short)2946, OpusAppVer.Opus71, (short)2946, OPUS.Main.OpusBuild.General)]
        public void Update2946()
        {
            // The index on Journal is dropped before RefTB is updated and rebuilt afterwards. Both
            // the drop and the rebuild check ObjectExist, so a rerun or a database without the
            // index does not fail at these steps.
            if (DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.DeleteIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }

            DM.UpdateField("Journal", "RefTB");

            // RefTB is updated on JournalImport and JournalImportLog only when those tables exist,
            // while Journal itself is always updated.
            if (DM.ObjectExist(ObjectType.Table, "JournalImport", "JournalImport"))
            {
                DM.UpdateField("JournalImport", "RefTB");
            }

            if (DM.ObjectExist(ObjectType.Table, "JournalImportLog", "JournalImportLog"))
            {
                DM.UpdateField("JournalImportLog", "RefTB");
            }

            // Runs after all the RefTB updates, so the index is created once, on the updated
            // Journal column.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }

        }


    }
}
