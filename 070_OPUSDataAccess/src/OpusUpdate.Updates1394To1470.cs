/*
 * Applies a run of database schema and data upgrades, one public method per step, each tagged by
 * an OpusDB attribute whose first number matches the method name. The steps work through DM, which
 * creates or drops fields, tables, keys, indexes, views and stored procedures, refreshes
 * predefined rows and runs named conversions, and through MSSQLDM, which runs raw SQL text. Many
 * steps first ask ObjectExist, so a column, table or key is added or removed only when the
 * database is not already in that state, and rerunning them changes nothing. Steps that rebuild
 * tables or reseed rows first count the existing rows, so tables that hold data are left alone.
 * Update1455 and Update1429 sit at the end of the file, out of numeric order, while their regions
 * higher up are empty.
 */
using System;
using System.Data;

using OPUS.Main;
using OPUS.DataAccess;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region DB Version 60.1394 / User Version 6.513

        /// <summary>
        /// Calls UpdatePreDefValue on the Setting predefined table for IDs 185 through 201, then
        /// 203, then 205 through 211, which makes 25 calls in all. IDs 202 and 204 are never
        /// passed.
        /// </summary>
        [OpusDB(1394, OpusAppVer.Opus60, 1394, OPUS.Main.OpusBuild.General)]
        public void Update1394()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 185);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 186);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 187);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 188);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 189);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 190);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 191);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 192);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 193);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 194);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 195);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 196);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 197);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 198);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 199);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 200);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 201);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 203);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 205);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 206);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 207);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 208);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 209);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 210);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 211);
        }

        #endregion

        #region DB Version 60.1395 / User Version 6.513

        /// <summary>
        /// Rebuilds the ID columns of SeDentalCareContract and SeDentalCareContractDiagnosis. The
        /// keys are removed first, because SQL Server will not drop a column while a primary or
        /// foreign key constraint uses it. Each column is then dropped and created again, and the
        /// keys are restored.
        /// </summary>
        [OpusDB(1395, OpusAppVer.Opus60, 1395, OPUS.Main.OpusBuild.General)]
        public void Update1395()
        {
            DM.DeleteForeignKey("SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
            DM.DeletePrimaryKey("SeDentalCareContract", "PK_SeDentalCareContract_SeDentalCareContractID");
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
            DM.DeletePrimaryKey("SeDentalCareContractDiagnosis", "PK_SeDentalCareContract_SeDentalCareContractDiagnosisID");


            // Each ID column is deleted and then created again by name. Its new shape comes from
            // whatever definition DM.CreateField uses for that table and field.
            DM.DeleteField("SeDentalCareContract", "SeDentalCareContractID");
            DM.CreateField("SeDentalCareContract", "SeDentalCareContractID");
            DM.DeleteField("SeDentalCareContractDiagnosis", "SeDentalCareContractDiagnosisID");
            DM.CreateField("SeDentalCareContractDiagnosis", "SeDentalCareContractDiagnosisID");


            // Both primary keys come back before the foreign key. A foreign key needs a key on the
            // table it references to be in place already.
            DM.CreatePrimaryKey("SeDentalCareContractDiagnosis");
            DM.CreatePrimaryKey("SeDentalCareContract");
            DM.CreateForeignKey("SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
        }
        #endregion

        #region DB Version 60.1397 / User Version 6.513

        [OpusDB(1397, OpusAppVer.Opus60, 1397, OPUS.Main.OpusBuild.General)]
        public void Update1397()
        {
            // This is a guarded add. FKRegistered is created only when the column is missing, so
            // the step does nothing on a database that already has it.
            if (!(DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "FKRegistered")))
            {
                DM.CreateField("SeFkPatientActor", "FKRegistered");
            }
        }
        #endregion



        #region DB Version 60.1398 / User Version 6.513

        /// <summary>
        /// Creates the SelectEmployeeByID procedure. Update1434 calls CreateSP with the same name
        /// again.
        /// </summary>
        [OpusDB(1398, OpusAppVer.Opus60, 1398, OPUS.Main.OpusBuild.General)]
        public void Update1398()
        {
            DM.CreateSP("SelectEmployeeByID");
        }
        #endregion

        #region DB Version 60.1399 / User Version 6.513

        [OpusDB(1399, OpusAppVer.Opus60, 1399, OPUS.Main.OpusBuild.General)]
        public void Update1399()
        {
            // Each of the two columns is added only when absent. The two patient procedures are
            // created after that, so any reference they make to the new columns can resolve.
            if (!(DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "RecordMessageStartTreatment")))
            {
                DM.CreateField("SeFkPatientActor", "RecordMessageStartTreatment");
            }
            if (!(DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "RecordMessageHighCost")))
            {
                DM.CreateField("SeFkPatientActor", "RecordMessageHighCost");
            }
            DM.CreateSP("UpdateSeFKPatient");
            DM.CreateSP("InsertSeFKPatient");
        }
        #endregion


        #region DB Version 60.1401 / User Version 6.513

        /// <summary>
        /// Unlike the guarded steps around it, this adds DatabaseCreationDate with no ObjectExist
        /// check.
        /// </summary>
        [OpusDB(1401, OpusAppVer.Opus60, 1401, OPUS.Main.OpusBuild.General)]
        public void Update1401()
        {
            DM.CreateField("Certificate", "DatabaseCreationDate");
        }
        #endregion

        #region DB Version 60.1402 / User Version 6.513

        [OpusDB(1402, OpusAppVer.Opus60, 1402, OPUS.Main.OpusBuild.General)]
        public void Update1402()
        {
            // Drops any existing claim message tables and then creates both again. An exception
            // from the existence checks or the drops is swallowed by the empty catch. The two
            // CreateTable calls run in either case.
            try
            {
                if (DM.ObjectExist(ObjectType.Table, "SEClaimMessageTreatments", "SEClaimMessageTreatments"))
                {
                    // The treatments table is dropped before the message table and created after
                    // it. That is the order a reference from the treatments table to the message
                    // table would need.
                    MSSQLDM.ExecuteSQL("DROP TABLE SEClaimMessageTreatments");
                }
                if (DM.ObjectExist(ObjectType.Table, "SEClaimMessage", "SEClaimMessage"))
                {
                    MSSQLDM.ExecuteSQL("DROP TABLE SEClaimMessage");
                }
            }
            catch { }

            DM.CreateTable("SEClaimMessage");
            DM.CreateTable("SEClaimMessageTreatments");
        }

        #endregion

        #region DB Version 60.1404 / User Version 6.513

        [OpusDB(1404, OpusAppVer.Opus60, 1404, OPUS.Main.OpusBuild.General)]
        public void Update1404()
        {
            // Creates InsertPatient and UpdatePatient. Update1446 creates both of them again.
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }
        #endregion

        #region DB Version 60.1405 / User Version 6.513

        [OpusDB(1405, OpusAppVer.Opus60, 1405, OPUS.Main.OpusBuild.General)]
        public void Update1405()
        {
            // Uses the same two procedure names as Update1399, and CreateSP is called for them a
            // second time here.
            DM.CreateSP("UpdateSeFKPatient");
            DM.CreateSP("InsertSeFKPatient");
        }
        #endregion


        #region DB Version 60.1408 / User Version 6.513

        [OpusDB(1408, OpusAppVer.Opus60, 1408, OPUS.Main.OpusBuild.General)]
        public void Update1408()
        {
            // Adds Active to SeClaimMessage only when it is missing. Update1410, 1412, 1416, 1418,
            // 1424, 1432, 1442 and 1454 follow the same single-column guard.
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Active")))
            {
                DM.CreateField("SeClaimMessage", "Active");
            }
        }
        #endregion

        #region DB Version 60.1410 / User Version 6.513

        [OpusDB(1410, OpusAppVer.Opus60, 1410, OPUS.Main.OpusBuild.General)]
        public void Update1410()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "PlannedTreatmentDate")))
            {
                DM.CreateField("SeClaimMessageTreatments", "PlannedTreatmentDate");
            }
        }
        #endregion

        #region DB Version 60.1412 / User Version 6.513

        [OpusDB(1412, OpusAppVer.Opus60, 1412, OPUS.Main.OpusBuild.General)]
        public void Update1412()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Treated")))
            {
                DM.CreateField("SeClaimMessage", "Treated");
            }
        }
        #endregion

        #region DB Version 60.1414 / User Version 6.513

        [OpusDB(1414, OpusAppVer.Opus60, 1414, OPUS.Main.OpusBuild.General)]
        public void Update1414()
        {
            // Swaps PreAssessmentClaim for PreAssessmentClaimStatus. Each half has its own guard,
            // so the step also works when only one half was already done, or when both were.
            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PreAssessmentClaim"))
            {
                DM.DeleteField("SeClaimMessage", "PreAssessmentClaim");
            }

            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PreAssessmentClaimStatus")))
            {
                DM.CreateField("SeClaimMessage", "PreAssessmentClaimStatus");
            }
        }
        #endregion

        #region DB Version 60.1416 / User Version 6.513

        [OpusDB(1416, OpusAppVer.Opus60, 1416, OPUS.Main.OpusBuild.General)]
        public void Update1416()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "PreAssessmentPlannedRecord_ID")))
            {
                DM.CreateField("SeClaimMessageTreatments", "PreAssessmentPlannedRecord_ID");
            }
        }
        #endregion


      #region DB Version 60.1418 / User Version 6.513

        [OpusDB(1418, OpusAppVer.Opus60, 1418, OPUS.Main.OpusBuild.General)]
        public void Update1418()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeReferencePriceList", "AlternateTreatment")))
            {
                DM.CreateField("SeReferencePriceList", "AlternateTreatment");
            }
        }
        #endregion

        #region DB Version 60.1420 / User Version 6.513

        [OpusDB(1420, OpusAppVer.Opus60, 1420, OPUS.Main.OpusBuild.General)]
        public void Update1420()
        {
            // Creates the SelectPriceListViewByPriceListID procedure. Like the other CreateSP
            // calls in this file, it has no existence check.
            DM.CreateSP("SelectPriceListViewByPriceListID");
        }

        #endregion

        #region DB Version 60.1421 / User Version 6.513

        [OpusDB(1421, OpusAppVer.Opus60, 1421, OPUS.Main.OpusBuild.General)]
        public void Update1421()
        {
            // Changes ClaimID in SeClaimMessage to opVarchar with length 50. This happens before
            // the named conversion runs in the same step.
            DM.UpdateField("SeClaimMessage", "ClaimID", FieldType.opVarchar, 50, true);
            DM.RunConvert("Convert6043_InsuranceListSe");

        }
        #endregion

        #region DB Version 60.1423 / User Version 6.513

        [OpusDB(1423, OpusAppVer.Opus60, 1423, OPUS.Main.OpusBuild.General)]
        public void Update1423()
        {

        }
        #endregion
        
        #region DB Version 60.1424 / User Version 6.513

        [OpusDB(1424, OpusAppVer.Opus60, 1424, OPUS.Main.OpusBuild.General)]
        public void Update1424()
        {
            // Adds the SeFKResponseMessageID column when absent. Update1444 later builds a primary
            // key whose name refers to this ID.
            if (!(DM.ObjectExist(ObjectType.Column, "SeFKResponseMessage", "SeFKResponseMessageID")))
            {
                DM.CreateField("SeFKResponseMessage", "SeFKResponseMessageID");
            }
        }
        #endregion


        #region DB Version 60.1426 / User Version 6.513

        [OpusDB(1426, OpusAppVer.Opus60, 1426, OPUS.Main.OpusBuild.General)]
        public void Update1426()
        {
            DM.CreateSP("SelectRecordTextTables");
        }
        #endregion


        #region DB Version 60.1428 / User Version 6.513

        [OpusDB(1428, OpusAppVer.Opus60, 1428, OPUS.Main.OpusBuild.General)]
        public void Update1428()
        {
            // Creates the ExaminationForm table with no existence check.
            DM.CreateTable("ExaminationForm");
        }
        #endregion

        #region DB Version 60.1429 / User Version 6.513



        #endregion

        #region DB Version 60.1431 / User Version 6.513

        [OpusDB(1431, OpusAppVer.Opus60, 1431, OPUS.Main.OpusBuild.General)]
        public void Update1431()
        {
            // Drops the index before TakstID is changed to varchar of length 10 and creates it
            // again afterwards. SQL Server rejects altering a column that an index uses, so
            // reversing this order would make the UpdateField call fail whenever the index covers
            // TakstID.
            DM.DeleteIndex("Journal", "IX_Journal_Large_8_A");
            DM.UpdateField("Journal", "TakstID", FieldType.opVarchar, 10);
            DM.CreateIndex("Journal", "IX_Journal_Large_8_A");
        }

        #endregion


        #region DB Version 60.1432 / User Version 6.513

        [OpusDB(1432, OpusAppVer.Opus60, 1432, OPUS.Main.OpusBuild.General)]
        public void Update1432()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseMessage")))
            {
                DM.CreateField("SeClaimMessage", "FKResponseMessage");
            }
        }
        #endregion


        #region DB Version 60.1434 / User Version 6.513

        [OpusDB(1434, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General)]
        public void Update1434()
        {
            // Creates four employee procedures, including SelectEmployeeByID, which Update1398
            // already created.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }
        #endregion

        #region DB Version 60.1435 / User Version 6.513

        [OpusDB(1435, OpusAppVer.Opus60, 1435, OPUS.Main.OpusBuild.General)]
        public void Update1435()
        {
            // Creates the predefined contract table first and its diagnosis table second, with no
            // existence checks.
            DM.CreateTable("SePreDefDentalContract");
            DM.CreateTable("SePreDefDentalContractDiagnosis");
        }
        #endregion


        #region DB Version 60.1439 / User Version 6.513

        [OpusDB(1439, OpusAppVer.Opus60, 1439, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update1439()
        {
            // Runs the conversion named Convert6362_RefHonToTechnicianAmount through
            // DM.RunConvert.
            DM.RunConvert("Convert6362_RefHonToTechnicianAmount");
        }
        #endregion


        #region DB Version 60.1441 / User Version 6.513

        [OpusDB(1441, OpusAppVer.Opus60, 1441, OPUS.Main.OpusBuild.General)]
        public void Update1441()
        {
            // Adds the IX_Journal_BehDato index to Journal with no existence check.
            DM.CreateIndex("Journal", "IX_Journal_BehDato");
        }
        #endregion


        #region DB Version 60.1442 / User Version 6.513

        [OpusDB(1442, OpusAppVer.Opus60, 1442, OPUS.Main.OpusBuild.General)]
        public void Update1442()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "OpusClaimAmountResult")))
            {
                DM.CreateField("SeClaimMessage", "OpusClaimAmountResult");
            }
        }
        #endregion


        #region DB Version 60.1443 / User Version 6.513

        [OpusDB(1443, OpusAppVer.Opus60, 1443, OPUS.Main.OpusBuild.General)]
        public void Update1443()
        {
            // This conversion runs one step after Update1442, which adds OpusClaimAmountResult to
            // SeClaimMessage.
            DM.RunConvert("Convert6365_ReOrgClaimAmountResults");
        }
        #endregion


        #region DB Version 60.1444 / User Version 6.513

        [OpusDB(1444, OpusAppVer.Opus60, 1444, OPUS.Main.OpusBuild.General)]
        public void Update1444()
        {
            // Replaces the GUID-named primary key on SeFKResponseMessage with one named for
            // SEFKResponseMessageID. Both halves are guarded. If the new key already exists and
            // the old one is gone, nothing changes. If only the old key exists, it is deleted and
            // the new one is created.
            if (DM.ObjectExist(ObjectType.PrimaryKey, "SeFKResponseMessage", "PK_SeFKResponseMessage_SeFKResponseMessageGUID"))
            {
                DM.DeletePrimaryKey("SeFKResponseMessage", "PK_SeFKResponseMessage_SeFKResponseMessageGUID");
            }

            if (!(DM.ObjectExist(ObjectType.PrimaryKey, "SeFKResponseMessage", "PK_SeFKResponseMessage_SEFKResponseMessageID")))
            {
                DM.CreatePrimaryKey("SeFKResponseMessage");
            }
        }
        #endregion

        #region DB Version 60.1446 / User Version 6.513

        [OpusDB(1446, OpusAppVer.Opus60, 1446, OPUS.Main.OpusBuild.General)]
        public void Update1446()
        {
            // Creates insert and update procedures for patient, employee, enterprise, business,
            // guardian and customer. That is twelve CreateSP calls, grouped by entity.
            DM.CreateSP("InsertPatient");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("UpdateEmployee");

            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertEnterprise");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");

            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");

            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");

        }
        #endregion

        #region DB Version 60.1447 / User Version 6.513

        [OpusDB(1447, OpusAppVer.Opus60, 1447, OPUS.Main.OpusBuild.General)]
        public void Update1447()
        {

        }

        #endregion

        #region DB Version 60.1448 / User Version 6.513

        [OpusDB(1448, OpusAppVer.Opus60, 1448, OPUS.Main.OpusBuild.General)]
        public void Update1448()
        {

            // Calls UpdatePreDefValue for PermissionEntity row 99. Update1453 later does rows 101
            // and 100.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 99);
        }
        #endregion


        #region DB Version 60.1449 / User Version 6.513

        [OpusDB(1449, OpusAppVer.Opus60, 1449, OPUS.Main.OpusBuild.General)]
        public void Update1449()
        {
            int R = 0;
            string S = "";

            // Sets every non-null VAT_ID in price to null before VAT is emptied, so no price row
            // is left pointing at a VAT row that is about to be deleted. VAT is then refilled with
            // three rows whose VATValue is 22, 17 and 8.
            MSSQLDM.ExecuteSQLScalar("Update price set VAT_ID = null  WHERE NOT VAT_ID is NULL", ref R, ref S);
            MSSQLDM.ExecuteSQLScalar("Delete from VAT ", ref R, ref S);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]   ([VATName] ,[VATValue]) VALUES ('ALV 22',22)", ref R, ref S);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]   ([VATName] ,[VATValue]) VALUES ('ALV 17',17)", ref R, ref S);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]   ([VATName] ,[VATValue]) VALUES ('ALV 8',8)", ref R, ref S);
        }
        #endregion



        #region DB Version 60.1451 / User Version 6.513

        [OpusDB(1451, OpusAppVer.Opus60, 1451, OPUS.Main.OpusBuild.General)]
        public void Update1451()
        {
            // Adds two indexes: one on CustomerActor named for customer number, and one on
            // SeClaimMessage named for ClaimID, the column Update1421 resized.
            DM.CreateIndex("CustomerActor", "IX_CustomerActor_CustomerNo");
            DM.CreateIndex("SeClaimMessage", "IX_SeClaimMessage_ClaimID");
        }
        #endregion


        #region DB Version 60.1453 / User Version 6.513

        [OpusDB(1453, OpusAppVer.Opus60, 1453, OPUS.Main.OpusBuild.General)]
        public void Update1453()
        {
            // Calls UpdatePreDefValue for PermissionEntity row 101 first, then row 100.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 101);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 100);
        }
        #endregion

        #region DB Version 60.1454 / User Version 6.513

        [OpusDB(1454, OpusAppVer.Opus60, 1454, OPUS.Main.OpusBuild.General)]
        public void Update1454()
        {
            if (!(DM.ObjectExist(ObjectType.Column, "Journal", "InsuranceList_GUID")))
            {
                DM.CreateField("Journal", "InsuranceList_GUID");
            }
        }
        #endregion

        #region DB Version 60.1455 / User Version 6.513

        #endregion


        #region DB Version 60.1457 / User Version 6.513

        [OpusDB(1457, OpusAppVer.Opus60, 1457, OPUS.Main.OpusBuild.General)]
        public void Update1457()
        {
            // Adds three Abonnement columns. Each is checked and added on its own, so a database
            // that already has one or two of them gets only the rest.
            if (!(DM.ObjectExist(ObjectType.Column, "Abonnement", "FaktDato3")))
            {
                DM.CreateField("Abonnement", "FaktDato3");
            }

            if (!(DM.ObjectExist(ObjectType.Column, "Abonnement", "InsuranceSystem")))
            {
                DM.CreateField("Abonnement", "InsuranceSystem");
            }

            if (!(DM.ObjectExist(ObjectType.Column, "Abonnement", "Contract_ID")))
            {
                DM.CreateField("Abonnement", "Contract_ID");
            }
        }
        #endregion

        #region DB Version 60.1458 / User Version 6.513

        [OpusDB(1458, OpusAppVer.Opus60, 1458, OPUS.Main.OpusBuild.General)]
        public void Update1458()
        {
            // Adds the two patient columns first, then creates the Patient view and the
            // InsertPatientSe and UpdatePatientSe procedures, so any reference they make to the
            // new columns can resolve.
            if (!(DM.ObjectExist(ObjectType.Column, "SePatientActor", "FreePrescriptionCardDateEnd")))
            {
                DM.CreateField("SePatientActor", "FreePrescriptionCardDateEnd");
            }

            if (!(DM.ObjectExist(ObjectType.Column, "SePatientActor", "GreenCard")))
            {
                DM.CreateField("SePatientActor", "GreenCard");
            }

            DM.CreateView("Patient");


            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");

        }
        #endregion

        #region DB Version 60.1460 / User Version 6.513

        [OpusDB(1460, OpusAppVer.Opus60, 1460, OPUS.Main.OpusBuild.General)]
        public void Update1460()
        {
            int R = 0;
            string S = "";

            // Changes CustomerID in CAT to varchar of length 10 with no guard.
            DM.UpdateField("CAT", "CustomerID", FieldType.opVarchar, 10);

            // Drops and recreates each export table only when its row count is 0. For example, an
            // EcoExport with 0 rows is rebuilt from its definition, while one holding 3 rows keeps
            // its current shape and data.
            int? result = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from EcoExport", ref R, ref S);
            if (result == 0)
            {
                MSSQLDM.ExecuteSQL("Drop Table EcoExport");
                DM.CreateTable("EcoExport");
            }


            // Applies the same rule to EcoExportItem and then NExport. The three tables are
            // checked one by one, so one can be rebuilt while another is left as it is.
            result = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from EcoExportItem", ref R, ref S);
            if (result == 0)
            {
            MSSQLDM.ExecuteSQL("Drop Table EcoExportItem");
            DM.CreateTable("EcoExportItem");
            }

            result = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from NExport", ref R, ref S);
            if (result == 0)
            {
                MSSQLDM.ExecuteSQL("Drop Table NExport");
                DM.CreateTable("NExport");
            }

        }

        #endregion

        #region DB Version 60.1461 / User Version 6.521

        [OpusDB(1461, OpusAppVer.Opus60, 1461, OPUS.Main.OpusBuild.General)]
        public void Update1461()
        {
            // Creates SeDentalCareContractMessage only when it is missing. It then adds
            // CreationType, ClinicID and Business_ID to the contract table, each only when absent.
            if (!DM.ObjectExist(ObjectType.Table, "SeDentalCareContractMessage", "SeDentalCareContractMessage"))
            {
                DM.CreateTable("SeDentalCareContractMessage");
            }

            if (!(DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "CreationType")))
            {
                DM.CreateField("SeDentalCareContract", "CreationType");
            }
            if (!(DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "ClinicID")))
            {
                DM.CreateField("SeDentalCareContract", "ClinicID");
            }
            if (!(DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "Business_ID")))
            {
                DM.CreateField("SeDentalCareContract", "Business_ID");
            }



            // Removes six columns from SeDentalCareContract, each only when present. Business_ID
            // is added above before BusinessID is dropped here.
            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "BusinessID"))
            {
                DM.DeleteField("SeDentalCareContract", "BusinessID");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "ATBUsageCount"))
            {
                DM.DeleteField("SeDentalCareContract", "ATBUsageCount");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "RequestID"))
            {
                DM.DeleteField("SeDentalCareContract", "RequestID");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "FKResponse"))
            {
                DM.DeleteField("SeDentalCareContract", "FKResponse");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "FKResponseMessage"))
            {
                DM.DeleteField("SeDentalCareContract", "FKResponseMessage");
            }

            if (DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "FKResponseDate"))
            {
                DM.DeleteField("SeDentalCareContract", "FKResponseDate");
            }

            // Changes DentalCareContractID to int and ProviderName to varchar of length 100. These
            // two calls run every time, with no existence check.
            DM.UpdateField("SeDentalCareContract", "DentalCareContractID", FieldType.opInt, true);
            DM.UpdateField("SeDentalCareContract", "ProviderName", FieldType.opVarchar, 100, true);


        }
        #endregion

        #region DB Version 60.1463 / User Version 6.521

        [OpusDB(1463, OpusAppVer.Opus60, 1463, OPUS.Main.OpusBuild.General)]
        public void Update1463()
        {
            int R = 0;
            string S = "";

            // Sets ColourName and PrintOutText equal to the colour code on rows coded B2 and B3.
            // Rows with any other code are untouched.
            MSSQLDM.ExecuteSQLScalar("Update TreatmentColour SET ColourName = 'B2', PrintOutText = 'B2' WHERE ColourCode = 'B2'", ref R, ref S);
            MSSQLDM.ExecuteSQLScalar("Update TreatmentColour SET ColourName = 'B3', PrintOutText = 'B3' WHERE ColourCode = 'B3'", ref R, ref S);

        }
        #endregion

        #region DB Version 60.1464 / User Version 6.521

        [OpusDB(1464, OpusAppVer.Opus60, 1464, OPUS.Main.OpusBuild.General)]
        public void Update1464()
        {
            // Adds ATBDemandAmount and Treated to the message table that Update1461 creates, each
            // only when missing.
            if (!(DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "ATBDemandAmount")))
            {
                DM.CreateField("SeDentalCareContractMessage", "ATBDemandAmount");
            }
            if (!(DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "Treated")))
            {
                DM.CreateField("SeDentalCareContractMessage", "Treated");
            }
            
        }
        #endregion

        #region DB Version 60.1466 / User Version 6.522

        [OpusDB(1466, OpusAppVer.Opus60, 1466, OPUS.Main.OpusBuild.General)]
        public void Update1466()
        {

            // Calls UpdatePreDefValue with the same ID on TreatmentCode and then on ItemCode. This
            // covers 13 IDs: 52, 63, 64, 75, 82 to 85, 88 and 99 to 102.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 52);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 52);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 63);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 63);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 64);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 64);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 75);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 75);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 82);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 82);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 83);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 83);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 84);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 84);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 85);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 85);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 88);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 88);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 99);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 99);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 100);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 100);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 101);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 101);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 102);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 102);

        }
        #endregion

        #region DB Version 60.1467 / User Version 6.522

        [OpusDB(1467, OpusAppVer.Opus60, 1467, OPUS.Main.OpusBuild.General)]
        public void Update1467()
        {
            int R = 0;
            string S = "";


            // Seeds TreatmentColour rows 1 to 16 only when the table is empty. A table that
            // already holds rows, such as one Update1463 just edited, gets no seed rows.
            int? result = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from TreatmentColour", ref R, ref S);
            if (result == 0)
            {
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 1);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 2);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 3);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 4);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 5);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 6);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 7);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 8);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 9);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 10);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 11);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 12);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 13);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 14);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 15);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentColour"], 16);
            }


            // Measurement follows the same rule. If its count is 0, rows 1 to 5 are written;
            // otherwise it is left as it is.
            result = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from Measurement", ref R, ref S);
            if (result == 0)
            {
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 1);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 2);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 3);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 4);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Measurement"], 5);
                
            }

        }
        #endregion

        #region DB Version 60.1468 / User Version 6.522

        [OpusDB(1468, OpusAppVer.Opus60, 1468, OPUS.Main.OpusBuild.General)]
        public void Update1468()
        {
            int R = 0;
            string S = "";

            // Creates and fills DBCulture in one guarded block, so an existing value is never
            // overwritten when the step runs again. The value is the culture that GetCulture
            // returns for the country GetCountry derives from DM.CurrentBuild. It is written to
            // every Application row, since the UPDATE has no WHERE clause.
            if (!(DM.ObjectExist(ObjectType.Column, "Application", "DBCulture")))
            {
                DM.CreateField("Application", "DBCulture");
                MSSQLDM.ExecuteSQLScalar("Update Application SET DBCulture = '" + OPUS.General.Functions.GetCulture(OPUS.General.Functions.GetCountry(DM.CurrentBuild)) + "'", ref R, ref S);
            }

        }
        #endregion

        #region DB Version 60.1469 / User Version 6.522

        [OpusDB(1469, OpusAppVer.Opus60, 1469, OPUS.Main.OpusBuild.General)]
        public void Update1469()
        {
                // Creates SaveApplication one step after Update1468 adds the DBCulture column to
                // Application.
                DM.CreateSP("SaveApplication");
        }
        #endregion

        #region DB Version 60.1470 / User Version 6.522

        [OpusDB(1470, OpusAppVer.Opus60, 1470, OPUS.Main.OpusBuild.General)]
        public void Update1470()
        {
                // Creates the update procedure for RecordTextView first, then the insert
                // procedure.
                DM.CreateSP("UpdateRecordTextView");
                DM.CreateSP("InsertRecordTextView");
        }
        #endregion

        /// <summary>
        /// Tagged 1455, though it sits after Update1470; the 1455 region above is empty.
        /// SpecialFunctionUpdateSocialInsurance runs only when DM.DB.StartDBVer is above 60000, so
        /// at 60000 or lower nothing happens. It runs through a Supply built with the login's
        /// DBCulture and given the same LoginInfo, in NotSilent mode.
        /// </summary>
        [OpusDB(1455, OpusAppVer.Opus60, 1455, OPUS.Main.OpusBuild.General)]
        public void Update1455()
        {
            if (DM.DB.StartDBVer > 60000)
            {
                new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.NotSilent);
            }
        }

        /// <summary>
        /// Tagged 1429 and placed at the end of the file. It calls UpdatePreDefValue for Setting
        /// row 212, then reads RegSetting row 27 cast to int.
        /// </summary>
        [OpusDB(1429, OpusAppVer.Opus60, 1429, OPUS.Main.OpusBuild.General)]
        public void Update1429()
        {
            int R = 0;
            string S = "";

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 212);


            int? clinicNo = (int?)MSSQLDM.ExecuteSQLScalar("Select Cast(SettingValue as int) from RegSetting where Setting_ID = 27", ref R, ref S);
            bool? testsystem = (bool?)MSSQLDM.ExecuteSQLScalar("Select TestSystem from application", ref R, ref S);
            // SpecialFunctionUpdatePlannedCompleted runs when the setting value is 1 or the scalar
            // comes back null, so null is treated the same as 1. A value of 2, for example, skips
            // it. It uses a Supply set up the same way as in Update1455, in NotSilent mode.
            if (clinicNo == 1 || clinicNo == null)
            {
                new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.NotSilent);
            }
        }
    }
}
