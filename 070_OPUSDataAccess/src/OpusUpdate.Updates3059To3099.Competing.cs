// earlier copies of the steps 3059-3099 and UpdateClassic_226-229: the later copies build in OpusUpdate.Updates3059To3099
using System;
using System.Collections.Generic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// PaymentRejectDate is changed when it is present and created when it is missing, so after
        /// this block it exists either way. The other two columns are only created when absent and
        /// are never changed here.
        /// </summary>
        [OpusDB((short)3059, OpusAppVer.Opus71, (short)3059, OPUS.Main.OpusBuild.General)]
        public void Update3059()
        {
            if (DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PaymentRejectDate"))
            {
                DM.UpdateField("EconomySettingActor", "PaymentRejectDate");
            }
            else
            {
                DM.CreateField("EconomySettingActor", "PaymentRejectDate");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PaymentReject"))
            {
                DM.CreateField("EconomySettingActor", "PaymentReject");
            }

            if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "RejectedPayment"))
            {
                DM.CreateField("InvoicePaymentRecord", "RejectedPayment");
            }

            // The Business and Enterprise procedures and the Enterprise view are passed on every
            // run, after the column checks. They therefore run once the new columns are in place.
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

            DM.CreateView("Enterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            // These two PermissionEntity values are named by PermissionEntity constants rather
            // than raw ids, unlike the Setting steps that pass plain numbers.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_EnterpriseInvoiceDateReject, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], PermissionEntity.kPermissionActor_InvoicePaymentRecordRejectedPayment, true);
        }
        /// <summary>
        /// This step is tied to the Iceland build and has an empty body, so running it changes
        /// nothing.
        /// </summary>
        [OpusDB((short)3060, OpusAppVer.Opus71, (short)3060, OPUS.Main.OpusBuild.Iceland)]
        public void Update3060()
        {
            //Leave this Empty. Will be added if additional update is needed.
        }
        [OpusDB((short)3061, OpusAppVer.Opus71, (short)3061, OPUS.Main.OpusBuild.General)]
        public void Update3061()
        {
            // The column is guarded. The BPatient and Patient views and UpdatePatient that follow
            // are passed unconditionally, in this order.
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "RegMerged"))
            {
                DM.CreateField("PatientActor", "RegMerged");
            }

            DM.CreateView("BPatient");
            DM.CreateView("Patient");
            DM.CreateSP("UpdatePatient");
        }
        [OpusDB((short)3062, OpusAppVer.Opus71, (short)3062, OPUS.Main.OpusBuild.General)]
        public void Update3062()
        {
            if (!DM.ObjectExist(ObjectType.Column, "User", "Email"))
            {
                DM.CreateField("User", "Email");
            }

            // SelectUserList is passed on every run, whether or not User.Email had to be created.
            DM.CreateSP("SelectUserList");
        }
        [OpusDB((short)3063, OpusAppVer.Opus71, (short)3063, OPUS.Main.OpusBuild.General)]
        public void Update3063()
        {
            // DO NOT DELETE
        }
        [OpusDB((short)3064, OpusAppVer.Opus71, (short)3064, OPUS.Main.OpusBuild.General)]
        public void Update3064()
        {
            if (!DM.ObjectExist(ObjectType.Table, "ReadinessSync", "ReadinessSync"))
                DM.CreateTable("ReadinessSync");
        }
        [OpusDB((short)3065, OpusAppVer.Opus71, (short)3065, OPUS.Main.OpusBuild.General)]
        public void Update3065()
        {
            // Update3080 later changes this same column, and only where it exists.
            if (!DM.ObjectExist(ObjectType.Column, "Health", "Merged"))
                DM.CreateField("Health", "Merged");
        }
        [OpusDB((short)3067, OpusAppVer.Opus71, (short)3067, OPUS.Main.OpusBuild.General)]
        public void Update3067()
        {
            DM.CreateView("PatientNormalized");
        }
        [OpusDB((short)3068, OpusAppVer.Opus71, (short)3068, OPUS.Main.OpusBuild.Iceland)]
        public void Update3068()
        {
            // DO NOT DELETE
        }
        [OpusDB((short)3069, OpusAppVer.Opus71, (short)3069, OPUS.Main.OpusBuild.General)]
        public void Update3069()
        {
        }
        [OpusDB((short)3076, OpusAppVer.Opus71, (short)3076, OPUS.Main.OpusBuild.Denmark)]
        public void Update3076()
        {
            // On this Denmark build step, the two new columns are created only when absent. The
            // two commentary columns are only changed when present; a missing commentary column is
            // not created here.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "TreatmentPerformed"))
                DM.CreateField("SeClaimMessage", "TreatmentPerformed");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ProviderRole"))
                DM.CreateField("SeClaimMessage", "ProviderRole");

            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseCommentary"))
                DM.UpdateField("SeClaimMessage", "FKResponseCommentary");
            if (DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "FKCommentary"))
                DM.UpdateField("SeFKPatientActor", "FKCommentary");
        }
        [OpusDB((short)3077, OpusAppVer.Opus71, (short)3077, OPUS.Main.OpusBuild.General)]
        public void Update3077()
        {
            if (!DM.ObjectExist(ObjectType.Table, "InvoicePaymentLog", "InvoicePaymentLog"))
                DM.CreateTable("InvoicePaymentLog");
        }
        [OpusDB((short)3078, OpusAppVer.Opus71, (short)3078, OPUS.Main.OpusBuild.General)]
        public void Update3078()
        {
            if (!DM.ObjectExist(ObjectType.Table, "AdultGuardianship", "AdultGuardianship"))
                DM.CreateTable("AdultGuardianship");

            // The table is guarded, but all four AdultGuardianship procedures are passed to
            // CreateSP on every run.
            DM.CreateSP("InsertAdultGuardianship");
            DM.CreateSP("UpdateAdultGuardianship");
            DM.CreateSP("SelectAdultGuardianshipsByPatientID");
            DM.CreateSP("DeleteAdultGuardianship");
        }
        [OpusDB((short)3079, OpusAppVer.Opus71, (short)3079, OPUS.Main.OpusBuild.General)]
        public void Update3079()
        {
            if (!DM.ObjectExist(ObjectType.Table, "PatientMerge", "PatientMerge"))
                DM.CreateTable("PatientMerge");
            if (!DM.ObjectExist(ObjectType.Table, "PatientMergeRow", "PatientMergeRow"))
                DM.CreateTable("PatientMergeRow");
        }
        [OpusDB((short)3080, OpusAppVer.Opus71, (short)3080, OPUS.Main.OpusBuild.General)]
        public void Update3080()
        {
            if (DM.ObjectExist(ObjectType.Column, "Health", "Merged"))
                DM.UpdateField("Health", "Merged");
        }
        [OpusDB((short)3082, OpusAppVer.Opus71, (short)3082, OPUS.Main.OpusBuild.General)]
        public void Update3082()
        {
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "ReservedFromDataExport"))
            {
                // Update3082, Update3083 and Update3084 share one sequence: create the column if
                // missing, then the view, then the procedures.
                DM.CreateField("NoPatientActor", "ReservedFromDataExport");
            }
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }
        [OpusDB((short)3083, OpusAppVer.Opus71, (short)3083, OPUS.Main.OpusBuild.General)]
        public void Update3083()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "NationalRegistryId"))
                DM.CreateField("BusinessActor", "NationalRegistryId");
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }
        [OpusDB((short)3084, OpusAppVer.Opus71, (short)3084, OPUS.Main.OpusBuild.General)]
        public void Update3084()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "DefaultTreatmentLocation"))
                DM.CreateField("BusinessActor", "DefaultTreatmentLocation");
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }
        [OpusDB((short)3085, OpusAppVer.Opus71, (short)3085, OPUS.Main.OpusBuild.General)]
        public void Update3085()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }
        [OpusDB((short)3086, OpusAppVer.Opus71, (short)3086, OPUS.Main.OpusBuild.General)]
        public void Update3086()
        {
            DM.CreateView("PatientNormalized");
        }
        [OpusDB((short)3087, OpusAppVer.Opus71, (short)3087, OPUS.Main.OpusBuild.General)]
        public void Update3087()
        {
            // InsertEmployee is passed again here, after Update3085 already passed it together
            // with the other three employee procedures.
            DM.CreateSP("InsertEmployee");
        }
        [OpusDB((short)3088, OpusAppVer.Opus71, (short)3088, OPUS.Main.OpusBuild.General)]
        public void Update3088()
        {
            if (!DM.ObjectExist(ObjectType.Table, "NoPatientEeaDocument", "NoPatientEeaDocument"))
                DM.CreateTable("NoPatientEeaDocument");
        }
        [OpusDB((short)3089, OpusAppVer.Opus71, (short)3089, OPUS.Main.OpusBuild.General)]
        public void Update3089()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Certificate", "UploadedDate"))
                DM.CreateField("Certificate", "UploadedDate");
        }
        /// <summary>
        /// #Keep gets one row per (Company, Employee) pair, with a NULL in either column read as 0,
        /// so NULL and 0 fall into the same group. The kept setting is the one with the most areas,
        /// and ties go to the lowest AnnouncementSettingID. For example, take settings 3 and 5 for
        /// the same pair: 3 has one area and 5 has two. Setting 5 is kept, the area of 3 moves to
        /// 5, and setting 3 is deleted.
        /// </summary>
        [OpusDB((short)3090, OpusAppVer.Opus71, (short)3090, OPUS.Main.OpusBuild.General)]
        public void Update3090()
        {
            // Keep one AnnouncementSetting per (Company, Employee). Repoint areas to one
            // kept row and delete the duplicates.
            MSSQLDM.ExecuteSQLWithDBEvent(@"
                SELECT ISNULL(s.Company_ID, 0) AS Company_ID, ISNULL(s.NewChildsToEmployee_ID, 0) AS Employee_ID, s.AnnouncementSettingID AS KeepID
                INTO #Keep
                FROM AnnouncementSetting s
                WHERE s.AnnouncementSettingID = (
                    SELECT TOP 1 s2.AnnouncementSettingID FROM AnnouncementSetting s2
                    WHERE ISNULL(s2.Company_ID, 0) = ISNULL(s.Company_ID, 0)
                      AND ISNULL(s2.NewChildsToEmployee_ID, 0) = ISNULL(s.NewChildsToEmployee_ID, 0)
                    ORDER BY (SELECT COUNT(*) FROM AnnouncementArea a WHERE a.AnnouncementSetting_ID = s2.AnnouncementSettingID) DESC, s2.AnnouncementSettingID);

                UPDATE a SET a.AnnouncementSetting_ID = k.KeepID
                FROM AnnouncementArea a
                INNER JOIN AnnouncementSetting s ON s.AnnouncementSettingID = a.AnnouncementSetting_ID
                INNER JOIN #Keep k ON k.Company_ID = ISNULL(s.Company_ID, 0) AND k.Employee_ID = ISNULL(s.NewChildsToEmployee_ID, 0)
                WHERE a.AnnouncementSetting_ID <> k.KeepID;

                DELETE a FROM AnnouncementArea a
                WHERE EXISTS (SELECT 1 FROM AnnouncementArea b
                              WHERE b.AnnouncementSetting_ID = a.AnnouncementSetting_ID AND b.Area = a.Area
                                AND b.AnnouncementAreaID < a.AnnouncementAreaID);

                DELETE s FROM AnnouncementSetting s
                WHERE NOT EXISTS (SELECT 1 FROM #Keep k WHERE k.KeepID = s.AnnouncementSettingID);

                DROP TABLE #Keep;");

            // Before settings are deleted, the batch removes, across all settings, every area
            // whose Area value repeats under one setting, keeping the lowest AnnouncementAreaID.
            // This index check runs after the batch, when only one setting per pair remains.
            if (!DM.ObjectExist(ObjectType.Index, "AnnouncementSetting", "IX_AnnouncementSetting_Company_Employee"))
                DM.CreateIndex("AnnouncementSetting", "IX_AnnouncementSetting_Company_Employee");
        }
        [OpusDB(3091, OpusAppVer.Opus71, 3091, OPUS.Main.OpusBuild.General)]
        public void Update3091()
        {
            if (!DM.ObjectExist(ObjectType.Table, "InsuranceProvider", "InsuranceProvider"))
                DM.CreateTable("InsuranceProvider");

            // The conversion runs only while the link table exists without PolicyNumber. That
            // column is added last, so its presence marks the work as done and a rerun skips the
            // delete.
            if (DM.ObjectExist(ObjectType.Table, "lnkInsuranceProviderPatient", "lnkInsuranceProviderPatient") &&
                !DM.ObjectExist(ObjectType.Column, "lnkInsuranceProviderPatient", "PolicyNumber"))
            {

                // All link rows are deleted before the keys are replaced. The new foreign key and
                // primary key are therefore built on an empty table, and existing links are
                // removed rather than carried over.
                MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM lnkInsuranceProviderPatient");

                if (DM.ObjectExist(ObjectType.ForeignKey, "lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider"))
                    DM.DeleteForeignKey("lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider");

                // The foreign key is dropped only if present but is always created. The primary
                // key below follows the same rule.
                DM.CreateForeignKey("lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider");

                if (DM.ObjectExist(ObjectType.PrimaryKey, "lnkInsuranceProviderPatient", "PK_lnkInsuranceProviderPatient"))
                    DM.DeletePrimaryKey("lnkInsuranceProviderPatient", "PK_lnkInsuranceProviderPatient");
                DM.CreatePrimaryKey("lnkInsuranceProviderPatient");

                DM.CreateField("lnkInsuranceProviderPatient", "PolicyNumber");
            }
        }
        [OpusDB(3092, OpusAppVer.Opus71, 3092, OPUS.Main.OpusBuild.General)]
        public void Update3092()
        {
            DM.UpdateField("Insurance", "Description");
        }
        [OpusDB(3093, OpusAppVer.Opus71, 3093, OPUS.Main.OpusBuild.General)]
        public void Update3093()
        {
            // ExternalServiceModifier receives the same login info as the Supply objects in these
            // steps, and AddExternalServicesHpr is the only call made on it.
            var modifier = new OPUS.DataAccess.Main.ExternalServiceModifier() { LoginInfo = MSSQLDM.LoginInfo };
            modifier.AddExternalServicesHpr();
        }
        [OpusDB(3094, OpusAppVer.Opus71, 3094, OPUS.Main.OpusBuild.General)]
        public void Update3094()
        {
            // The existence check makes a rerun skip the index instead of creating it a second
            // time.
            if (!DM.ObjectExist(ObjectType.Index, "BookingObject", "IX_BookingObject_RespEmployeeID_Start"))
                DM.CreateIndex("BookingObject", "IX_BookingObject_RespEmployeeID_Start");
        }
        [OpusDB(3095, OpusAppVer.Opus71, 3095, OPUS.Main.OpusBuild.General)]
        public void Update3095()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Announcement", "ParentalResponsibilityType"))
            {
                DM.CreateField("Announcement", "ParentalResponsibilityType");
            }
        }
        [OpusDB(3096, OpusAppVer.Opus71, 3096, OPUS.Main.OpusBuild.General)]
        public void Update3096()
        {
            // The loop applies the same guarded create to each name in list order. The Guardian
            // view and its two procedures follow once, after all three columns.
            var guardianEmailFields = new List<string>() { "Email", "Guardian1Email", "Guardian2Email" };

            foreach (var FieldName in guardianEmailFields)
            {
                if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", FieldName))
                {
                    DM.CreateField("CustomerHistory", FieldName);
                }
            }

            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
        }
        [OpusDB(3097, OpusAppVer.Opus71, 3097, OPUS.Main.OpusBuild.General)]
        public void Update3097()
        {
            // Only links with both ParentRole and ParentalResponsibility NULL, for a patient whose
            // ParentalResponsibilityType is 1, are set. Sex 1 maps to ParentRole 3 and Sex 2 to 4,
            // and ParentalResponsibility becomes 1. A patient with one guardian of each sex gets
            // both links set. If two guardians share a sex, NOT EXISTS finds the other one, so
            // neither of their links changes.
            MSSQLDM.ExecuteSQLWithDBEvent(@"
UPDATE lnk
SET lnk.ParentRole = CASE g.Sex WHEN 1 THEN 3 WHEN 2 THEN 4 END,
    lnk.ParentalResponsibility = 1
FROM lnkPatientGuardian lnk
INNER JOIN NoPatientActor p ON p.ActorID = lnk.Patient_ID
INNER JOIN MainActor g ON g.ActorID = lnk.Guardian_ID
WHERE p.ParentalResponsibilityType = 1
  AND lnk.ParentRole IS NULL
  AND lnk.ParentalResponsibility IS NULL
  AND g.Sex IN (1, 2)
  AND NOT EXISTS (
      SELECT 1
      FROM lnkPatientGuardian otherLnk
      INNER JOIN MainActor otherG ON otherG.ActorID = otherLnk.Guardian_ID
      WHERE otherLnk.Patient_ID = lnk.Patient_ID
        AND otherLnk.Guardian_ID <> lnk.Guardian_ID
        AND otherG.Sex = g.Sex)"
            );
        }
        [OpusDB(3098, OpusAppVer.Opus71, 3098, OPUS.Main.OpusBuild.General)]
        public void Update3098()
        {
            // This uses the same guarded loop as Update3096, but no view or procedure is passed
            // afterwards.
            var guardianSmsFields = new List<string>() { "Guardian1SMS", "Guardian2SMS" };

            foreach (var FieldName in guardianSmsFields)
            {
                if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", FieldName))
                {
                    DM.CreateField("CustomerHistory", FieldName);
                }
            }
        }
        // Switch Maskinporten from the test environment to production:
        // only the persisted endpoint URLs change here.
        [OpusDB(3099, OpusAppVer.Opus71, 3099, OPUS.Main.OpusBuild.General)]
        public void Update3099()
        {
            // Each statement matches on the service GUID and on the current test value. A row
            // whose URL already holds any other value is left alone, and a second run finds
            // nothing to update.
            MSSQLDM.ExecuteSQLWithDBEvent(@"
UPDATE ExternalService SET DefaultURL = 'https://api.offentlig.hpr.privilix.no/'
WHERE ExternalServiceGUID = '84F71B0C-6ADA-446D-A4DA-81323865537D' AND DefaultURL = 'https://api.offentlig.test.hpr.privilix.no/';
UPDATE ExternalService SET DefaultURL2 = 'https://maskinporten.no/token'
WHERE ExternalServiceGUID = '84F71B0C-6ADA-446D-A4DA-81323865537D' AND DefaultURL2 = 'https://test.maskinporten.no/token';

UPDATE RegExternalService SET URL = 'https://api.offentlig.hpr.privilix.no/'
WHERE ExternalService_GUID = '84F71B0C-6ADA-446D-A4DA-81323865537D' AND URL = 'https://api.offentlig.test.hpr.privilix.no/';
UPDATE RegExternalService SET URL2 = 'https://maskinporten.no/token'
WHERE ExternalService_GUID = '84F71B0C-6ADA-446D-A4DA-81323865537D' AND URL2 = 'https://test.maskinporten.no/token';");
        }
        /// <summary>
        /// The classic steps use OpusAppVer.Opus51 and make every change without an existence
        /// check. AbDatum is deleted last, after the new FKassen fields are added.
        /// </summary>
        [OpusDB(226, OpusAppVer.Opus51, 226, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_226()
        {
            DM.CreateField("FKassen", "LAF");
            DM.CreateField("FKassen", "LSP");
            DM.CreateField("FKassen", "Hogkostnadsskydd");
            DM.CreateField("FKassen", "AbStart");
            DM.CreateField("FKassen", "AbEnd");
            DM.CreateField("FKassen", "FHPNo");
            DM.CreateField("FKassen", "LevNo");
            DM.CreateField("FKassen", "ClinicNo");
            DM.CreateField("Company", "LevNo");
            DM.CreateField("Company", "ClinicNo");
            DM.CreateField("Pasient", "Country");
            DM.CreateTable("lnkRestored");
            DM.CreateTable("SEPrerequest");
            DM.CreateTable("SEPrerequestEstimateRows");
            DM.DeleteField("FKassen", "AbDatum");
        }
        [OpusDB(227, OpusAppVer.Opus51, 227, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_227()
        {
            // This is the only field call in these steps that passes an explicit type and size:
            // nvarchar with length 50.
            DM.UpdateField("Pasient", "Fornavn", FieldType.opNvarchar, 50);
        }
        [OpusDB(228, OpusAppVer.Opus51, 228, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_228()
        {
            DM.CreateTable("DKDiagnostic");
            DM.CreateTable("DKToothInfo");
        }
        [OpusDB(229, OpusAppVer.Opus51, 229, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_229()
        {
            DM.CreateField("Company", "SFNo");
            DM.CreateField("Company", "ResponsibilityID");
            // The three fields go to two tables, Company first and kjoKlinisk last.
            DM.CreateField("kjoKlinisk", "KryssSaksText");
        }
        [OpusDB((short)3070, OpusAppVer.Opus71, (short)3070, OPUS.Main.OpusBuild.Iceland)]
        public void Update3070()
        {
            // The Price row is inserted only when its GUID is absent. Its business, enterprise,
            // VAT and price group ids are NULL, and it is marked active.
            string sqlCreateTreatment219 = @"
IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = 'f97c90f2-c514-4c16-b3c3-93e3461583bd')
    INSERT INTO Price (PriceGUID, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice)
    VALUES ('f97c90f2-c514-4c16-b3c3-93e3461583bd', null, null, null, null, 0, 1, '', '3090', '(309) Endurmat/eftirfylgni að lokinni rótarholsaðgerð/rótarendaaðgerð', 1);";
            MSSQLDM.ExecuteSQLWithDBEvent(sqlCreateTreatment219);

            var supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            // Each block is gated on whether its price list already exists, so a rerun does
            // nothing once both lists are in place. The first block runs before the second, and
            // the second passes the first block's price list id to
            // CreateNewPriceListWithSjukraTaxes as its second argument.
            if (!supply.SpecialFunctionHasPriceList("36BDDE9D-0EC8-4B91-BFC1-543799168BD5"))
            {
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
                supply.SpecialFunctionUpdateSjukra("36BDDE9D-0EC8-4B91-BFC1-543799168BD5");
                supply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.kAddNonExistingTreatmentRows);
            }

            if (!supply.SpecialFunctionHasPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843"))
            {

                // add new pricelist and treatments
                var dateNew = new DateTime(2026, 7, 1);
                supply.CreateNewPriceListWithSjukraTaxes("90293AE4-B4AC-4391-BFE4-0C2745FEDEC5", "36BDDE9D-0EC8-4B91-BFC1-543799168BD5", "SÌ 1.7.26", dateNew, "870EA4A8-4ED4-41C6-B28E-BB3E9F180843");
                // The three treatments are added inside the guarded block. They are therefore
                // added once, in the run that creates the new price list.
                supply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "4313D09D-8B6D-49EB-B5A3-9C154A4CD3BF");
                supply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "BF44B42D-89AA-49E2-8153-E89BE7A2C2BB");
                supply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "F0DD9FB3-0978-48CF-B27E-7C49FC9A7A55");
            }
        }
        /// <summary>
        /// The body is empty, so running this step changes nothing in the database.
        /// </summary>
        [OpusDB((short)3081, OpusAppVer.Opus71, (short)3081, OPUS.Main.OpusBuild.General)]
        public void Update3081()
        {
        }
    }
}
