/*
 * Applies a numbered series of database upgrade steps, 1394 through 1466, with one public method
 * per step, each tagged with an OpusDB attribute that carries its number. Schema and seed work
 * goes through DM: columns, keys, indexes, tables, views, stored procedures, predefined rows and
 * named conversions. Raw SQL and single-value queries go through MSSQLDM. Many steps call
 * ObjectExist before creating or deleting a column, key or table, so that part does nothing on a
 * database that already has the change. Steps that rebuild keys, indexes or tables order their
 * calls around the dependencies between those objects, and a few steps branch on values read from
 * the database.
 */
namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        [OpusDB(1394, OpusAppVer.Opus60, 1394, OPUS.Main.OpusBuild.General)]
        public void Update1394()
        {
            // Marks each predefined Setting entry from 185 through 211 with one call per id in
            // ascending order, passing the same true flag each time; ids 202 and 204 are not in
            // the list.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 185, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 186, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 187, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 188, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 189, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 190, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 191, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 192, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 193, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 194, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 195, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 196, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 197, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 198, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 199, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 200, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 201, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 203, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 205, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 206, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 207, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 208, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 209, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 210, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 211, true);
        }

        [OpusDB(1395, OpusAppVer.Opus60, 1395, OPUS.Main.OpusBuild.General)]
        public void Update1395()
        {
            // The foreign key from the diagnosis table goes first, because a primary key that a
            // foreign key still references cannot be dropped; both primary keys are then dropped
            // so the ID columns they cover can be deleted.
            DM.DeleteForeignKey("SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
            DM.DeletePrimaryKey("SeDentalCareContract", "PK_SeDentalCareContract_SeDentalCareContractID");
            DM.DeleteConstraint(ConstraintType.ForeignKeyConstraint, "SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
            DM.DeletePrimaryKey("SeDentalCareContractDiagnosis", "PK_SeDentalCareContract_SeDentalCareContractDiagnosisID");
            // Each ID column is deleted and created again. CreateField receives only the table and
            // column names, so the new column's type comes from DM's own definition rather than
            // from this code, and values the old column held are not carried over.
            DM.DeleteField("SeDentalCareContract", "SeDentalCareContractID");
            DM.CreateField("SeDentalCareContract", "SeDentalCareContractID");
            DM.DeleteField("SeDentalCareContractDiagnosis", "SeDentalCareContractDiagnosisID");
            DM.CreateField("SeDentalCareContractDiagnosis", "SeDentalCareContractDiagnosisID");
            // Both primary keys are restored before the foreign key is recreated, since the
            // foreign key needs the contract table's key in place to refer to.
            DM.CreatePrimaryKey("SeDentalCareContractDiagnosis");
            DM.CreatePrimaryKey("SeDentalCareContract");
            DM.CreateForeignKey("SeDentalCareContractDiagnosis", "FK_SeDentalCareContract_SeDentalCareContract_ID");
        }

        [OpusDB(1397, OpusAppVer.Opus60, 1397, OPUS.Main.OpusBuild.General)]
        public void Update1397()
        {
            // The column is added only when ObjectExist reports it missing, so running this step
            // again leaves the table unchanged.
            if (!DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "FKRegistered"))
            {
                DM.CreateField("SeFkPatientActor", "FKRegistered");
            }
        }

        [OpusDB(1398, OpusAppVer.Opus60, 1398, OPUS.Main.OpusBuild.General)]
        public void Update1398()
        {
            // CreateSP takes only the procedure name; the procedure text comes from DM.
            DM.CreateSP("SelectEmployeeByID");
        }

        [OpusDB(1399, OpusAppVer.Opus60, 1399, OPUS.Main.OpusBuild.General)]
        public void Update1399()
        {
            // Both columns are added, each behind its own check, before the two procedures are
            // recreated, so procedure text that refers to them finds them in place.
            if (!DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "RecordMessageStartTreatment"))
            {
                DM.CreateField("SeFkPatientActor", "RecordMessageStartTreatment");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SeFkPatientActor", "RecordMessageHighCost"))
            {
                DM.CreateField("SeFkPatientActor", "RecordMessageHighCost");
            }
            DM.CreateSP("UpdateSeFKPatient");
            DM.CreateSP("InsertSeFKPatient");
        }

        [OpusDB(1401, OpusAppVer.Opus60, 1401, OPUS.Main.OpusBuild.General)]
        public void Update1401()
        {
            DM.CreateField("Certificate", "DatabaseCreationDate");
        }

        [OpusDB(1402, OpusAppVer.Opus60, 1402, OPUS.Main.OpusBuild.General)]
        public void Update1402()
        {
            try
            {
                // For a table, ObjectExist is passed the table name in both the table and the
                // object position.
                if (DM.ObjectExist(ObjectType.Table, "SEClaimMessageTreatments", "SEClaimMessageTreatments"))
                {
                    // The drops run in the reverse of the create order below: treatments and then
                    // message on the way down, message and then treatments on the way up.
                    MSSQLDM.ExecuteSQL("DROP TABLE SEClaimMessageTreatments");
                }
                if (DM.ObjectExist(ObjectType.Table, "SEClaimMessage", "SEClaimMessage"))
                {
                    MSSQLDM.ExecuteSQL("DROP TABLE SEClaimMessage");
                }
            }
            catch { }
            // Any exception from the checks or drops is caught and discarded, so these two
            // CreateTable calls run whether or not the drops succeeded.
            DM.CreateTable("SEClaimMessage");
            DM.CreateTable("SEClaimMessageTreatments");
        }

        [OpusDB(1404, OpusAppVer.Opus60, 1404, OPUS.Main.OpusBuild.General)]
        public void Update1404()
        {
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(1405, OpusAppVer.Opus60, 1405, OPUS.Main.OpusBuild.General)]
        public void Update1405()
        {
            DM.CreateSP("UpdateSeFKPatient");
            DM.CreateSP("InsertSeFKPatient");
        }

        [OpusDB(1408, OpusAppVer.Opus60, 1408, OPUS.Main.OpusBuild.General)]
        public void Update1408()
        {
            // Adds Active only when it is absent; a database that already has the column skips
            // this step without error.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Active"))
            {
                DM.CreateField("SeClaimMessage", "Active");
            }
        }

        [OpusDB(1410, OpusAppVer.Opus60, 1410, OPUS.Main.OpusBuild.General)]
        public void Update1410()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "PlannedTreatmentDate"))
            {
                DM.CreateField("SeClaimMessageTreatments", "PlannedTreatmentDate");
            }
        }

        [OpusDB(1412, OpusAppVer.Opus60, 1412, OPUS.Main.OpusBuild.General)]
        public void Update1412()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Treated"))
            {
                DM.CreateField("SeClaimMessage", "Treated");
            }
        }

        [OpusDB(1414, OpusAppVer.Opus60, 1414, OPUS.Main.OpusBuild.General)]
        public void Update1414()
        {
            // The old column is dropped and the status column is added, each behind its own check.
            // A database that already has either half of the change still ends up with only
            // PreAssessmentClaimStatus.
            if (DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PreAssessmentClaim"))
            {
                DM.DeleteField("SeClaimMessage", "PreAssessmentClaim");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "PreAssessmentClaimStatus"))
            {
                DM.CreateField("SeClaimMessage", "PreAssessmentClaimStatus");
            }
        }

        [OpusDB(1416, OpusAppVer.Opus60, 1416, OPUS.Main.OpusBuild.General)]
        public void Update1416()
        {
            // Guarded like the other column additions, so a second run does not try to create the
            // column twice.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "PreAssessmentPlannedRecord_ID"))
            {
                DM.CreateField("SeClaimMessageTreatments", "PreAssessmentPlannedRecord_ID");
            }
        }

        [OpusDB(1418, OpusAppVer.Opus60, 1418, OPUS.Main.OpusBuild.General)]
        public void Update1418()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeReferencePriceList", "AlternateTreatment"))
            {
                DM.CreateField("SeReferencePriceList", "AlternateTreatment");
            }
        }

        [OpusDB(1420, OpusAppVer.Opus60, 1420, OPUS.Main.OpusBuild.General)]
        public void Update1420()
        {
            DM.CreateSP("SelectPriceListViewByPriceListID");
        }

        [OpusDB(1421, OpusAppVer.Opus60, 1421,OPUS.Main.OpusBuild.General)]
        public void Update1421()
        {
            // ClaimID becomes varchar with length 50 before the conversion runs, so the conversion
            // sees the column in its new type.
            DM.UpdateField("SeClaimMessage", "ClaimID", FieldType.opVarchar, 50, true);
            DM.RunConvert("Convert6043_InsuranceListSe");
        }

        [OpusDB(1423, OpusAppVer.Opus60, 1423, OPUS.Main.OpusBuild.General)]
        public void Update1423()
        {
            // err and errmsg are passed by ref to every scalar call below and receive its error
            // details.
            int err = 0;
            string errmsg = "";
            // The predefined Setting entry 212 is marked before any of the RegSetting inserts
            // below that use the same id 212.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 212, true);
            // The cast to int? accepts a boxed int or null. val stays null when the query yields
            // null, and the branch below treats that the same as 1.
            int? val = (int?)MSSQLDM.ExecuteSQLScalar("Select Cast(SettingValue as int) from RegSetting where Setting_ID = 27", ref err, ref errmsg);
            bool? TestSystem = (bool?)MSSQLDM.ExecuteSQLScalar("Select TestSystem from application", ref err, ref errmsg);
            // There are four branches with one INSERT each. A val of 1 or null picks the first
            // pair and any other value picks the second; within a pair, TestSystem false or null
            // picks the first address and true picks the second. For example, val 2 with
            // TestSystem true runs the last insert. The explicit null tests are needed because a
            // lifted comparison such as val == 1 is false when val is null.
            if (val == 1 || val == null)
            {
                if (TestSystem == false || TestSystem == null)
                {
                    MSSQLDM.ExecuteSQL("INSERT INTO [RegSetting]([Setting_ID], [SettingValue])VALUES(212,'https://ws.forsakringskassan.se/ws')");
                }
                else
                {
                    MSSQLDM.ExecuteSQL("INSERT INTO [RegSetting]([Setting_ID], [SettingValue])VALUES(212,'https://wssat.forsakringskassan.se:8026/ws')");
                }
            }
            else
            {
                if (TestSystem == false || TestSystem == null)
                {
                    MSSQLDM.ExecuteSQL("INSERT INTO [RegSetting]([Setting_ID], [SettingValue])VALUES(212,'https://ws.forsakringskassan.sjunet.org/ws')");
                }
                else
                {
                    MSSQLDM.ExecuteSQL("INSERT INTO [RegSetting]([Setting_ID], [SettingValue])VALUES(212,'https://wssat.forsakringskassan.sjunet.org:8024/ws')");
                }
            }
        }

        [OpusDB(1424, OpusAppVer.Opus60, 1424, OPUS.Main.OpusBuild.General)]
        public void Update1424()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeFKResponseMessage", "SeFKResponseMessageID"))
            {
                DM.CreateField("SeFKResponseMessage", "SeFKResponseMessageID");
            }
        }

        [OpusDB(1426, OpusAppVer.Opus60, 1426, OPUS.Main.OpusBuild.General)]
        public void Update1426()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB(1428, OpusAppVer.Opus60, 1428, OPUS.Main.OpusBuild.General)]
        public void Update1428()
        {
            DM.CreateTable("ExaminationForm");
        }
        
        [OpusDB(1429, OpusAppVer.Opus60, 1429, OPUS.Main.OpusBuild.General)]
        public void Update1429()
        {
            int err = 0;
            string errmsg = "";
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 212, true);
            // Repeats the two reads from Update1423, and the branch below tests val in the same
            // way.
            int? val = (int?)MSSQLDM.ExecuteSQLScalar("Select Cast(SettingValue as int) from RegSetting where Setting_ID = 27", ref err, ref errmsg);
            bool? TestSystem = (bool?)MSSQLDM.ExecuteSQLScalar("Select TestSystem from application", ref err, ref errmsg);
            if (val == 1 || val == null)
            {
                // When val is 1 or null, a Supply built with the database culture runs the
                // planned/completed special update for SE only; any other value skips it.
                // LoginInfo is copied from MSSQLDM so that Supply works under the same database
                // login.
                Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
                sup.LoginInfo = MSSQLDM.LoginInfo;
                sup.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.OnlySE);
            }
        }

        [OpusDB(1431, OpusAppVer.Opus60, 1431, OPUS.Main.OpusBuild.General)]
        public void Update1431()
        {
            // The index is dropped before TakstID is changed to varchar(10) and is rebuilt
            // afterward. SQL Server will not alter a column that an index depends on, so if this
            // index covers TakstID the change could not run while the index was in place.
            DM.DeleteIndex("Journal", "IX_Journal_Large_8_A");
            DM.UpdateField("Journal", "TakstID", FieldType.opVarchar, 10);
            DM.CreateIndex("Journal", "IX_Journal_Large_8_A");
        }

        [OpusDB(1432, OpusAppVer.Opus60, 1432, OPUS.Main.OpusBuild.General)]
        public void Update1432()
        {
            // Guarded column addition, so a repeat run leaves the table unchanged.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseMessage"))
            {
                DM.CreateField("SeClaimMessage", "FKResponseMessage");
            }
        }

        [OpusDB(1434, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General)]
        public void Update1434()
        {
            // Recreates the employee procedures together, so the select, list, insert and update
            // procedures are rebuilt in one step.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB(1435, OpusAppVer.Opus60, 1435, OPUS.Main.OpusBuild.General)]
        public void Update1435()
        {
            // Both tables are created without an existence check.
            DM.CreateTable("SePreDefDentalContract");
            DM.CreateTable("SePreDefDentalContractDiagnosis");
        }


        [OpusDB(1439, OpusAppVer.Opus60, 1439, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update1439()
        {
            DM.RunConvert("Convert6362_RefHonToTechnicianAmount");
        }

        [OpusDB(1441, OpusAppVer.Opus60, 1441, OPUS.Main.OpusBuild.General)]
        public void Update1441()
        {
            // Adds a Journal index and sets ClaimID to varchar(50) again, this time without the
            // trailing true argument used in Update1421.
            DM.CreateIndex("Journal", "IX_Journal_BehDato");
            DM.UpdateField("SeClaimMessage", "ClaimID", FieldType.opVarchar, 50);
        }

        [OpusDB(1442, OpusAppVer.Opus60, 1442, OPUS.Main.OpusBuild.General)]
        public void Update1442()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "OpusClaimAmountResult"))
            {
                DM.CreateField("SeClaimMessage", "OpusClaimAmountResult");
            }
        }

        [OpusDB(1443, OpusAppVer.Opus60, 1443, OPUS.Main.OpusBuild.General)]
        public void Update1443()
        {
            // Runs a named conversion; its work is defined by DM, not here.
            DM.RunConvert("Convert6365_ReOrgClaimAmountResults");
        }

        [OpusDB(1444, OpusAppVer.Opus60, 1444, OPUS.Main.OpusBuild.General)]
        public void Update1444()
        {
            // The key named after the GUID column is dropped only when present. A primary key is
            // then created only when no key named after the ID column exists, so running the step
            // again changes nothing.
            if(DM.ObjectExist(ObjectType.PrimaryKey, "SeFKResponseMessage", "PK_SeFKResponseMessage_SeFKResponseMessageGUID"))
            {
                DM.DeletePrimaryKey("SeFKResponseMessage", "PK_SeFKResponseMessage_SeFKResponseMessageGUID");
            }

            if(!DM.ObjectExist(ObjectType.PrimaryKey, "SeFKResponseMessage", "PK_SeFKResponseMessage_SEFKResponseMessageID"))
            {
                DM.CreatePrimaryKey("SeFKResponseMessage");
            }
        }
        
        [OpusDB(1446, OpusAppVer.Opus60, 1446, OPUS.Main.OpusBuild.General)]
        public void Update1446()
        {
            // Recreates twelve stored procedures: an insert and an update procedure for each of
            // six entities, namely patient, employee, enterprise, business, guardian and customer.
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

        [OpusDB(1447, OpusAppVer.Opus60, 1447, OPUS.Main.OpusBuild.General)]
        public void Update1447()
        {
            DM.RunConvert("Convert6375_Update0AmountPaymentResponse");
        }

        [OpusDB(1448, OpusAppVer.Opus60, 1448, OPUS.Main.OpusBuild.General)]
        public void Update1448()
        {
            // Marks predefined PermissionEntity entry 99.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"] , 99 , true);
        }

        [OpusDB(1449, OpusAppVer.Opus60, 1449, OPUS.Main.OpusBuild.General)]
        public void Update1449()
        {
            int err = 0;
            string errmsg = "";
            // Every non-null VAT_ID on price is cleared first, so no price row still points at a
            // VAT row when the next statement deletes all of them. ExecuteSQLScalar is used for
            // statements that return no rows, and its result is discarded.
            MSSQLDM.ExecuteSQLScalar("Update price set VAT_ID = null " +
            " WHERE NOT VAT_ID is NULL", ref err, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("Delete from VAT ", ref err, ref errmsg);
            // Three VAT rows with values 22, 17 and 8 are inserted in that order. The inserts give
            // no id column, so any ids come from the table itself.
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]" + 
            "   ([VATName] ,[VATValue])" + 
            " VALUES ('ALV 22',22)", ref err, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]" + 
            "   ([VATName] ,[VATValue])" +
            " VALUES ('ALV 17',17)", ref err, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("INSERT INTO [VAT]" + 
            "   ([VATName] ,[VATValue])" + 
            " VALUES ('ALV 8',8)", ref err, ref errmsg);
        }

        [OpusDB(1451, OpusAppVer.Opus60, 1451, OPUS.Main.OpusBuild.General)]
        public void Update1451()
        {
            // Adds one index on CustomerActor and one on SeClaimMessage.
            DM.CreateIndex("CustomerActor", "IX_CustomerActor_CustomerNo");
            DM.CreateIndex("SeClaimMessage", "IX_SeClaimMessage_ClaimID");
        }

        [OpusDB(1453, OpusAppVer.Opus60, 1453, OPUS.Main.OpusBuild.General)]
        public void Update1453()
        {
            // Marks PermissionEntity entries 101 and then 100.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 101, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 100, true);
        }

        [OpusDB(1454, OpusAppVer.Opus60, 1454, OPUS.Main.OpusBuild.General)]
        public void Update1454()
        {
            // The column is added, if missing, before the conversion runs, so the conversion has
            // InsuranceList_GUID to work with.
            if(!DM.ObjectExist(ObjectType.Column , "Journal" , "InsuranceList_GUID"))
            {
                DM.CreateField("Journal" , "InsuranceList_GUID");
            }
            DM.RunConvert("Convert6380_InsuranceList_GUID");
        }

        [OpusDB(1455, OpusAppVer.Opus60, 1455, OPUS.Main.OpusBuild.General)]
        public void Update1455()
        {
            // Runs only when StartDBVer is greater than 60000. A database whose start version is
            // exactly 60000 skips the SE-only special update. Supply gets the database culture and
            // the MSSQLDM login, as in Update1429.
            if (DM.DB.StartDBVer > 60000)
            {
                Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
                sup.LoginInfo = MSSQLDM.LoginInfo;
                sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.OnlySE);
            }
        }

        [OpusDB(1457, OpusAppVer.Opus60, 1457, OPUS.Main.OpusBuild.General)]
        public void Update1457()
        {
            // Three independent guarded additions to Abonnement; each column is added only when it
            // is missing.
            if(!DM.ObjectExist(ObjectType.Column , "Abonnement" , "FaktDato3"))
            {
                DM.CreateField("Abonnement" , "FaktDato3");
            }

            if(!DM.ObjectExist(ObjectType.Column , "Abonnement" , "InsuranceSystem"))
            {
                DM.CreateField("Abonnement" , "InsuranceSystem");
            }

            if(!DM.ObjectExist(ObjectType.Column , "Abonnement" , "Contract_ID"))
            {
                DM.CreateField("Abonnement" , "Contract_ID");
            }
        }

        [OpusDB(1458, OpusAppVer.Opus60, 1458, OPUS.Main.OpusBuild.General)]
        public void Update1458()
        {
            // Both columns are added, if missing, before the view and the two procedures are
            // recreated, so definitions that select them can be built.
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "FreePrescriptionCardDateEnd"))
            {
                DM.CreateField("SePatientActor", "FreePrescriptionCardDateEnd");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "GreenCard"))
            {
                DM.CreateField("SePatientActor", "GreenCard");
            }
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");
        }

        [OpusDB(1460, OpusAppVer.Opus60, 1460, OPUS.Main.OpusBuild.General)]
        public void Update1460()
        {
            int err = 0;
            string errmsg = "";
            // CustomerID on CAT becomes varchar(10).
            DM.UpdateField("CAT", "CustomerID", FieldType.opVarchar, 10);

            // Each export table is dropped and created fresh only when it holds no rows, so
            // existing data is kept: a count of 3 leaves the table as it is. If the scalar call
            // yields null, val == 0 is false and the table is also left alone. val is reused for
            // all three counts.
            int? val = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from EcoExport", ref err, ref errmsg);
            if (val == 0)
            {
                MSSQLDM.ExecuteSQL("Drop Table EcoExport");
                DM.CreateTable("EcoExport");
            }
            val = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from EcoExportItem", ref err, ref errmsg);
            if (val == 0)
            {
                MSSQLDM.ExecuteSQL("Drop Table EcoExportItem");
                DM.CreateTable("EcoExportItem");
            }
            val = (int?)MSSQLDM.ExecuteSQLScalar("Select count(*) from NExport", ref err, ref errmsg);
            if (val == 0)
            {
                MSSQLDM.ExecuteSQL("Drop Table NExport");
                DM.CreateTable("NExport");
            }
        }

        [OpusDB(1461, OpusAppVer.Opus60, 1461, OPUS.Main.OpusBuild.General)]
        public void Update1461()
        {
            // The message table is created only when missing. Three columns are then added and six
            // removed, each behind its own check, so parts already done are skipped on a repeat
            // run. Business_ID is added before BusinessID is removed.
            if (!DM.ObjectExist(ObjectType.Table, "SeDentalCareContractMessage", "SeDentalCareContractMessage"))
            {
                DM.CreateTable("SeDentalCareContractMessage");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "CreationType"))
            {
                DM.CreateField("SeDentalCareContract", "CreationType");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "ClinicID"))
            {
                DM.CreateField("SeDentalCareContract", "ClinicID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContract", "Business_ID"))
            {
                DM.CreateField("SeDentalCareContract", "Business_ID");
            }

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
            
            // With the columns settled, DentalCareContractID is set to int and ProviderName to
            // varchar(100), both with the trailing true flag. Unlike the steps above, these two
            // calls have no existence check.
            DM.UpdateField("SeDentalCareContract", "DentalCareContractID", FieldType.opInt, true);
            DM.UpdateField("SeDentalCareContract", "ProviderName", FieldType.opVarchar, 100, true);
        }

        [OpusDB(1463, OpusAppVer.Opus60, 1463, OPUS.Main.OpusBuild.General)]
        public void Update1463()
        {
            int err = 0;
            string errmsg = "";
            // Each statement matches rows by ColourCode and sets the name and print text to that
            // same code. A code that is not present matches no rows, which SQL does not treat as
            // an error.
            MSSQLDM.ExecuteSQLScalar("Update TreatmentColour SET" + 
            " ColourName = 'B2', PrintOutText = 'B2' WHERE ColourCode = 'B2'", 
            ref err, ref errmsg);
            MSSQLDM.ExecuteSQLScalar("Update TreatmentColour SET" + 
            " ColourName = 'B3', PrintOutText = 'B3' WHERE ColourCode = 'B3'", 
            ref err, ref errmsg);
        }

        [OpusDB(1464, OpusAppVer.Opus60, 1464, OPUS.Main.OpusBuild.General)]
        public void Update1464()
        {
            // Two guarded additions to the message table created in Update1461; each column is
            // added only when it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "ATBDemandAmount"))
            {
                DM.CreateField("SeDentalCareContractMessage", "ATBDemandAmount");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "Treated"))
            {
                DM.CreateField("SeDentalCareContractMessage", "Treated");
            }
        }
        [OpusDB(1466, OpusAppVer.Opus60, 1466, OPUS.Main.OpusBuild.General)]
        public void Update1466()
        {
            // Each listed id from 52 to 102 is applied to TreatmentCode and then to ItemCode, so
            // both predefined tables receive the same ids in step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 52, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 52, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 63, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 63, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 64, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 64, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 75, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 75, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 82, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 82, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 83, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 83, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 84, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 84, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 85, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 85, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 88, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 88, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 99, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 99, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 100, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 100, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 101, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 101, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 102, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 102, true);
        }
    }
}
