/*
 * Applies a numbered series of schema and data steps to the OPUS SQL Server database. Each step is
 * a public parameterless method tagged with an OpusDB attribute that carries its step number and
 * an application version. The steps work through two members of the partial class: DM, for
 * existence checks, fields, tables, views, indexes, stored procedures and predefined values, and
 * MSSQLDM, for raw SQL text. Many steps call ObjectExist before creating or deleting something, so
 * an object that is already in place, or already gone, is skipped. Some steps build on earlier
 * ones: 1502 re-checks SeClaimMessage columns that 1496 adds, 1519 fills the column that 1505
 * adds, and 1471, 1474 and 1499 hand work to Supply special functions.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Properties;
namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region 498-001-104 enhancement
        #endregion

        #region Update1472

        /// <summary>
        /// The first and third attribute arguments repeat the number in the method name. The second
        /// gives the application version: Opus60 up to 1495, and Opus62 from 1496 on, except for
        /// 1501, 1503 and 1516, which stay on Opus60.
        /// </summary>
        [OpusDB(1472, OpusAppVer.Opus60, 1472, OPUS.Main.OpusBuild.General)]
        public void Update1472()
        {
            // Only the stored procedure SelectNewCustomerNo is passed to DM; the step issues no
            // SQL of its own.
            this.DM.CreateSP("SelectNewCustomerNo");
        }
        #endregion

        #region Update1473

        [OpusDB(1473, OpusAppVer.Opus60, 1473, OPUS.Main.OpusBuild.General)]
        public void Update1473()
        {
            // Like 1472, this step passes a single procedure name, CreateNewPriceList, to
            // DM.CreateSP.
            this.DM.CreateSP("CreateNewPriceList");
        }
        #endregion

        #region Update1474

        #endregion

        #region Update1476

        /// <summary>
        /// The body is empty, so running this step makes no change to the database.
        /// </summary>
        [OpusDB(1476, OpusAppVer.Opus60, 1476, OPUS.Main.OpusBuild.General)]
        public void Update1476()
        {
        }
        #endregion

        #region Update1477


        [OpusDB(1477, OpusAppVer.Opus60, 1477, OPUS.Main.OpusBuild.General)]
        public void Update1477()
        {
            // The predefined table is looked up in DM.DB.PreDefinedDataTables by the enum member's
            // name, here PermissionEntity, and passed with the value 102 and true. Steps 1498,
            // 1504, 1507, 1509 to 1511, 1515, 1518 and 1521 use the same lookup pattern.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], 102, true);
        }
        #endregion

        #region Update1478

        /// <summary>
        /// Empty body; this step number leaves the database unchanged.
        /// </summary>
        [OpusDB(1478, OpusAppVer.Opus60, 1478, OPUS.Main.OpusBuild.General)]
        public void Update1478()
        {
        }
        #endregion

        #region Update1479

        [OpusDB(1479, OpusAppVer.Opus60, 1479, OPUS.Main.OpusBuild.General)]
        public void Update1479()
        {
            // Only the UpdateEmployeeInt procedure is passed to DM.CreateSP.
            DM.CreateSP("UpdateEmployeeInt");
        }

        #endregion

        #region Update1480

        [OpusDB(1480, OpusAppVer.Opus60, 1480, OPUS.Main.OpusBuild.General)]
        public void Update1480()
        {
            // The WHERE clause needs the row's current Insurance2_GUID, its TreatmentGUID and
            // InternalCode 'k884' all to match. A row that was already changed no longer matches,
            // so a second run updates nothing.
            string sqlStatement = "";
            sqlStatement += " Update Treatment set Insurance2_GUID = '37DC6B8D-33C8-4830-8870-0255491B22F2'\n";
            sqlStatement += " where TreatmentGUID = '6C500868-5CB1-41B8-BC1A-EF2A5D47A19A' and \n";
            sqlStatement += " Insurance2_GUID = '36425B0A-4F04-4545-A49B-56A583AE1480' AND InternalCode = 'k884'\n";
            // The three appended parts make up one UPDATE statement, sent in a single ExecuteSQL
            // call.
            this.MSSQLDM.ExecuteSQL(sqlStatement);
        }

        #endregion

        #region Update1482

        /// <summary>
        /// Empty body; no change is made for this step number.
        /// </summary>
        [OpusDB(1482, OpusAppVer.Opus60, 1482, OPUS.Main.OpusBuild.General)]
        public void Update1482()
        {
        }
        #endregion

        #region Update1483

        [OpusDB(1483, OpusAppVer.Opus60, 1483, OPUS.Main.OpusBuild.General)]
        public void Update1483()
        {
            // A single procedure name, DeleteRecordTextView, is passed to DM.CreateSP.
            DM.CreateSP("DeleteRecordTextView");
        }
        #endregion

        #region Update1484

        [OpusDB(1484, OpusAppVer.Opus60, 1484, OPUS.Main.OpusBuild.General)]
        public void Update1484()
        {
            // Both statements write the same amount, 350: this one into InsuranceRatesNo for one
            // price list and insurance pair, the next into TrygdeTakster for Takstnr '101' in one
            // InsuranceSystem. Step 1494 later sets Rate on the same price list for a different
            // insurance.
            this.MSSQLDM.ExecuteSQL("UPDATE InsuranceRatesNo SET Rate = 350 WHERE (PriceList_GUID = 'feead99c-76c3-4005-9cf1-9a22996406f3') AND (Insurance_GUID = 'db074d9a-0fc2-44a2-abdb-ff935f9d1ac8') ");
            // This is a separate ExecuteSQL call, and no transaction spans the two statements in
            // this method.
            this.MSSQLDM.ExecuteSQL("UPDATE TrygdeTakster SET Hon = 350 WHERE (Takstnr = '101') AND (InsuranceSystem = 200901) ");
        }
        #endregion

        #region Update1485

        [OpusDB(1485, OpusAppVer.Opus60, 1485, OPUS.Main.OpusBuild.General)]
        public void Update1485()
        {
            // Only SelectEmptyResource is passed to DM.CreateSP.
            DM.CreateSP("SelectEmptyResource");
        }
        #endregion
        #region Update1486

        [OpusDB(1486, OpusAppVer.Opus60, 1486, OPUS.Main.OpusBuild.General)]
        public void Update1486()
        {
            // The column is added only if it is missing. The Customer view below is rebuilt on
            // every run, whichever branch was taken.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "ExternalXRayID"))
            {
                DM.CreateField("CustomerActor", "ExternalXRayID");
            }
            DM.CreateView("Customer");
            // As in every table check in this file, ObjectExist gets the table name as both the
            // object and the name argument. The named conversion runs only while PasientTableOld
            // is present.
            if (DM.ObjectExist(ObjectType.Table, "PasientTableOld", "PasientTableOld"))
            {
                DM.RunConvert("Convert6390_SetXRayReference");
            }
        }

        #endregion

        #region Update1487

        [OpusDB(1487, OpusAppVer.Opus60, 1487, OPUS.Main.OpusBuild.General)]
        public void Update1487()
        {
            // The statement has no WHERE clause, so CardNumber and CardExpiryDate become NULL on
            // every CAT row.
            int recordAffected = 0;
            string errMessage = "";
            // The call fills recordAffected and errMessage through ref, but this method does not
            // read either value afterwards.
            this.MSSQLDM.ExecuteSQLScalar("Update CAT set CardNumber = null, CardExpiryDate = null", ref recordAffected, ref errMessage);
        }
        #endregion

        #region Update1488

        [OpusDB(1488, OpusAppVer.Opus60, 1488, OPUS.Main.OpusBuild.General)]
        public void Update1488()
        {
            int recordAffected = 0;
            string errMessage = "";
            // The whole cleanup is built as one T-SQL batch and sent in a single ExecuteSQLScalar
            // call.
            StringBuilder sb = new StringBuilder();

            // Rows to delete are first collected in the temp table, and the DELETE runs only after
            // the cursor is closed, so RecallSetting is not changed while the cursor is still
            // reading it.
            sb.Append("CREATE TABLE #TempTable (RecallSettingGUID uniqueidentifier) ");
            sb.Append("DECLARE @PreviousPatientID as int ");
            sb.Append("DECLARE @RecallSettingGUID as uniqueidentifier ");
            sb.Append("DECLARE @CurrentPatientID as int ");
            sb.Append("DECLARE setting_cursor CURSOR FOR ");
            // Only patients with more than one setting are read, so patients with a single row are
            // never touched.
            sb.Append(" SELECT RecallSettingGUID, Patient_ID FROM RecallSetting WHERE Patient_ID in(SELECT Patient_ID ");
            // Within each patient, rows are sorted by NotifyType, then TimeDesires, then
            // SelfCaller, all descending. The first row of each patient in this order is the one
            // that survives.
            sb.Append("FROM RecallSetting GROUP BY Patient_ID HAVING COUNT(*) > 1) Order By Patient_ID, NotifyType Desc, TimeDesires Desc, SelfCaller Desc ");
            sb.Append("OPEN setting_cursor ");
            sb.Append("FETCH NEXT FROM setting_cursor INTO @RecallSettingGUID, @CurrentPatientID ");
            // The start value -1 cannot match a real Patient_ID, so the first fetched row is
            // always kept.
            sb.Append("SET @PreviousPatientID = -1 ");
            sb.Append("WHILE(@@FETCH_STATUS = 0) ");
            sb.Append("BEGIN ");
            // Worked case: patient 7 has rows A, B and C in cursor order. For A, -1 is not 7, so
            // nothing is queued and the previous ID becomes 7. For B and C, 7 equals 7, so both
            // are queued. Only A is left in RecallSetting.
            sb.Append("IF(@PreviousPatientID = @CurrentPatientID) ");
            sb.Append("INSERT INTO #tempTable VALUES(@RecallSettingGUID) ");
            sb.Append("SET @PreviousPatientID = @CurrentPatientID ");
            sb.Append("FETCH NEXT FROM setting_cursor INTO @RecallSettingGUID, @CurrentPatientID ");
            sb.Append("END  ");
            sb.Append("CLOSE setting_cursor ");
            sb.Append("DEALLOCATE setting_cursor ");
            // The deletion matches on RecallSettingGUID, so only the queued rows are removed,
            // however many settings a patient had.
            sb.Append("DELETE FROM RecallSetting WHERE RecallSettingGUID in(SELECT RecallSettingGUID FROM #tempTable) ");
            sb.Append("DROP Table #tempTable ");

            this.MSSQLDM.ExecuteSQLScalar(sb.ToString(), ref recordAffected, ref errMessage);
            // The index is created only after the duplicates are gone. If IX_RecallSetting is a
            // unique index on the patient, creating it first would fail on the old rows.
            if (!DM.ObjectExist(ObjectType.Index, "RecallSetting", "IX_RecallSetting"))
            {
                DM.CreateIndex("RecallSetting", "IX_RecallSetting");
            }
        }
        #endregion

        #region Update1489

        [OpusDB(1489, OpusAppVer.Opus60, 1489, OPUS.Main.OpusBuild.General)]
        public void Update1489()
        {
            // The Audit table is created when missing. The remapping below then runs on every
            // call, whether the table was just made or already existed.
            if (!DM.ObjectExist(ObjectType.Table, "Audit", "Audit"))
            {
                DM.CreateTable("Audit");
            }
            string sqlStatement = "";
            // The INNER JOIN means only Audit rows whose CompanyID matches a Business.ActorID are
            // rewritten, to that business's BusinessLicenseID. Rows with no match keep their
            // value. The next statement does the same for WorkerID against Employee.
            sqlStatement += " UPDATE Audit SET Audit.CompanyID = Business.BusinessLicenseID FROM Audit INNER JOIN Business ON Audit.CompanyID = Business.ActorID \n";
            sqlStatement += " UPDATE Audit SET Audit.WorkerID = Employee.EmployeeLicenseID FROM Audit INNER JOIN Employee ON Audit.WorkerID = Employee.ActorID \n";
            this.MSSQLDM.ExecuteSQL(sqlStatement);
        }

        #endregion

        #region Update1490

        [OpusDB(1490, OpusAppVer.Opus60, 1490, OPUS.Main.OpusBuild.General)]
        public void Update1490()
        {
            // Only SelectGhostBookingByID is passed to DM.CreateSP.
            DM.CreateSP("SelectGhostBookingByID");
        }
        #endregion

        #region Update1491

        [OpusDB(1491, OpusAppVer.Opus60, 1491, OPUS.Main.OpusBuild.General)]
        public void Update1491()
        {
            // PasDiagnose on TKassen is passed to DM.UpdateField as opVarchar with length 255.
            DM.UpdateField("TKassen", "PasDiagnose", FieldType.opVarchar, 255, true);
        }
        #endregion

        #region Update1492

        [OpusDB(1492, OpusAppVer.Opus60, 1492, OPUS.Main.OpusBuild.General)]
        public void Update1492()
        {
            // The three PayTerminal tables are checked and created one at a time, so a partial
            // earlier run that made only some of them is completed.
            if (!DM.ObjectExist(ObjectType.Table, "PayTerminalPhysical", "PayTerminalPhysical"))
            {
                DM.CreateTable("PayTerminalPhysical");
            }
            if (!DM.ObjectExist(ObjectType.Table, "PayTerminalLogical", "PayTerminalLogical"))
            {
                DM.CreateTable("PayTerminalLogical");
            }
            if (!DM.ObjectExist(ObjectType.Table, "PayTerminalLink", "PayTerminalLink"))
            {
                DM.CreateTable("PayTerminalLink");
            }

            // All seventeen PayTerminal procedures are passed to CreateSP after the table checks.
            // None of these calls is guarded by ObjectExist.
            DM.CreateSP("SelectPayTerminals");
            DM.CreateSP("SelectPayTerminalByID");
            DM.CreateSP("SelectPayTerminalPhysicalList");
            DM.CreateSP("DeletePayTerminalPhysical");
            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
            DM.CreateSP("SelectPayTerminalLogicalByPhysID");
            DM.CreateSP("SelectAvailablePayTerminals");
            DM.CreateSP("SelectPayTerminalLogicalList");
            DM.CreateSP("DeletePayTerminalLogical");
            DM.CreateSP("InsertPayTerminalLogical");
            DM.CreateSP("UpdatePayTerminalLogical");
            DM.CreateSP("SelectPayTerminalLink");
            DM.CreateSP("DeletePayTerminalLink");
            DM.CreateSP("InsertPayTerminalLink");
            DM.CreateSP("UpdatePayTerminalLink");
            DM.CreateSP("SelectPayTerminalLinksAll");
        }
        #endregion

        #region Update1493

        [OpusDB(1493, OpusAppVer.Opus60, 1493, OPUS.Main.OpusBuild.General)]
        public void Update1493()
        {
            // DentalCareContractID on SeDentalCareContract is passed to DM.UpdateField as
            // opVarchar with length 50.
            DM.UpdateField("SeDentalCareContract", "DentalCareContractID", FieldType.opVarchar, 50, true);
        }
        #endregion

        #region Update1494

        [OpusDB(1494, OpusAppVer.Opus60, 1494, OPUS.Main.OpusBuild.General)]
        public void Update1494()
        {
            string sqlStatement = "";
            // This sets Rate to 370 for the same PriceList_GUID that step 1484 updates, but for a
            // different Insurance_GUID. Rows with other pairs are untouched.
            sqlStatement += "UPDATE    InsuranceRatesNo\n";
            sqlStatement += "SET              Rate = 370\n";
            sqlStatement += "WHERE     (PriceList_GUID = 'feead99c-76c3-4005-9cf1-9a22996406f3') AND (Insurance_GUID = '73e6c9d4-f74a-457f-bba0-a2e4a093fa96')\n";
            this.MSSQLDM.ExecuteSQL(sqlStatement);
        }
        #endregion

        #region Update1495

        [OpusDB(1495, OpusAppVer.Opus60, 1495, OPUS.Main.OpusBuild.General)]
        public void Update1495()
        {
            // Do not remove this dummy but deactive
        }
        #endregion

        #region Update1496

        /// <summary>
        /// This is the first step in the file tagged Opus62.
        /// </summary>
        [OpusDB(1496, OpusAppVer.Opus62, 1496, OPUS.Main.OpusBuild.General)]
        public void Update1496()
        {
            //Claim Message
            DM.CreateField("SeClaimMessage", "LateReason");
            // CreateField is called here without an existence check, so this step assumes none of
            // these columns are present yet.
            DM.CreateField("SeClaimMessage", "Notes");
            // Each of these columns is added without an ObjectExist guard. Step 1502 later
            // re-checks PaymentResponseMessage_ID and PaymentSpecificationNo before adding them.
            DM.CreateField("SeClaimMessage", "LastTreatmentDate");
            DM.CreateField("SeClaimMessage", "OriginalClaimID");
            DM.CreateField("SeClaimMessage", "CorrectionAuto");
            DM.CreateField("SeClaimMessage", "CorrectionFKDR_ID");
            DM.CreateField("SeClaimMessage", "CorrectionPATDR_ID");
            DM.CreateField("SeClaimMessage", "CorrectionAmount");
            DM.CreateField("SeClaimMessage", "ClaimType");
            DM.CreateField("SeClaimMessage", "PaymentResponseMessage_ID");
            DM.CreateField("SeClaimMessage", "PaymentSpecificationNo");
            // Conversions 6500 and 6510 run after all SeClaimMessage columns have been added, and
            // before ClaimType is set.
            DM.RunConvert(6500);
            DM.RunConvert(6510);
            // There is no WHERE clause, so ClaimType becomes 1 on every SeClaimMessage row,
            // including rows touched by the conversions above.
            this.MSSQLDM.ExecuteSQL("UPDATE SeClaimMessage SET ClaimType = 1"); // Not new normalfakture

            // The contract and contract message tables also get their new columns without
            // existence checks.
            DM.CreateField("SeDentalCareContract", "CareProviderID");
            DM.CreateField("SeDentalCareContractMessage", "TeethCount");
            DM.CreateField("SeDentalCareContractMessage", "UntreatedTeethCount");
        }

        #endregion

        #region Update1497
        [OpusDB(1497, OpusAppVer.Opus62, 1497, OPUS.Main.OpusBuild.General)]
        public void Update1497()
        {
            // New proc names 26.3.2008
            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertSeDentalCareContract", "InsertSeDentalCareContract"))
            {
                // Each old procedure is dropped only when ObjectExist reports it, so a database
                // that lacks one of them skips that delete.
                DM.DeleteSP("InsertSeDentalCareContract");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdateSeDentalCareContract", "UpdateSeDentalCareContract"))
            {
                DM.DeleteSP("UpdateSeDentalCareContract");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertSeDentalCareContractDiagnosis", "InsertSeDentalCareContractDiagnosis"))
            {
                DM.DeleteSP("InsertSeDentalCareContractDiagnosis");
            }
        }

        #endregion

        #region Update1498

        /// <summary>
        /// NewChildsToEmployee
        /// </summary>
        [OpusDB(1498, OpusAppVer.Opus62, 1498, OPUS.Main.OpusBuild.General)]
        public void Update1498()
        {
            // NewChildsToEmployee_ID is added without checking whether the column already exists.
            DM.CreateField("AnnouncementSetting", "NewChildsToEmployee_ID");

            string sqlStatement = "";
            // This is the reverse of the mapping in 1489. Company_ID is rewritten from a
            // BusinessLicenseID to the matching Business.ActorID, and ProcessEmployee_ID from an
            // EmployeeLicenseID to Employee.ActorID. Rows with no match keep their value.
            sqlStatement += " UPDATE AnnouncementSetting SET AnnouncementSetting.Company_ID = Business.ActorID FROM AnnouncementSetting INNER JOIN Business ON AnnouncementSetting.Company_ID = Business.BusinessLicenseID \n";
            sqlStatement += " UPDATE Announcement SET Announcement.ProcessEmployee_ID = Employee.ActorID FROM Announcement INNER JOIN Employee ON Announcement.ProcessEmployee_ID = Employee.EmployeeLicenseID \n";
            this.MSSQLDM.ExecuteSQL(sqlStatement);
            // Predefined value 213 is written to the Setting table after the id remapping.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.Setting.ToString()], 213, true);
        }

        #endregion

        #region Update1499

        #endregion

        #region Update1500
        /// <summary>
        /// Phone type removed - all Phone type as own field
        /// </summary>
        [OpusDB(1500, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
        public void Update1500()
        {
            // Each phone column is created and filled inside one guarded block, so the copy from
            // Phone runs only on the run that adds the column. A later run finds the column and
            // leaves its values alone.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Home"))
            {
                DM.CreateField("MainActor", "Home");
                // This is a scalar subquery. If one actor has two phones of the same type, the
                // statement fails with a subquery error. Actors with no phone of that type get
                // NULL.
                this.MSSQLDM.ExecuteSQL("UPDATE MainActor SET Home = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 2)");
            }

            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Work"))
            {
                DM.CreateField("MainActor", "Work");
                // The four blocks differ only in the column and the PhoneType_ID they copy: Home
                // takes 2, Work 1, Mobile 4 and Fax 3.
                this.MSSQLDM.ExecuteSQL("UPDATE MainActor SET Work = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 1)");
            }

            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Mobile"))
            {
                DM.CreateField("MainActor", "Mobile");
                this.MSSQLDM.ExecuteSQL("UPDATE MainActor SET Mobile = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 4)");
            }

            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "Fax"))
            {
                DM.CreateField("MainActor", "Fax");
                this.MSSQLDM.ExecuteSQL("UPDATE MainActor SET Fax = (SELECT DisplayedNumber FROM Phone WHERE Actor_ID = ActorID AND PhoneType_ID = 3)");
            }

            // The views are rebuilt only after all four MainActor phone columns exist, whichever
            // of the blocks above ran.
            DM.CreateView("Customer");
            DM.CreateView("Enterprise");
            DM.CreateView("Guardian");
            DM.CreateView("ClassicPasientCompanyView");
            DM.CreateView("ClassicPasientWorkerView");
            DM.CreateView("Business");
            DM.CreateView("Employee");

            // The insert, update and delete procedures for the actor kinds are rebuilt after their
            // views.
            DM.CreateSP("DeleteEnterprise");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
            DM.CreateSP("DeleteGuardian");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            // The views and procedures that read Phone are rebuilt or dropped before Phone and
            // PhoneType are renamed. Otherwise they would bind to tables that are no longer there.
            DM.DeleteView("PhoneView");
            DM.DeleteView("PhoneHomeView");
            DM.DeleteView("PhoneWorkView");
            DM.DeleteView("PhoneMobileView");
            DM.DeleteView("PhoneFaxView");
            // The dynamic select procedures are rebuilt after the Phone views are dropped and
            // before Phone is renamed.
            DM.CreateSP("SelectBusinessDynamicByID");
            DM.CreateSP("SelectEmployeeDynamic");
            DM.CreateSP("SelectEmployeeDynamicByID");
            DM.CreateSP("SelectPatientDynamic");
            DM.CreateSP("SelectPatientDynamicByID");
            DM.CreateSP("SelectSocialInsuranceOfficeDynamic");
            DM.CreateSP("SelectSocialInsuranceOfficeDynamicByID");
            DM.CreateSP("SelectSocialInsuranceDynamic");
            DM.CreateSP("SelectSocialInsuranceDynamicByID");
            DM.CreateSP("SelectSocialServiceDynamic");

            // The Swe variants and the Phone procedures are dropped only when present, so any
            // subset of them can be missing without the step stopping here.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPatientDynamicSwe", "SelectPatientDynamicSwe"))
            {
                DM.DeleteSP("SelectPatientDynamicSwe");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPatientDynamicSweByID", "SelectPatientDynamicSweByID"))
            {
                DM.DeleteSP("SelectPatientDynamicSweByID");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletePhone", "DeletePhone"))
            {
                DM.DeleteSP("DeletePhone");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertPhone", "InsertPhone"))
            {
                DM.DeleteSP("InsertPhone");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePhone", "UpdatePhone"))
            {
                DM.DeleteSP("UpdatePhone");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPhoneByID", "SelectPhoneByID"))
            {
                DM.DeleteSP("SelectPhoneByID");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPhoneByType", "SelectPhoneByType"))
            {
                DM.DeleteSP("SelectPhoneByType");
            }

            // PhoneType and Phone are renamed to *_OLD and not dropped, so the data remains
            // available. A leftover *_OLD table is dropped first, because sp_rename fails when the
            // target name already exists.
            if (DM.ObjectExist(ObjectType.Table, "PhoneType", "PhoneType"))
            {
                if (DM.ObjectExist(ObjectType.Table, "PhoneType_OLD", "PhoneType_OLD"))
                {
                    DM.DeleteTable("PhoneType_OLD");
                }

                // sp_rename is the SQL Server system procedure for renaming an object; the first
                // quoted name is the current one and the second the new one.
                this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'PhoneType', 'PhoneType_OLD'");
            }

            // Phone gets the same guarded drop of any older copy and rename as PhoneType above.
            if (DM.ObjectExist(ObjectType.Table, "Phone", "Phone"))
            {
                if (DM.ObjectExist(ObjectType.Table, "Phone_OLD", "Phone_OLD"))
                {
                    DM.DeleteTable("Phone_OLD");
                }

                this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'Phone', 'Phone_OLD'");
            }
        }
        #endregion

        #region Update1501

        [OpusDB(1501, OpusAppVer.Opus60, 1501, OPUS.Main.OpusBuild.General)]
        public void Update1501()
        {
            // Only SelectHealthFullByPatientID is passed to DM.CreateSP.
            DM.CreateSP("SelectHealthFullByPatientID");
        }
        #endregion

        #region Update1502

        [OpusDB(1502, OpusAppVer.Opus62, 1502, OPUS.Main.OpusBuild.General)]
        public void Update1502()
        {
            // On a database where 1496 has run, the first two columns already exist and are
            // skipped, so only CorrectionType is new there.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PaymentResponseMessage_ID"))
            {
                DM.CreateField("SeClaimMessage", "PaymentResponseMessage_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PaymentSpecificationNo"))
            {
                DM.CreateField("SeClaimMessage", "PaymentSpecificationNo");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "CorrectionType"))
            {
                DM.CreateField("SeClaimMessage", "CorrectionType");
            }
        }


        #endregion

        #region Update1503

        [OpusDB(1503, OpusAppVer.Opus60, 1503, OPUS.Main.OpusBuild.General)]
        public void Update1503()
        {       
            // Only rows whose ListName is exactly 'LISTAN' are renamed, so a second run finds
            // none.
            this.MSSQLDM.ExecuteSQL("UPDATE TreatmentList SET ListName = 'FELLES' WHERE ListName = 'LISTAN'");
        }
        #endregion
        #region Update1504

        /// <summary>
        /// UseOnlyActivePayTerminals
        /// </summary>
        [OpusDB(1504, OpusAppVer.Opus62, 1504, OPUS.Main.OpusBuild.General)]
        public void Update1504()
        {
            // Predefined value 214 is written to the Setting table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.Setting.ToString()], 214, true);
        }
        #endregion

        #region Update1505

        [OpusDB(1505, OpusAppVer.Opus62, 1505, OPUS.Main.OpusBuild.General)]
        public void Update1505()
        {       
            // The column is guarded, and the Booking view is rebuilt on every run. Step 1519
            // copies data into this column.
            if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "DeliveryMessageType"))
            {
                DM.CreateField("BookingObject", "DeliveryMessageType");
            }

            DM.CreateView("Booking");
        }
        #endregion

        #region Update1506

        [OpusDB(1506, OpusAppVer.Opus62, 1506, OPUS.Main.OpusBuild.General)]
        public void Update1506()
        {
            // The four error and notification columns are each added only if missing. The insert
            // procedure is then rebuilt on every run.
            if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "CallingCardError"))
            {
                DM.CreateField("lnkBookingNotification", "CallingCardError");
            }

            if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "EmailError"))
            {
                DM.CreateField("lnkBookingNotification", "EmailError");
            }

            if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "SMSError"))
            {
                DM.CreateField("lnkBookingNotification", "SMSError");
            }

            if (!DM.ObjectExist(ObjectType.Column, "lnkBookingNotification", "ActualNotification"))
            {
                DM.CreateField("lnkBookingNotification", "ActualNotification");
            }

            DM.CreateSP("InsertlnkBookingNotification");
        }

        #endregion

        #region Update1507

        [OpusDB(1507, OpusAppVer.Opus62, 1507, OPUS.Main.OpusBuild.General)]
        public void Update1507()
        {
            // AutoSyncTime
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.Setting.ToString()], 215, true);

            // InXrayProtourTime
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.Setting.ToString()], 216, true);

            // MaterialText on Journal is added only if missing, after both Setting values are
            // written.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "MaterialText"))
            {
                DM.CreateField("Journal", "MaterialText");
            }
        }
        #endregion

        #region Update1508

        [OpusDB(1508, OpusAppVer.Opus62, 1508, OPUS.Main.OpusBuild.General)]
        public void Update1508()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "SenderEmail"))
            {
                DM.CreateField("EmailSetting", "SenderEmail");
                // SenderEmail is seeded from Sendername only in the run that creates the column,
                // so values edited afterwards are not overwritten by a repeat.
                this.MSSQLDM.ExecuteSQL("UPDATE EmailSetting SET SenderEmail = Sendername");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "SMTPPort"))
            {
                // SMTPPort, BCC and CC are added empty, with no data copied into them.
                DM.CreateField("EmailSetting", "SMTPPort");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "BCC"))
            {
                DM.CreateField("EmailSetting", "BCC");
            }

            if (!DM.ObjectExist(ObjectType.Column, "EmailSetting", "CC"))
            {
                DM.CreateField("EmailSetting", "CC");
            }
        }

        #endregion

        #region Update1509

        /// <summary>
        /// ReplaceApprovedPatient
        /// </summary>
        [OpusDB(1509, OpusAppVer.Opus62, 1509, OPUS.Main.OpusBuild.General)]
        public void Update1509()
        {
            // Predefined value 217 is written to the Setting table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.Setting.ToString()], 217, true);

        }
        #endregion
        #region Update1510

        [OpusDB(1510, OpusAppVer.Opus62, 1510, OPUS.Main.OpusBuild.General)]
        public void Update1510()
        {
            // Predefined value 103 is written to the PermissionEntity table. Step 1511 writes 104
            // the same way.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], 103, true);
        }
        #endregion

        #region Update1511

        [OpusDB(1511, OpusAppVer.Opus62, 1511, OPUS.Main.OpusBuild.General)]
        public void Update1511()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], 104, true);
        }
        #endregion

        #region Update1512

        [OpusDB(1512, OpusAppVer.Opus62, 1512, OPUS.Main.OpusBuild.General)]
        public void Update1512()
        {
            // Only SelectRecordTextTables is passed to DM.CreateSP.
            DM.CreateSP("SelectRecordTextTables");
        }
        #endregion

        #region Update1513

        [OpusDB(1513, OpusAppVer.Opus62, 1513, OPUS.Main.OpusBuild.General)]
        public void Update1513()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CostEstimate", "ATB"))
            {
                // ATB is added to CostEstimate only when missing.
                DM.CreateField("CostEstimate", "ATB");
            }
        }
        #endregion

        #region Update1514

        [OpusDB(1514, OpusAppVer.Opus62, 1514, OPUS.Main.OpusBuild.General)]
        public void Update1514()
        {
            // There is no WHERE clause, so Audit is set to '1' on every Ini row.
            this.MSSQLDM.ExecuteSQL("UPDATE [dbo].[Ini] SET Audit = '1'");
        }
        #endregion

        #region Update1515

        [OpusDB(1515, OpusAppVer.Opus62, 1515, OPUS.Main.OpusBuild.General)]
        public void Update1515()
        {
            // The foreign key is removed before predefined TreatmentCode value 106 is written and
            // before the rptTekster row is inserted.
            DM.DeleteForeignKey("TreatmentCode", "FK_TreatmentCode_ItemCode_ID");
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.TreatmentCode.ToString()], 106, true);
            // Single quotes in the resource texts are doubled so they stay valid SQL string
            // literals. A null resource is inserted as an empty string.
            this.MSSQLDM.ExecuteSQL("INSERT INTO rptTekster (RID, [Type], TypeTekst, Overskrift, Tekst) VALUES (0, 110, '" + (Resources.strCostEstimate_TypeText ?? "").Replace("'", "''") + "', '', '" + (Resources.strCostEstimate_Text ?? "").Replace("'", "''") + "')");
        }
        #endregion


        #region Update1516

        /// <summary>
        /// Empty body; this step changes nothing.
        /// </summary>
        [OpusDB(1516, OpusAppVer.Opus60, 1516, OPUS.Main.OpusBuild.General)]
        public void Update1516()
        {
        }

        #endregion
        #region Update1517

        [OpusDB(1517, OpusAppVer.Opus62, 1517, OPUS.Main.OpusBuild.General)]
        public void Update1517()
        {
            // A new LoginInfo supplies DbPassword for the SQL login. returnValue is reused by both
            // existence checks and is not read afterwards.
            LoginInfo loginInfo = new LoginInfo();
            Int32 returnValue = 0;
            // The login is created only when LoginExists returns LoginDoesNotExist. Any other
            // result skips creation.
            if (DM.LoginExists("OPUS60", ref returnValue) == DBManager.LoginExistsResult.LoginDoesNotExist)
            {
                this.DM.CreateSQLLogin("OPUS60", loginInfo.DbPassword);
            }
            // The user is looked up in the database named by MSSQLDM.LoginInfo. It is created
            // there with the db_owner role only when UserExists returns UserDoesNotExist.
            if (DM.UserExists("OPUS60", this.MSSQLDM.LoginInfo.DatabaseName, ref returnValue) == DBManager.UserExistsResult.UserDoesNotExist)
            {
                this.DM.CreateSQLUser("OPUS60", "OPUS60", this.MSSQLDM.LoginInfo.DatabaseName, DBManager.SQLDatabaseRole.db_owner);
            }
        }
        #endregion

        #region Update1518

        [OpusDB(1518, OpusAppVer.Opus62, 1518, OPUS.Main.OpusBuild.General)]
        public void Update1518()
        {               
            // Five predefined values are written across three tables: 15 in ItemCodeGroup, 106 and
            // 107 in ItemCode, and 110 and 111 in TreatmentCode.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.ItemCodeGroup.ToString()], 15, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.ItemCode.ToString()], 106, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.ItemCode.ToString()], 107, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.TreatmentCode.ToString()], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.TreatmentCode.ToString()], 111, true);
        }

        #endregion

        #region Update1519

        [OpusDB(1519, OpusAppVer.Opus62, 1519, OPUS.Main.OpusBuild.General)]
        public void Update1519()
        {
            // The copy runs only if the column from step 1505 exists. Only rows with Called = 1
            // are touched, and they get DeliveryMessageType = 1; all other rows keep their current
            // value.
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "DeliveryMessageType"))
            {
                string sqlStatement = "UPDATE BookingObject SET DeliveryMessageType = Called WHERE Called = 1";
                this.MSSQLDM.ExecuteSQL(sqlStatement);
            }
        }
        #endregion

        #region Update1520

        [OpusDB(1520, OpusAppVer.Opus62, 1520, OPUS.Main.OpusBuild.General)]
        public void Update1520()
        {
            // Reserved
        }
        #endregion

        #region Update1521

        [OpusDB(1521, OpusAppVer.Opus62, 1521, OPUS.Main.OpusBuild.General)]
        public void Update1521()
        {
            // Here the id passed to UpdatePreDefValue is taken from the Entity enum's integer
            // value, not from a literal.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], (int)Entity.DiagnosisDentist, true);

            // delete permissions on obsolete permission entities (represented by enum constant now not in use anymore)
            // remove them in permission values and predefined values
            string sqlStatement = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
            // The IN list is built from the integer values of four Entity members. The Permission
            // rows that point at them are removed before their PermissionEntity predefined rows,
            // so no Permission row is left pointing at a deleted entity.
            sqlStatement += ((int)Entity.RecallSetting).ToString() + ", ";
            sqlStatement += ((int)Entity.StatisticCommon).ToString() + ", ";
            sqlStatement += ((int)Entity.User).ToString() + ", ";
            sqlStatement += ((int)Entity.Statistic).ToString() + ")";
            this.MSSQLDM.ExecuteSQL(sqlStatement);
            // DeletePreDefValue takes the table name as a plain string here, while the update
            // calls look the table up by an enum name.
            DM.DeletePreDefValue("PermissionEntity", (int)Entity.RecallSetting);
            DM.DeletePreDefValue("PermissionEntity", (int)Entity.StatisticCommon);
            DM.DeletePreDefValue("PermissionEntity", (int)Entity.User);
            DM.DeletePreDefValue("PermissionEntity", (int)Entity.Statistic);

            // add new permissions to synchronize database values and enum constants
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionType.ToString()], (int)PermissionType.WitnessOnly, true);
            // The two new statistic entities are added after the four old ones are removed.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], (int)Entity.StatisticServiceDetail, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables[Entity.PermissionEntity.ToString()], (int)Entity.StatisticServiceOverview, true);
        }
        #endregion

        #region Update1522

        /// <summary>
        /// Time reservation
        /// </summary>
        [OpusDB(1522, OpusAppVer.Opus62, 1522, OPUS.Main.OpusBuild.General)]
        public void Update1522()
        {
            // The start and end time columns are each added only if missing. The four Planner
            // procedures are then rebuilt on every run.
            if (!DM.ObjectExist(ObjectType.Column, "Planner", "StartTime"))
            {
                DM.CreateField("Planner", "StartTime");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Planner", "EndTime"))
            {
                DM.CreateField("Planner", "EndTime");
            }

            DM.CreateSP("SelectPlannerByID");
            DM.CreateSP("InsertPlanner");
            DM.CreateSP("UpdatePlanner");
            DM.CreateSP("SelectPlannerList");
        }
        #endregion

        #region Update1523
        #endregion

        #region Update1524

        /// <summary>
        /// Empty body; this step changes nothing.
        /// </summary>
        [OpusDB(1524, OpusAppVer.Opus62, 1524, OPUS.Main.OpusBuild.General)]
        public void Update1524()
        {
        }
        #endregion

        /// <summary>
        /// The method for 1523 is placed after 1524, away from its empty region; the attribute
        /// carries its step number.
        /// </summary>
        [OpusDB(1523, OpusAppVer.Opus62, 1523, OPUS.Main.OpusBuild.General)]
        public void Update1523()
        {
            // The view name comes from the TempTableType member's name, so renaming that member
            // changes which view is built.
            DM.CreateView(TempTableType.RecordTextView.ToString());
            
        }

        /// <summary>
        /// Addresstype expand, Get rid of postalcode funktionality
        /// </summary>
        [OpusDB(1499, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General)]
        public void Update1499()
        {
            // Addresstype expand, Get rid of postalcode funktionality
            DM.CreateView("Customer");
            // The four actor views are rebuilt first. AddressView is then dropped and the two
            // address procedures are rebuilt before the zip code update runs.
            DM.CreateView("Business");
            DM.CreateView("Enterprise");
            DM.CreateView("Guardian");

            DM.DeleteView("AddressView");
            DM.CreateSP("SelectAddressByID");
            DM.CreateSP("SelectAddressByType");

            // Supply is built from the database culture and is given the same LoginInfo object
            // that MSSQLDM uses, which carries the DatabaseName also read in step 1517.
            var supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateZipcode();
        }

        /// <summary>
        /// InsuranceKindTypeCode2 corresponds to 495 regarding BusinessEntity UseSocialIndividualNumber
        /// </summary>
        [OpusDB(1474, OpusAppVer.Opus60, 1474, OPUS.Main.OpusBuild.General)]
        public void Update1474()
        {
            // The social insurance update runs only when the database started at a version above
            // 60000.
            if (DM.DB.StartDBVer > 60000)
            {
                // Worked case: with StartDBVer 60000 the test fails and nothing runs; with 60001 a
                // Supply is built and the update runs with eSpecialFunctionUpdateOption.All.
                var supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.All);
            }
        }

        /// <summary>
        /// InsuranceKindTypeCode2 corresponds to 495 regarding BusinessEntity UseSocialIndividualNumber
        /// </summary>
        [OpusDB(1471, OpusAppVer.Opus60, 1471, OPUS.Main.OpusBuild.General)]
        public void Update1471()
        {
            // The social insurance update runs only when the database started at a version above
            // 60000.
            if (DM.DB.StartDBVer > 60000)
            {
                // The body is the same as Update1474's, so a database with StartDBVer above 60000
                // gets this social insurance update from both steps.
                var supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.All);
            }
        }
    }
}
