/*
 * Holds schema and data upgrade steps for the OpusUpdate partial class. Each step is a public
 * method tagged with an OpusDB attribute whose first and third arguments repeat the number in the
 * method name. The 30xx steps usually wrap each CreateField, CreateTable or CreateIndex call in a
 * DM.ObjectExist check, so a rerun skips objects already present, and then recreate views and
 * stored procedures unconditionally. Several steps send T-SQL batches through
 * MSSQLDM.ExecuteSQLWithDBEvent to merge, backfill, seed or repoint rows, with predicates written
 * so a second run changes nothing. Price and external-service steps hand the work to Supply or
 * ExternalServiceModifier after giving them MSSQLDM.LoginInfo. The classic steps mostly call DM
 * without guards, and methods are not laid out in step-number order: 3081 and 3070 sit after the
 * classic region.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {

        #region Properties
        #endregion
        #region Methods

        #region Opus 3.1
        /// <summary>
        /// Only PaymentRejectDate has an else branch: when that column already exists it goes to
        /// UpdateField instead, so every run acts on it. PaymentReject and RejectedPayment are only
        /// ever created. The procedures and view below are recreated on each run, after all three
        /// column checks, so any column they use is already in place.
        /// </summary>
        [OpusDB(3059, OpusAppVer.Opus71, 3059)]
        public void Update3059()
        {
            if (DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PaymentRejectDate") == false)
            {
                DM.CreateField("EconomySettingActor", "PaymentRejectDate");
            }
            else
            {
                DM.UpdateField("EconomySettingActor", "PaymentRejectDate");
            }

            if (DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PaymentReject") == false)
            {
                DM.CreateField("EconomySettingActor", "PaymentReject");
            }

            if (DM.ObjectExist(ObjectType.Column, "InvoicePaymentRecord", "RejectedPayment") == false)
            {
                DM.CreateField("InvoicePaymentRecord", "RejectedPayment");
            }

            // PAYMENT REJECT
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            
            // NOT NEW PATIENT BUG
            DM.CreateView("Enterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            //PERMISSION FOR OPUS 4 SETTINGS
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 240, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 241, true);
        }

        /// <summary>
        /// The body is empty, so applying step 3060 runs no statements. Like 3068, 3076, 3082,
        /// 3088, 3093, 3097, 3099 and 3070, its attribute passes OPUS.Main.OpusBuild.General as a
        /// fourth argument, which most steps here omit.
        /// </summary>
        [OpusDB(3060, OpusAppVer.Opus71, 3060, OPUS.Main.OpusBuild.General)]
        public void Update3060()
        {
        }

        [OpusDB(3061, OpusAppVer.Opus71, 3061)]
        public void Update3061()
        {
            // Guarded, so a rerun skips the column. The two views and UpdatePatient below are
            // recreated unconditionally after it, every time the step runs.
            if (DM.ObjectExist(ObjectType.Column, "PatientActor", "RegMerged") == false)
            {
                DM.CreateField("PatientActor", "RegMerged");
            }

            //NEW PATIENT WIZARD COUNTRY
            DM.CreateView("BPatient");
            DM.CreateView("Patient");
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(3062, OpusAppVer.Opus71, 3062)]
        public void Update3062()
        {
            //USER EMAIL FOR USER PICTURE (gravatar)
            if (DM.ObjectExist(ObjectType.Column, "User", "Email") == false)
            {
                DM.CreateField("User", "Email");
            }

            // SelectUserList is recreated after the Email check in either branch, so it always
            // runs against a User table that has the column.
            DM.CreateSP("SelectUserList");
        }

        [OpusDB(3063, OpusAppVer.Opus71, 3063)] // UPDATE USERS DATABASE FOR AUTOMATIC USER UPDATE (USER WORKING HOURS)
        public void Update3063()
        {
            //NOT USED NO MORE
        }

        /// <summary>
        /// For tables, ObjectExist receives the table name twice, as the parent and as the object
        /// name. Every table check in this file follows that pattern.
        /// </summary>
        [OpusDB(3064, OpusAppVer.Opus71, 3064)]
        public void Update3064()
        {
            //CHECK FOR READINESS
            if (DM.ObjectExist(ObjectType.Table, "ReadinessSync", "ReadinessSync") == false)
            {
                DM.CreateTable("ReadinessSync");
            }
        }

        /// <summary>
        /// Creates Health.Merged only when absent. Step 3080 later calls UpdateField on this same
        /// column with the opposite guard, acting only when the column exists.
        /// </summary>
        [OpusDB(3065, OpusAppVer.Opus71, 3065)]
        public void Update3065()
        {
            // PATIENT CARD ICON, UPLOAD STATUS
            if (DM.ObjectExist(ObjectType.Column, "Health", "Merged") == false)
            {
                DM.CreateField("Health", "Merged");
            }
        }

        /// <summary>
        /// PatientNormalized is recreated here and again, identically, in step 3086. Both calls run
        /// whether or not the view already exists.
        /// </summary>
        [OpusDB(3067, OpusAppVer.Opus71, 3067)]
        public void Update3067()
        {
            DM.CreateView("PatientNormalized"); // Normalized patient names for improved search functionality
        }

        [OpusDB(3068, OpusAppVer.Opus71, 3068, OPUS.Main.OpusBuild.General)] // Update Utskrifter table for printouts and certificates // No longer used in OPUS 7
        public void Update3068()
        {
        }

        [OpusDB(3069, OpusAppVer.Opus71, 3069)] // Insurance and agency change for patients
        public void Update3069()
        {
        }


        [OpusDB(3076, OpusAppVer.Opus71, 3076, OPUS.Main.OpusBuild.General)] // SeCoreLib
        public void Update3076()
        {
            // Two columns are created only when absent, and two others go to UpdateField only when
            // present. A database lacking FKResponseCommentary or FKCommentary therefore skips
            // those updates without error.
            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "TreatmentPerformed") == false)
            {
                DM.CreateField("SeClaimMessage", "TreatmentPerformed");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ProviderRole") == false)
            {
                DM.CreateField("SeClaimMessage", "ProviderRole");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseCommentary") == true)
            {
                DM.UpdateField("SeClaimMessage", "FKResponseCommentary");
            }
            if (DM.ObjectExist(ObjectType.Column, "SeFKPatientActor", "FKCommentary") == true)
            {
                DM.UpdateField("SeFKPatientActor", "FKCommentary");
            }
        }

        [OpusDB(3077, OpusAppVer.Opus71, 3077)]
        public void Update3077()
        {
            if (DM.ObjectExist(ObjectType.Table, "InvoicePaymentLog", "InvoicePaymentLog") == false)
            {
                DM.CreateTable("InvoicePaymentLog");
            }
        }

        [OpusDB(3078, OpusAppVer.Opus71, 3078)] // create new table for patient
        public void Update3078()
        {
            // The table is guarded, but the four procedures after it are recreated on every run,
            // so they are always rebuilt alongside the AdultGuardianship table.
            if (DM.ObjectExist(ObjectType.Table, "AdultGuardianship", "AdultGuardianship") == false)
            {
                DM.CreateTable("AdultGuardianship");
            }
            DM.CreateSP("InsertAdultGuardianship");
            DM.CreateSP("UpdateAdultGuardianship");
            DM.CreateSP("SelectAdultGuardianshipsByPatientID");
            DM.CreateSP("DeleteAdultGuardianship");
        }

        [OpusDB(3079, OpusAppVer.Opus71, 3079)] // create tables for patient reg merge
        public void Update3079()
        {
            // Each table has its own guard. If an earlier attempt created PatientMerge but not
            // PatientMergeRow, a rerun creates only the absent one.
            if (DM.ObjectExist(ObjectType.Table, "PatientMerge", "PatientMerge") == false)
            {
                DM.CreateTable("PatientMerge");
            }
            if (DM.ObjectExist(ObjectType.Table, "PatientMergeRow", "PatientMergeRow") == false)
            {
                DM.CreateTable("PatientMergeRow");
            }
        }

        [OpusDB(3080, OpusAppVer.Opus71, 3080)] // PATIENT CARD ICON - upload statuses, Update cancel and all files op caused 0 merged in non Opus 6 databases
        public void Update3080()
        {
            // Counterpart of step 3065. UpdateField runs only when Health.Merged exists, so a
            // database without the column passes through this step unchanged instead of failing.
            if (DM.ObjectExist(ObjectType.Column, "Health", "Merged") == true)
            {
                DM.UpdateField("Health", "Merged");
            }
        }


        [OpusDB(3082, OpusAppVer.Opus71, 3082, OPUS.Main.OpusBuild.General)]
        public void Update3082()
        {
            // The Patient view and the two procedures are recreated after ReservedFromDataExport
            // is ensured. The Patient view is also recreated by steps 3061 and 3091, each time
            // after that step's own column work.
            if (DM.ObjectExist(ObjectType.Column, "NoPatientActor", "ReservedFromDataExport") == false)
            {
                DM.CreateField("NoPatientActor", "ReservedFromDataExport");
            }

            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientNo");
            DM.CreateSP("UpdatePatientNo");
        }

        [OpusDB(3083, OpusAppVer.Opus71, 3083)] //ÍST Ekki     NATIONAL REGISTRY ID
        public void Update3083()
        {
            // InsertBusiness and UpdateBusiness are recreated here, in 3084 and in 3059, each time
            // after that step's column checks. Running a later step leaves the procedures as that
            // step's call produces them.
            if (DM.ObjectExist(ObjectType.Column, "BusinessActor", "NationalRegistryId") == false)
            {
                DM.CreateField("BusinessActor", "NationalRegistryId");
            }

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(3084, OpusAppVer.Opus71, 3084)]   //DEFAULT TREATMENT LOCATION - CHILD CARE - ÍST Ekki
        public void Update3084()
        {
            if (DM.ObjectExist(ObjectType.Column, "BusinessActor", "DefaultTreatmentLocation") == false)
            {
                DM.CreateField("BusinessActor", "DefaultTreatmentLocation");
            }

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(3085, OpusAppVer.Opus71, 3085)]   //NEW TABLE FOR EMPLOYEE IN ADDITION TO USER
        public void Update3085()
        {
            // Only procedures are recreated in this step. No table is created here, in contrast to
            // the steps around it.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(3086, OpusAppVer.Opus71, 3086)]   //PERSNUMMER VALUE IS EMPTY IF BLANKT +88 COUNTRY CODE OR AUTO GENERATED
        public void Update3086()
        {
            DM.CreateView("PatientNormalized"); // Normalized patient names for improved search functionality
        }

        [OpusDB(3087, OpusAppVer.Opus71, 3087)]   //INSERT EMPLOYEE FOR APPOINTMENT NOTIFICATIONS
        public void Update3087()
        {
            // Only InsertEmployee is recreated, a second time after step 3085 already did so.
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(3088, OpusAppVer.Opus71, 3088, OPUS.Main.OpusBuild.General)]//NO PATIENT DOCUMENT
        public void Update3088()
        {
            // Same table guard pattern as the other 30xx table steps, so a rerun makes no call.
            if (DM.ObjectExist(ObjectType.Table, "NoPatientEeaDocument", "NoPatientEeaDocument") == false)
            {
                DM.CreateTable("NoPatientEeaDocument");
            }
        }
                
        [OpusDB(3089, OpusAppVer.Opus71, 3089)]//GouvCertificate
        public void Update3089()
        {
            // Single guarded column, so applying the step twice leaves Certificate unchanged the
            // second time.
            if (DM.ObjectExist(ObjectType.Column, "Certificate", "UploadedDate") == false)
            {
                DM.CreateField("Certificate", "UploadedDate");
            }
        }

        [OpusDB(3090, OpusAppVer.Opus71, 3090)]//AnnouncementSetting
        public void Update3090()
        {
            // Collapses duplicate AnnouncementSetting rows. Rows are grouped by Company_ID and
            // NewChildsToEmployee_ID, with NULL treated as 0, so NULL and 0 fall into the same
            // group. In each group, #Keep records the row with the most AnnouncementArea rows,
            // ties going to the lowest ID. Areas are then repointed to the keeper, duplicate Area
            // values per setting are deleted (keeping the lowest AnnouncementAreaID), and settings
            // not in #Keep are deleted. Example: setting 5 (company 1, NULL, 2 areas) and setting
            // 9 (company 1, 0, 3 areas) share key (1,0), so 9 is kept, 5's areas move to it, and 5
            // is removed.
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

            // The index is created only after the batch has merged the settings, so it is built
            // over at most one row per company and employee pair. The ObjectExist guard skips it
            // on a rerun.
            if (DM.ObjectExist(ObjectType.Index, "AnnouncementSetting", "IX_AnnouncementSetting_Company_Employee") == false)
            {
                DM.CreateIndex("AnnouncementSetting", "IX_AnnouncementSetting_Company_Employee");
            }
        }

        [OpusDB(3091, OpusAppVer.Opus71, 3091)]
        public void Update3091()
        {
            // The table must exist before the seed batch below inserts into it, so the guard comes
            // first.
            if (DM.ObjectExist(ObjectType.Table, "InsuranceProvider", "InsuranceProvider") == false)
            {
                DM.CreateTable("InsuranceProvider");
            }

            // Idempotent direct seed.
            string seedSql = @"
IF NOT EXISTS (SELECT 1 FROM InsuranceProvider WHERE InsuranceProviderID = 1)
    INSERT INTO InsuranceProvider (InsuranceProviderID, Name, Active) VALUES (1, N'Norsk Tannhelseforsikring', 1)
IF NOT EXISTS (SELECT 1 FROM InsuranceProvider WHERE InsuranceProviderID = 2)
    INSERT INTO InsuranceProvider (InsuranceProviderID, Name, Active) VALUES (2, N'Din Tannforsikring', 1)";
            // Each insert checks its own explicit InsuranceProviderID (1 and 2). A rerun, or a
            // database that already has either row, inserts nothing for that ID.
            MSSQLDM.ExecuteSQLWithDBEvent(seedSql);

            // The PolicyNumber column acts as the marker for the whole block. While it is absent,
            // every row of lnkInsuranceProviderPatient is deleted, the foreign key and primary key
            // are dropped if present and created again, and PolicyNumber is added last. Once
            // PolicyNumber exists, the block is skipped, so the delete runs at most once per
            // database. Deleting rows before recreating the keys means the constraints are created
            // over an empty table.
            if (DM.ObjectExist(ObjectType.Table, "lnkInsuranceProviderPatient", "lnkInsuranceProviderPatient") == true)
            {
                if (DM.ObjectExist(ObjectType.Column, "lnkInsuranceProviderPatient", "PolicyNumber") == false)
                {
                    MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM lnkInsuranceProviderPatient");

                    if (DM.ObjectExist(ObjectType.ForeignKey, "lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider") == true)
                    {
                        DM.DeleteForeignKey("lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider");
                    }

                    DM.CreateForeignKey("lnkInsuranceProviderPatient", "FK_lnkInsuranceProviderPatient_InsuranceProvider");

                    if (DM.ObjectExist(ObjectType.PrimaryKey, "lnkInsuranceProviderPatient", "PK_lnkInsuranceProviderPatient") == true)
                    {
                        DM.DeletePrimaryKey("lnkInsuranceProviderPatient", "PK_lnkInsuranceProviderPatient");
                    }

                    DM.CreatePrimaryKey("lnkInsuranceProviderPatient");

                    DM.CreateField("lnkInsuranceProviderPatient", "PolicyNumber");
                }
            }

            // The Patient view is recreated on every run, whether or not the link table block
            // above ran.
            DM.CreateView("Patient");
        }


        [OpusDB(3092, OpusAppVer.Opus71, 3092)]
        public void Update3092()
        {
            // UpdateField runs on Insurance.Description without an ObjectExist guard, unlike most
            // 30xx steps.
            DM.UpdateField("Insurance", "Description");
        }

        [OpusDB(3093, OpusAppVer.Opus71, 3093, OPUS.Main.OpusBuild.General)] // Foreign healthcard lookup REST + Maskinporten added.
        public void Update3093()
        {
            // The modifier receives the same LoginInfo object as MSSQLDM before
            // AddExternalServicesHpr is called, so the call is made with this update's login
            // details.
            OPUS.DataAccess.Main.ExternalServiceModifier objExtMod = new OPUS.DataAccess.Main.ExternalServiceModifier();
            objExtMod.LoginInfo = MSSQLDM.LoginInfo;

            objExtMod.AddExternalServicesHpr();
        }

        [OpusDB(3094, OpusAppVer.Opus71, 3094)] // Default To Resp Index, Optimize GetHealthcareWorkerDefaultName
        public void Update3094()
        {
            // Guarded, so the index is created once and a rerun skips it.
            if (DM.ObjectExist(ObjectType.Index, "BookingObject", "IX_BookingObject_RespEmployeeID_Start") == false)
            {
                DM.CreateIndex("BookingObject", "IX_BookingObject_RespEmployeeID_Start");
            }
        }

        [OpusDB(3095, OpusAppVer.Opus71, 3095)]   //Parentliability KÞ
        public void Update3095()
        {
            // The same column name is ensured on two tables, each with its own guard, so either
            // table can already have it.
            if (DM.ObjectExist(ObjectType.Column, "Announcement", "ParentalResponsibilityType") == false)
            {
                DM.CreateField("Announcement", "ParentalResponsibilityType");
            }
            if (DM.ObjectExist(ObjectType.Column, "CustomerHistory", "ParentalResponsibilityType") == false)
            {
                DM.CreateField("CustomerHistory", "ParentalResponsibilityType");
            }
        }

        [OpusDB(3096, OpusAppVer.Opus71, 3096)]
        public void Update3096()
        {
            // Starts with the three e-mail columns. Four more names are appended after the
            // lnkPatientGuardian checks, so the loop below handles seven CustomerHistory columns.
            List<string> columns = new List<string>
            {
                "Email",
                "Guardian1Email",
                "Guardian2Email",
            };

            // Both link-table columns are guarded separately, so a database that already has one
            // still gets the other.
            if (DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "ParentalResponsibility") == false)
            { DM.CreateField("lnkPatientGuardian", "ParentalResponsibility"); }
            if (DM.ObjectExist(ObjectType.Column, "lnkPatientGuardian", "ParentRole") == false)
            { DM.CreateField("lnkPatientGuardian", "ParentRole"); }


            columns.AddRange(new string[]
            {
                "Guardian1ParentRole",
                "Guardian2ParentRole",
                "Guardian1ParentalResponsibility",
                "Guardian2ParentalResponsibility",
            });

            // Each name is checked on its own. Columns already present are skipped, and only
            // absent ones reach CreateField.
            foreach (string column in columns)
            {
                if (DM.ObjectExist(ObjectType.Column, "CustomerHistory", column) == false)
                {
                    DM.CreateField("CustomerHistory", column);
                }
            }

            // The Guardian view and its insert and update procedures are recreated last, after
            // every column in both tables is ensured.
            DM.CreateView("Guardian");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
        }

        /// <summary>
        /// Trace of the backfill: a patient with ParentalResponsibilityType 1, guardian A of Sex 1
        /// and guardian B of Sex 2, with both columns NULL, gets ParentRole 3 on A's link and 4 on
        /// B's, each with ParentalResponsibility 1. If both guardians have Sex 1, the NOT EXISTS
        /// check fails for each of them and neither link changes. Guardians with any Sex other than
        /// 1 or 2 are never touched.
        /// </summary>
        [OpusDB(3097, OpusAppVer.Opus71, 3097, OPUS.Main.OpusBuild.General)]
        public void Update3097()
        {
            //One-time backfill of existing data: single-guardian (sole-guardian) patients
            //inherit ParentRole by guardian sex and are explicitly sole
            //(ParentalResponsibility=1). Only one required guardian per gender.
            //Dual ('otilgreint') patients keep NULL on both columns by design.
            //Every line is idempotent (scoped NULL predicates).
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

        [OpusDB(3098, OpusAppVer.Opus71, 3098)] 
        public void Update3098()
        {
            // The array is turned into a List so ForEach can apply the same guard to each name.
            // Guardian1SMS and Guardian2SMS are each created only if absent.
            new[] { "Guardian1SMS", "Guardian2SMS" }.ToList().ForEach(column =>
            {
                if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", column))
                {
                    DM.CreateField("CustomerHistory", column);
                }
            });
        }

        /// <summary>
        /// Both ExternalService defaults and the matching RegExternalService URLs are updated for
        /// the one service GUID. Every UPDATE matches the GUID and the exact old value, so a second
        /// run finds no matching rows.
        /// </summary>
        [OpusDB(3099, OpusAppVer.Opus71, 3099, OPUS.Main.OpusBuild.General)] // HPR: flip default external service URLs from the test API to production.
        public void Update3099()
        {
            // Repoint the seeded defaults. Guarded on the exact old test values so a
            // site already pointed elsewhere (or hand-configured) is left untouched.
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

        #endregion

        #region Opus 2.1

        #region Classic OPUS 2.27 SE III

        /// <summary>
        /// Most classic steps call CreateField and CreateTable without checking whether the object
        /// exists, so they depend on the step number being applied only once.
        /// </summary>
        [OpusDB(226, OpusAppVer.Opus51, 226)]
        public void UpdateClassic_226()
        {
            // DeleteField on AbDatum runs last, after every create. If an earlier call throws, the
            // method stops and AbDatum is still in place.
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

        [OpusDB(227, OpusAppVer.Opus51, 227)]
        public void UpdateClassic_227()
        {
            // This UpdateField overload passes the type and size explicitly (FieldType.opNvarchar,
            // 50), unlike the two-argument calls in the 30xx steps.
            DM.UpdateField("Pasient", "Fornavn", FieldType.opNvarchar, 50);
        }

        [OpusDB(228, OpusAppVer.Opus51, 228)]
        public void UpdateClassic_228()
        {
            DM.CreateTable("DKDiagnostic");
            DM.CreateTable("DKToothInfo");
        }

        [OpusDB(229, OpusAppVer.Opus51, 229)]
        public void UpdateClassic_229()
        {
            DM.CreateField("Company", "SFNo");
            DM.CreateField("Company", "ResponsibilityID");
            DM.CreateField("kjoKlinisk", "KryssSaksText");
        }

        [OpusDB(230, OpusAppVer.Opus51, 230)]
        public void UpdateClassic_230()
        {
            DM.CreateField("Pasient", "WaitingListNote");
        }

        [OpusDB(231, OpusAppVer.Opus51, 231)]
        public void UpdateClassic_231()
        {
            DM.CreateTable("AccountingSystem");
        }

        [OpusDB(232, OpusAppVer.Opus51, 232)]
        public void UpdateClassic_232()
        {
            DM.CreateTable("CTakt");
            DM.CreateTable("CTaktPasient");
        }

        [OpusDB(233, OpusAppVer.Opus51, 233)]
        public void UpdateClassic_233()
        {
            DM.CreateField("Pasient", "HandleInsurance");
        }

        [OpusDB(234, OpusAppVer.Opus51, 234)]
        public void UpdateClassic_234()
        {
            DM.CreateTable("GlobalSettings");
        }

        [OpusDB(235, OpusAppVer.Opus51, 235)]
        public void UpdateClassic_235()
        {
            // On SQL Server a column cannot be altered while an index depends on it.
            // IX_CTakt_CaseID is therefore dropped before CaseID is resized to 20 and created
            // again afterwards, and this order must be kept.
            DM.DeleteIndex("Ctakt", "IX_CTakt_CaseID");
            DM.UpdateField("Ctakt", "CaseID", FieldType.opNvarchar, 20);
            DM.CreateIndex("Ctakt", "IX_CTakt_CaseID");
        }

        [OpusDB(236, OpusAppVer.Opus51, 236)]
        public void UpdateClassic_236()
        { 
        }

        [OpusDB(237, OpusAppVer.Opus51, 237)]
        public void UpdateClassic_237()
        {
            // i runs from 0 to 11 in each loop, giving TVRNo0 to TVRNo11 and then Jaw0 to Jaw11:
            // 24 FKassen fields with no zero padding (TVRNo10, not TVRNo010). Journal.Jaw is added
            // after both loops.
            for (int i = 0; i < 12; i++)
            {
                DM.CreateField("FKassen", "TVRNo" + i.ToString());
            }
            for (int i = 0; i < 12; i++)
            {
                DM.CreateField("FKassen", "Jaw" + i.ToString());
            }
            DM.CreateField("Journal", "Jaw");
        }

        [OpusDB(238, OpusAppVer.Opus51, 238)]
        public void UpdateClassic_238()
        {
            DM.CreateTable("WaitingList");
        }


        [OpusDB(239, OpusAppVer.Opus51, 239)]
        public void UpdateClassic_239()
        {
            DM.CreateField("TimeAvtale", "VarsletIkkeMott");
        }

        [OpusDB(240, OpusAppVer.Opus51, 240)]
        public void UpdateClassic_240()
        {
            DM.CreateTable("DocumentTexts");

        }

        [OpusDB(241, OpusAppVer.Opus51, 241)]
        public void UpdateClassic_241()
        {
            // Same column as step 239, but guarded. Databases where 239 already added it skip the
            // call.
            if (DM.ObjectExist(ObjectType.Column, "TimeAvtale", "VarsletIkkeMott") == false)
            {
                DM.CreateField("TimeAvtale", "VarsletIkkeMott");
            }
        }

        [OpusDB(242, OpusAppVer.Opus51, 242)]
        public void UpdateClassic_242()
        {
            DM.CreateField("Company", "PaymReceiver");
        }

        [OpusDB(243, OpusAppVer.Opus51, 243)]
        public void UpdateClassic_243()
        {
            DM.CreateField("rptFiKela", "XRayOrdDate1");
            DM.CreateField("rptFiKela", "XRayOrdDate2");
        }

        /// <summary>
        /// Uses MSSQLDM.ExecuteSQL rather than the ExecuteSQLWithDBEvent used by the 30xx steps.
        /// Only rows with Divergent 3 are rewritten, and rows already at 8 are left as they are.
        /// </summary>
        [OpusDB(244, OpusAppVer.Opus51, 244)]
        public void UpdateClassic_244()
        {
            // Differing comment 8 introduced and replaces old collision with complication (is 3) comment
            this.MSSQLDM.ExecuteSQL("UPDATE rptFIKela SET Divergent = 8 WHERE Divergent = 3");
            DM.CreateField("Journal", "AdditionalCharge");
        }


        [OpusDB(245, OpusAppVer.Opus51, 245)]
        public void UpdateClassic_245()
        { 
        }

        [OpusDB(246, OpusAppVer.Opus51, 246)]
        public void UpdateClassic_246()
        {        
        }

        [OpusDB(247, OpusAppVer.Opus51, 247)]
        public void UpdateClassic_247()
        {
            DM.CreateTable("rptFDoctorCert");      
        }

        #endregion

        #region Classic OPUS 2.50 SE IV

        [OpusDB(248, OpusAppVer.Opus51, 248)]
        public void UpdateClassic_248()
        {
            DM.CreateField("Trygdetakster", "Hon");
        }

        [OpusDB(249, OpusAppVer.Opus51, 249)]
        public void UpdateClassic_249()
        {
            DM.CreateTable("TRefSkjema");
        }

        [OpusDB(250, OpusAppVer.Opus51, 250)]
        public void UpdateClassic_250()
        {
        }

        [OpusDB(251, OpusAppVer.Opus51, 251)]
        public void UpdateClassic_251()
        {
            DM.CreateField("TRefSkjema", "TKNr");
        }

        [OpusDB(252, OpusAppVer.Opus51, 252)]
        public void UpdateClassic_252()
        {
            // All eight phone columns get the same explicit type and length 20. The five
            // CreateField calls after them do not depend on these changes.
            DM.UpdateField("Pasient", "TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "Mobil", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "TlfArbeid", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "Fax", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F1TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F1TlfArbeid", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F2TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F2TlfArbeid", FieldType.opNvarchar, 20);

            DM.CreateField("Utskrifter", "SavedName");
            DM.CreateField("Company", "DaysReminder");
            DM.CreateField("Company", "StdPurreGebyr2");
            DM.CreateField("Company", "MinLoss");
            DM.CreateField("Company", "AdmFee");
        }

        [OpusDB(253, OpusAppVer.Opus51, 253)]
        public void UpdateClassic_253()
        {
            // tAdmFee is added before AdmFee is dropped and removed only after AdmFee is created
            // again, so AdmFee ends up recreated through CreateField. No statement here copies
            // values between the two columns.
            DM.CreateField("Company", "tAdmFee");
            DM.DeleteField("Company", "AdmFee");
            DM.CreateField("Company", "AdmFee");
            DM.DeleteField("Company", "tAdmFee");
        }

        [OpusDB(254, OpusAppVer.Opus51, 254)]
        public void UpdateClassic_254()
        {
            DM.CreateField("Trygdetakster", "HonLav");
            DM.CreateField("Trygdetakster", "HonHoy");
            DM.CreateField("Trygdetakster", "HonTime");
            DM.CreateField("Trygdetakster", "RefType");
            DM.CreateField("Journal", "TakstIDRef");
        }

        #endregion

        #endregion

        #endregion

        [OpusDB(3081, OpusAppVer.Opus71, 3081)] // update social insurance to reflect new price categories, couple prices lost value
        public void Update3081()
        {
            // Supply is built with the database culture from MSSQLDM.LoginInfo and then given the
            // same LoginInfo object. No guard surrounds the call, so it runs in full whenever step
            // 3081 is applied.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;

            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);
        }

        [OpusDB(3070, OpusAppVer.Opus71, 3070, OPUS.Main.OpusBuild.General)] //ÍST Ekki
        public void Update3070()
        {
            // Insert new price for 3.0 and 3.5 list
            string sql = @"
IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = 'f97c90f2-c514-4c16-b3c3-93e3461583bd')
    INSERT INTO Price (PriceGUID, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice)
    VALUES ('f97c90f2-c514-4c16-b3c3-93e3461583bd', null, null, null, null, 0, 1, '', '3090', '(309) Endurmat/eftirfylgni að lokinni rótarholsaðgerð/rótarendaaðgerð', 1);";
            // The IF NOT EXISTS on the PriceGUID makes the insert run once. A rerun, or a database
            // that already has that price, skips it.
            MSSQLDM.ExecuteSQLWithDBEvent(sql);

            #region RUN SPECIAL FUNCTIONS

            // The first block runs only if SpecialFunctionHasPriceList returns false for its GUID.
            // It then performs three calls in order: social insurance update, the Sjúkra price
            // update with that same GUID, and adding new treatments. The later calls follow the
            // first, so each works on the state left by the one before.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;

            // Update Social Insurance to reflect new price categories
            if (!objSupply.SpecialFunctionHasPriceList("36BDDE9D-0EC8-4B91-BFC1-543799168BD5"))
            {
                // this is external call, run prices and priceslists update
                objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);

                // Update Sjúkra prices with new prices
                objSupply.SpecialFunctionUpdateSjukra("36BDDE9D-0EC8-4B91-BFC1-543799168BD5");

                // Add new treatment '3090 05.05.2011', '13109 05.05.2011' to existing prices
                objSupply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);
            }

            // New price list with Sjúkra taxes valid from 1.7.2026
            if (!objSupply.SpecialFunctionHasPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843"))
            {
                // The second guard checks the same GUID that CreateNewPriceListWithSjukraTaxes
                // receives as its last argument. The GUID checked by the first guard goes in as
                // its second argument, and validFrom is fixed rather than computed.
                DateTime validFrom = new DateTime(2026, 7, 1);
                objSupply.CreateNewPriceListWithSjukraTaxes("90293AE4-B4AC-4391-BFE4-0C2745FEDEC5", "36BDDE9D-0EC8-4B91-BFC1-543799168BD5", "SÌ 1.7.26", validFrom, "870EA4A8-4ED4-41C6-B28E-BB3E9F180843");

                // All three treatments are added to the list identified by the second guard's
                // GUID, and only inside that guard, so they are not added again on a rerun once
                // the list is reported as present.
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "4313D09D-8B6D-49EB-B5A3-9C154A4CD3BF");
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "BF44B42D-89AA-49E2-8153-E89BE7A2C2BB");
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "F0DD9FB3-0978-48CF-B27E-7C49FC9A7A55");
            }
          
            #endregion
        }
    }
}
