/*
 * Holds numbered database update steps, 1235 through 1316 with gaps, as methods of the partial
 * OpusUpdate class. Every method carries an OpusDB attribute whose first and third arguments
 * repeat the number in its name. OpusBuild.General is the build in most attributes and
 * OpusBuild.Finland in 1310 and 1314. Most bodies only pass table, field, index, view,
 * stored-procedure, conversion or predefined-value names to DM, while 1265, 1266 and 1292 also
 * send literal T-SQL through MSSQLDM.ExecuteSQL. Calls inside a method run top to bottom, and
 * several methods rely on that order. Methods 1302, 1292, 1291, 1271, 1261 and 1258 are placed
 * after 1316 in the file.
 */
using System;
using OPUS.Main;


namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Priority on lnkTreatmentList and Priority on lnkPlannerResource get the same UpdateField
        /// arguments (opDecimal, 9, 4, false), so the two columns stay alike.
        /// </summary>
        [OpusDB(1235, OpusAppVer.Opus60, 1235, OPUS.Main.OpusBuild.General)]
        public void Update1235()
        {
            DM.UpdateField("lnkTreatmentList", "Priority", FieldType.opDecimal, 9, 4, false);

            // The index whose name includes Priority is dropped before the column change and built
            // again right after it. SQL Server refuses to alter a column that an index depends on,
            // so without this drop the following UpdateField would fail on a database that has the
            // index.
            DM.DeleteIndex("lnkPlannerResource", "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");
            DM.UpdateField("lnkPlannerResource", "Priority", FieldType.opDecimal, 9, 4, false);
            DM.CreateIndex("lnkPlannerResource", "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority");
        }

        /// <summary>
        /// EmployeeSimple is created and views are refreshed before EmployeeActor.EmployeeID is
        /// deleted. The two employee select procedures come last; the same names are passed again
        /// in 1251, 1252, 1315 and 1316.
        /// </summary>
        [OpusDB(1236, OpusAppVer.Opus60, 1236, OPUS.Main.OpusBuild.General)]
        public void Update1236()
        {
            DM.CreateView("EmployeeSimple");
            DM.RefreshViews();
            DM.DeleteField("EmployeeActor", "EmployeeID");

            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
        }

        /// <summary>
        /// Only the ActorGroup insert and update procedure names are passed; no table or field
        /// changes in this step.
        /// </summary>
        [OpusDB(1237, OpusAppVer.Opus60, 1237, OPUS.Main.OpusBuild.General)]
        public void Update1237()
        {
            DM.CreateSP("InsertActorGroup");
            DM.CreateSP("UpdateActorGroup");
        }

        /// <summary>
        /// SelectTodayList is also passed to CreateSP in 1254, 1255, 1268 and 1275, so a change to
        /// how this name is handled should be checked against all five steps.
        /// </summary>
        [OpusDB(1238, OpusAppVer.Opus60, 1238, OPUS.Main.OpusBuild.General)]
        public void Update1238()
        {
            DM.CreateSP("SelectTodayList");
        }

        /// <summary>
        /// The Notes field is added to UseOfMedicament before the three procedure names in this
        /// step are passed.
        /// </summary>
        [OpusDB(1239, OpusAppVer.Opus60, 1239, OPUS.Main.OpusBuild.General)]
        public void Update1239()
        {
            DM.CreateField("UseOfMedicament", "Notes");

            DM.CreateSP("SelectHealthFullByPatientID");
            DM.CreateSP("UpdateUseOfMedicament");
            DM.CreateSP("InsertUseOfMedicament");
        }

        /// <summary>
        /// SelectMaterialBondingColor is passed again in 1293.
        /// </summary>
        [OpusDB(1241, OpusAppVer.Opus60, 1241, OPUS.Main.OpusBuild.General)]
        public void Update1241()
        {
            DM.CreateSP("SelectMaterialBondingColor");
        }

        [OpusDB(1242, OpusAppVer.Opus60, 1242, OPUS.Main.OpusBuild.General)]
        public void Update1242()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }

        /// <summary>
        /// DisplayedPersonalNo goes through DeleteField and then CreateField instead of
        /// UpdateField, and RefreshViews runs only after both column calls have finished.
        /// </summary>
        [OpusDB(1243, OpusAppVer.Opus60, 1243, OPUS.Main.OpusBuild.General)]
        public void Update1243()
        {
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");
            DM.RefreshViews();
        }

        /// <summary>
        /// Three index names, two on BookingObject and one on Phone; no other object is touched.
        /// </summary>
        [OpusDB(1245, OpusAppVer.Opus60, 1245, OPUS.Main.OpusBuild.General)]
        public void Update1245()
        {
            DM.CreateIndex("BookingObject", "IX_BookingObject_Start");
            DM.CreateIndex("BookingObject", "IX_BookingObject_End");
            DM.CreateIndex("Phone", "IX_Phone_ActorID_PhoneTypeID");
        }

        /// <summary>
        /// One BookingObject index, the PhoneView view, and SelectGhostBookingDynamic, which is
        /// passed again in 1256, 1262 and 1288.
        /// </summary>
        [OpusDB( 1246, OpusAppVer.Opus60, 1246, OPUS.Main.OpusBuild.General )]
        public void Update1246()
        {
            DM.CreateIndex("BookingObject", "IX_BookingObject_ActorID_Start");
            DM.CreateView("PhoneView");
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        [OpusDB( 1247, OpusAppVer.Opus60, 1247, OPUS.Main.OpusBuild.General )]
        public void Update1247()
        {
            DM.CreateView("AddressView");
        }

        /// <summary>
        /// The two BookingModelObject fields are added first, then the BookingModel view, then the
        /// insert and update procedures. This keeps the columns ahead of the names that come after
        /// them.
        /// </summary>
        [OpusDB(1248, OpusAppVer.Opus60, 1248, OPUS.Main.OpusBuild.General)]
        public void Update1248()
        {
            DM.CreateField("BookingModelObject", "SetToBeCalled");
            DM.CreateField("BookingModelObject", "MoveNextRecall");

            DM.CreateView("BookingModel");

            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        /// <summary>
        /// Both calls pass the PermissionEntity entry of DM.DB.PreDefinedDataTables, an id cast
        /// from the Entity enum, and true. The same two entities are passed again in 1298.
        /// </summary>
        [OpusDB(1249, OpusAppVer.Opus60, 1249, OPUS.Main.OpusBuild.General)]
        public void Update1249()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingBrowser, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.GantBrowser, true );
        }

        /// <summary>
        /// Here the Business procedures come before the Business view. 1279 passes the same four
        /// names with the view first, and 1305 and 1313 repeat parts of the set.
        /// </summary>
        [OpusDB(1250, OpusAppVer.Opus60, 1250, OPUS.Main.OpusBuild.General)]
        public void Update1250()
        {
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateView("Business");
        }

        /// <summary>
        /// The by-id, update and insert employee procedures; the same three names are passed again
        /// in 1315.
        /// </summary>
        [OpusDB(1251, OpusAppVer.Opus60, 1251, OPUS.Main.OpusBuild.General)]
        public void Update1251()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        /// <summary>
        /// SelectEmployeeList also appears in 1236 and 1316.
        /// </summary>
        [OpusDB(1252, OpusAppVer.Opus60, 1252, OPUS.Main.OpusBuild.General)]
        public void Update1252()
        {
            DM.CreateSP("SelectEmployeeList");
        }

        [OpusDB(1253, OpusAppVer.Opus60, 1253, OPUS.Main.OpusBuild.General)]
        public void Update1253()
        {
            DM.CreateSP("SelectWorkDayList");
        }

        /// <summary>
        /// This step and the next one both pass only SelectTodayList.
        /// </summary>
        [OpusDB(1254, OpusAppVer.Opus60, 1254, OPUS.Main.OpusBuild.General)]
        public void Update1254()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB( 1255, OpusAppVer.Opus60, 1255, OPUS.Main.OpusBuild.General )]
        public void Update1255()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB( 1256, OpusAppVer.Opus60, 1256, OPUS.Main.OpusBuild.General )]
        public void Update1256()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }
        
        [OpusDB( 1257, OpusAppVer.Opus60, 1257, OPUS.Main.OpusBuild.General )]
        public void Update1257()
        {
            DM.CreateSP( "UpdatePatient" );
            DM.CreateSP( "InsertPatient" );
        }
        

        /// <summary>
        /// Only DeletePriceListView is passed here.
        /// </summary>
        [OpusDB(1259, OpusAppVer.Opus60, 1259, OPUS.Main.OpusBuild.General)]
        public void Update1259()
        {
            DM.CreateSP("DeletePriceListView");
        }

        /// <summary>
        /// RunConvert receives the conversion by name only, and this step makes no schema call.
        /// </summary>
        [OpusDB(1260, OpusAppVer.Opus60, 1260, OPUS.Main.OpusBuild.General)]
        public void Update1260()
        {
            DM.RunConvert("Convert6310SetRespBusinessForPatient");
        }


        [OpusDB( 1262, OpusAppVer.Opus60, 1262, OPUS.Main.OpusBuild.General )]
        public void Update1262()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// The default constraint on Planner.ShowEmployeeResource is deleted before the column is
        /// changed to opTinyInt. SQL Server will not alter a column that a default constraint is
        /// bound to, so swapping these two calls would break the step. The Planner insert and
        /// update procedures follow the column change.
        /// </summary>
        [OpusDB(1263, OpusAppVer.Opus60, 1263, OPUS.Main.OpusBuild.General)]
        public void Update1263()
        {
            DM.DeleteConstraint( ConstraintType.DefaultConstraint, "Planner", "DC_Planner_ShowEmployeeResource" );
            DM.UpdateField("Planner", "ShowEmployeeResource", FieldType.opTinyInt );
            DM.CreateSP("UpdatePlanner");
            DM.CreateSP("InsertPlanner");
        }

        /// <summary>
        /// The Reports entry in PermissionEntityGroup is passed first, then eight BookingReport
        /// entities. BookingReportPatientCallCheck is passed again in 1267, and four of the others
        /// in 1272 and 1273.
        /// </summary>
        [OpusDB( 1264, OpusAppVer.Opus60, 1264, OPUS.Main.OpusBuild.General )]
        public void Update1264()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.Reports, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportCancelContractCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportDentistCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportDiagnoseStatistic, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientAge, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientCallCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientOnlyOneCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientsDueForFollowUp, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportStatusOK, true );
        }

        /// <summary>
        /// Each statement sets a VAT name from a resource string. Replace doubles every single
        /// quote so the text stays inside the N'...' literal: a text such as it's becomes it''s,
        /// which SQL Server stores as it's. The N prefix keeps the literal Unicode, and VATID is
        /// the VAT enum member cast to int.
        /// </summary>
        [OpusDB(1265, OpusAppVer.Opus60, 1265, OPUS.Main.OpusBuild.General)]
        public void Update1265()
        {
            MSSQLDM.ExecuteSQL(string.Format("update [VAT] set [VATName] = N'{0}' where [VATID] = {1}", Properties.Resources.ResText_Low.Replace("'", "''"), (int)DataAccess.VAT.Low));
            MSSQLDM.ExecuteSQL(string.Format("update [VAT] set [VATName] = N'{0}' where [VATID] = {1}", Properties.Resources.ResText_High.Replace("'", "''"), (int)DataAccess.VAT.High));
        }

        [OpusDB( 1266, OpusAppVer.Opus60, 1266, OPUS.Main.OpusBuild.General )]
        public void Update1266()
        {
            // Two index names are dropped so that neither can block the later column change. Only
            // IX_Journal_EcoExport_ID is created again at the end.
            DM.DeleteIndex("Journal", "EcoExport_ID" );
            DM.DeleteIndex("Journal", "IX_Journal_EcoExport_ID" );
            // DROP CONSTRAINT raises an error when Journal has no constraint named EcoExport_ID.
            // The empty catch discards that error so the remaining statements still run.
            try
            {
                MSSQLDM.ExecuteSQL( "ALTER TABLE Journal DROP CONSTRAINT EcoExport_ID" );
            }
            catch
            {
            }
            // Nulls are set to 0 before the UpdateField call that passes false, so no row holds
            // null when the column is altered. For example, a Journal row with EcoExport_ID null
            // ends with 0, and a row holding 5 keeps 5.
            MSSQLDM.ExecuteSQL( "update journal set Ecoexport_ID = 0 where Ecoexport_ID is null" );
            DM.UpdateField( "Journal", "EcoExport_ID", FieldType.opInt, false );
            // The index is built after the alter, so it is created on the column in its changed
            // form.
            DM.CreateIndex("Journal", "IX_Journal_EcoExport_ID" );
        }

        /// <summary>
        /// Repeats two values from 1264: the Reports group and BookingReportPatientCallCheck.
        /// </summary>
        [OpusDB(1267, OpusAppVer.Opus60, 1267, OPUS.Main.OpusBuild.General)]
        public void Update1267()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.Reports, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientCallCheck, true );
        }

        [OpusDB(1268, OpusAppVer.Opus60, 1268, OPUS.Main.OpusBuild.General)]
        public void Update1268()
        {
            DM.CreateSP("SelectTodayList");
        }
        
        /// <summary>
        /// The Statistics group is passed before its six Statistic entities, the same
        /// group-then-entities order as 1264.
        /// </summary>
        [OpusDB(1269, OpusAppVer.Opus60, 1269, OPUS.Main.OpusBuild.General)]
        public void Update1269()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.Statistics, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticConfirmedNoShowAndLateCancellations, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticEdifactMembers, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticFreeBookabletimeDurationCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticLateCancellationByPlanner, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticNoShowWithoutCancellation, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.StatisticPatientCancelledLateByPhone, true );
        }


        /// <summary>
        /// 1272 and 1273 each pass two BookingReport entities that 1264 already passed.
        /// </summary>
        [OpusDB(1272, OpusAppVer.Opus60, 1272, OPUS.Main.OpusBuild.General)]
        public void Update1272()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportCancelContractCheck, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportDentistCheck, true );
        }

        [OpusDB(1273, OpusAppVer.Opus60, 1273, OPUS.Main.OpusBuild.General)]
        public void Update1273()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportDiagnoseStatistic, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingReportPatientAge, true );
        }

        /// <summary>
        /// A single PermissionEntity value, LetterDesigner.
        /// </summary>
        [OpusDB(1274, OpusAppVer.Opus60, 1274, OPUS.Main.OpusBuild.General)]
        public void Update1274()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.LetterDesigner, true );
        }

        [OpusDB(1275, OpusAppVer.Opus60, 1275, OPUS.Main.OpusBuild.General)]
        public void Update1275()
        {
            DM.CreateSP("SelectTodayList");
        }

        [OpusDB(1276, OpusAppVer.Opus60, 1276, OPUS.Main.OpusBuild.General)]
        public void Update1276()
        {
            DM.CreateSP("SelectBookingDynamicByID");
        }

        /// <summary>
        /// EmailSetting is created here, before 1280 runs a conversion whose name ends in
        /// EmailSetting.
        /// </summary>
        [OpusDB(1277, OpusAppVer.Opus60, 1277, OPUS.Main.OpusBuild.General)]
        public void Update1277()
        {
            DM.CreateTable("EmailSetting");
        }

        /// <summary>
        /// Only index names are passed: six on RegSetting, six on Journal, and one or two on each
        /// of the other tables.
        /// </summary>
        [OpusDB(1278, OpusAppVer.Opus60, 1278, OPUS.Main.OpusBuild.General)]
        public void Update1278()
        {
            DM.CreateIndex( "BookingHistory", "IX_BookingHistory_OldBooking_ID_NewBooking_ID" );
            DM.CreateIndex( "Health", "IX_Health_RegDate_Patient_ID" );

            DM.CreateIndex( "RegSetting", "IX_RegSetting_Setting_ID_RegSettingID_Team_ID" );
            DM.CreateIndex( "RegSetting", "IX_RegSetting_Computer_ID_User_ID_Setting_ID_RegSettingID" );
            DM.CreateIndex( "RegSetting", "IX_RegSetting_Setting_ID_Office_ID_RegSettingID_Room_ID" );
            DM.CreateIndex( "RegSetting", "IX_RegSetting_Business_ID_Employee_ID_Setting_ID_RegSettingID" );
            DM.CreateIndex( "RegSetting", "IX_RegSetting_Setting_ID_Employee_ID_Business_ID_User_ID_Computer_ID" );
            DM.CreateIndex( "RegSetting", "IX_RegSetting_Large_10_A" );

            DM.CreateIndex( "Phone", "IX_Phone_PhoneType_ID_DisplayedNumber_Actor_ID" );
            DM.CreateIndex( "Phone", "IX_Phone_PhoneType_ID_Actor_ID_DisplayedNumber" );

            DM.CreateIndex( "WorkPeriod", "IX_WorkPeriod_Employee_ID_Deleted_ID_Status_PeriodEnd" );

            DM.CreateIndex( "Recall", "IX_Recall_Large_12_A" );

            DM.CreateIndex( "Address", "IX_Address_Actor_ID_PostalCode" );
            DM.CreateIndex( "Address", "IX_Address_Large_12_A" );

            DM.CreateIndex( "MainActor", "IX_MainActor_ActorID_PersonalNo_BirthDate" );
            DM.CreateIndex( "MainActor", "IX_MainActor_ActorID" );

            DM.CreateIndex( "Period", "IX_Period_Large_7_A" );

            DM.CreateIndex( "BookingObject", "IX_BookingObject_Large_15_A" );

            DM.CreateIndex( "Journal", "IX_Journal_PID_Kode_Dato_CodeY" );
            DM.CreateIndex( "Journal", "IX_Journal_Status_PID_RID_Hon" );
            DM.CreateIndex( "Journal", "IX_Journal_Large_8_A" );
            DM.CreateIndex( "Journal", "IX_Journal_Large_12_A" );
            DM.CreateIndex( "Journal", "IX_Journal_Large_14_A" );
            DM.CreateIndex( "Journal", "IX_Journal_Large_14_B" );
        }

        /// <summary>
        /// Same four Business names as 1250, but with the view passed first.
        /// </summary>
        [OpusDB(1279, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.General)]
        public void Update1279()
        {
            DM.CreateView("Business");

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("GetBusinessWithEcoSettings");
        }

        /// <summary>
        /// The conversion runs before EmailSender and EmailSMTPSender are deleted from
        /// BusinessActor, so any data it reads from those columns is still there. Reversing the
        /// order would remove the columns first.
        /// </summary>
        [OpusDB(1280, OpusAppVer.Opus60, 1280, OPUS.Main.OpusBuild.General)]
        public void Update1280()
        {
            DM.RunConvert( "Convert6350BusinessActorToEmailSetting" );
            DM.DeleteField( "BusinessActor", "EmailSender" );
            DM.DeleteField( "BusinessActor", "EmailSMTPSender" );
        }

        /// <summary>
        /// Another WorkPeriod index. It uses a shorter key than the one added in 1278.
        /// </summary>
        [OpusDB(1281, OpusAppVer.Opus60, 1281, OPUS.Main.OpusBuild.General)]
        public void Update1281()
        {
            DM.CreateIndex( "WorkPeriod", "IX_WorkPeriod_Employee_ID_Deleted_ID" );
        }

        /// <summary>
        /// Both link tables are created before the six insert, update and delete procedures for
        /// them, and the two SelectPreblock dynamic procedures come last.
        /// </summary>
        [OpusDB(1283, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General)]
        public void Update1283()
        {
            DM.CreateTable( "lnkPreblockBookingCategory" );
            DM.CreateTable( "lnkPreblockModelBookingCategory" );
            DM.CreateSP( "InsertlnkPreblockModelBookingCategory" );
            DM.CreateSP( "UpdatelnkPreblockModelBookingCategory" );
            DM.CreateSP( "DeletelnkPreblockModelBookingCategory" );
            DM.CreateSP( "InsertlnkPreblockBookingCategory" );
            DM.CreateSP( "UpdatelnkPreblockBookingCategory" );
            DM.CreateSP( "DeletelnkPreblockBookingCategory" );

            DM.CreateSP( "SelectPreblockModelDynamic" );
            DM.CreateSP( "SelectPreblockDynamic" );
        }

        /// <summary>
        /// SelectRecordTextTables is passed here, in 1286, and in the Finland-only step 1314.
        /// </summary>
        [OpusDB( 1284, OpusAppVer.Opus60, 1284, OPUS.Main.OpusBuild.General )]
        public void Update1284()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB(1286, OpusAppVer.Opus60, 1286, OPUS.Main.OpusBuild.General)]
        public void Update1286()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        /// <summary>
        /// The ghost booking select and insert procedures together with InsertBookingHistory.
        /// InsertGhostBooking is passed again in 1298 and 1301.
        /// </summary>
        [OpusDB( 1288, OpusAppVer.Opus60, 1288, OPUS.Main.OpusBuild.General )]
        public void Update1288()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
            DM.CreateSP("InsertBookingHistory");
            DM.CreateSP("InsertGhostBooking");
        }

        /// <summary>
        /// Empty-slot selects for working hours and resources; 1290 adds the employee one.
        /// </summary>
        [OpusDB( 1289, OpusAppVer.Opus60, 1289, OPUS.Main.OpusBuild.General )]
        public void Update1289()
        {
            DM.CreateSP("SelectEmptyWorkingHour");
            DM.CreateSP("SelectEmptyResource");
        }

        [OpusDB( 1290, OpusAppVer.Opus60, 1290, OPUS.Main.OpusBuild.General )]
        public void Update1290()
        {
            DM.CreateSP("SelectEmptyEmployee");
        }



        [OpusDB( 1293, OpusAppVer.Opus60, 1293, OPUS.Main.OpusBuild.General )]
        public void Update1293()
        {
            DM.CreateSP("SelectMaterialBondingColor");
        }

        /// <summary>
        /// Each field call is guarded by ObjectExist on a Column, so the step works whether or not
        /// earlier runs already changed these columns. EdifactReceivedEnvelope_ID is deleted only
        /// when present, and TransEvlevan_ID and Exported_ID are added only when absent.
        /// </summary>
        [OpusDB( 1294, OpusAppVer.Opus60, 1294, OPUS.Main.OpusBuild.General )]
        public void Update1294()
        {
            if( DM.ObjectExist( ObjectType.Column, "EcoExportItem", "EdifactReceivedEnvelope_ID" ) )
            {
                DM.DeleteField( "EcoExportItem", "EdifactReceivedEnvelope_ID" );
            }

            if( !DM.ObjectExist( ObjectType.Column, "EcoExportItem", "TransEvlevan_ID" ) )
            {
                DM.CreateField( "EcoExportItem", "TransEvlevan_ID" );
            }

            if( !DM.ObjectExist( ObjectType.Column, "EcoExportItem", "Exported_ID" ) )
            {
                DM.CreateField( "EcoExportItem", "Exported_ID" );
            }
        }

        /// <summary>
        /// Uses the same add-if-missing guard as 1294, this time for EcoExport_ID.
        /// </summary>
        [OpusDB( 1295, OpusAppVer.Opus60, 1295, OPUS.Main.OpusBuild.General )]
        public void Update1295()
        {
            if( !DM.ObjectExist( ObjectType.Column, "EcoExportItem", "EcoExport_ID" ) )
            {
                DM.CreateField( "EcoExportItem", "EcoExport_ID" );
            }
        }

        /// <summary>
        /// TestSystem is added to Application only when ObjectExist reports the column is missing.
        /// </summary>
        [OpusDB( 1296, OpusAppVer.Opus60, 1296, OPUS.Main.OpusBuild.General )]
        public void Update1296()
        {
            if( !DM.ObjectExist( ObjectType.Column, "Application", "TestSystem" ) )
            {
                DM.CreateField( "Application", "TestSystem" );
            }
        }
        /// <summary>
        /// A conversion by name, with no schema calls around it.
        /// </summary>
        [OpusDB( 1297, OpusAppVer.Opus60, 1297, OPUS.Main.OpusBuild.General )]
        public void Update1297()
        {
            DM.RunConvert("Convert6091_SMS");
        }

        /// <summary>
        /// The two permission values from 1249 are passed again, followed by SelectApplication and
        /// InsertGhostBooking.
        /// </summary>
        [OpusDB( 1298, OpusAppVer.Opus60, 1298, OPUS.Main.OpusBuild.General )]
        public void Update1298()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingBrowser, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.GantBrowser, true );

            DM.CreateSP("SelectApplication");
            DM.CreateSP("InsertGhostBooking");
        }

        [OpusDB( 1299, OpusAppVer.Opus60, 1299, OPUS.Main.OpusBuild.General - OPUS.Main.OpusBuild.General)]
        public void Update1299()
        {
            // The PermissionInt foreign keys are dropped before the EmployeeInt and BusinessInt
            // indexes. SQL Server will not drop an index that enforces a key still referenced by a
            // foreign key.
            DM.DeleteForeignKey( "PermissionInt", "FK_PermissionInt_Employee_ID" );
            DM.DeleteForeignKey( "PermissionInt", "FK_PermissionInt_Business_ID" );

            DM.DeleteIndex( "EmployeeInt", "IX_EmployeeInt_EmployeeOPUSID" );
            DM.DeleteIndex( "BusinessInt", "IX_BusinessInt_BusinessOPUSID" );

            DM.CreateForeignKey( "PermissionInt", "FK_PermissionInt_Employee_ID" );
            DM.CreateForeignKey( "PermissionInt", "FK_PermissionInt_Business_ID" );

            DM.CreateIndex( "EmployeeInt", "IX_EmployeeInt_EmployeeOPUSID" );
            DM.CreateIndex( "BusinessInt", "IX_BusinessInt_BusinessOPUSID" );
        }

        [OpusDB( 1301, OpusAppVer.Opus60, 1301, OPUS.Main.OpusBuild.General)]
        public void Update1301()
        {
            DM.CreateSP("InsertGhostBooking");
        }


        /// <summary>
        /// One SMS index, keyed by the SMSID, Type and Status names.
        /// </summary>
        [OpusDB( 1303, OpusAppVer.Opus60, 1303, OPUS.Main.OpusBuild.General)]
        public void Update1303()
        {
            DM.CreateIndex("SMS", "IX_SMS_SMSID_Type_Status");
        }

        [OpusDB( 1304, OpusAppVer.Opus60, 1304, OPUS.Main.OpusBuild.General)]
        public void Update1304()
        {
        }

        /// <summary>
        /// SelectBusinessByID is passed before the Business view is passed again.
        /// </summary>
        [OpusDB( 1305, OpusAppVer.Opus60, 1305, OPUS.Main.OpusBuild.General)]
        public void Update1305()
        {
            DM.CreateSP("SelectBusinessByID");
            DM.CreateView( "Business" );
        }

        /// <summary>
        /// When ColourCode is missing it is created. When it is present, UpdateField sets it to
        /// opVarchar with true. In both cases the step ends with the column present.
        /// </summary>
        [OpusDB( 1306, OpusAppVer.Opus60, 1306, OPUS.Main.OpusBuild.General)]
        public void Update1306()
        {
            if( !DM.ObjectExist( ObjectType.Column, "MaterialItem", "ColourCode" ) )
            {
                DM.CreateField( "MaterialItem", "ColourCode" );
            }
            else
            {
                DM.UpdateField( "MaterialItem", "ColourCode", FieldType.opVarchar, true );
            }
        }

        /// <summary>
        /// The field name is wrapped in square brackets, the T-SQL way to quote an identifier,
        /// because LINENO is a reserved word in SQL Server.
        /// </summary>
        [OpusDB(1307, OpusAppVer.Opus60, 1307, OPUS.Main.OpusBuild.General)]
        public void Update1307()
        {
            DM.CreateField("MaterialItem", "[LineNo]");
        }

        /// <summary>
        /// A single PermissionEntity value, MaterialBrowser.
        /// </summary>
        [OpusDB(1308, OpusAppVer.Opus60, 1308, OPUS.Main.OpusBuild.General)]
        public void Update1308()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.MaterialBrowser, true );
        }

        [OpusDB( 1309, OpusAppVer.Opus60, 1309, OPUS.Main.OpusBuild.General)]
        public void Update1309()
        {
            DM.CreateView("ViewPrices");
        }

        /// <summary>
        /// The build argument is OpusBuild.Finland rather than General, as in 1314, and both
        /// procedure names end in Fi.
        /// </summary>
        [OpusDB(1310, OpusAppVer.Opus60, 1310, OpusBuild.Finland)]
        public void Update1310()
        {
            DM.CreateSP("InsertPatientFi");
            DM.CreateSP("UpdatePatientFi");
        }

        /// <summary>
        /// Five HealthField values; the table entry is looked up under HealthField and each id is
        /// cast from the HealthField enum.
        /// </summary>
        [OpusDB( 1312, OpusAppVer.Opus60, 1312, OPUS.Main.OpusBuild.General)]
        public void Update1312()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.HealthCostumer, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.HealthRecord, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.HealthAllergyPenicillin, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.HealthAbdomen, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["HealthField"], (int)HealthField.HealthBleedingDisorder, true );
        }

        /// <summary>
        /// The Business procedure trio from 1250 and 1279 is passed again, without the view.
        /// </summary>
        [OpusDB( 1313, OpusAppVer.Opus60, 1313, OPUS.Main.OpusBuild.General)]
        public void Update1313()
        {
            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB( 1314, OpusAppVer.Opus60, 1314, OpusBuild.Finland)]
        public void Update1314()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        /// <summary>
        /// The employee trio again, followed in 1316 by SelectEmployeeList.
        /// </summary>
        [OpusDB( 1315, OpusAppVer.Opus60, 1315, OPUS.Main.OpusBuild.General)]
        public void Update1315()
        {
            DM.CreateSP( "SelectEmployeeByID" );
            DM.CreateSP( "InsertEmployee" );
            DM.CreateSP( "UpdateEmployee" );
        }

        [OpusDB( 1316, OpusAppVer.Opus60, 1316, OPUS.Main.OpusBuild.General)]
        public void Update1316()
        {
            DM.CreateSP("SelectEmployeeList");
        }

        /// <summary>
        /// TreatmentCode and ItemCode each get an ExtractionWithCementEmergency value, one call per
        /// table with that table's own enum.
        /// </summary>
        [OpusDB( 1302, OpusAppVer.Opus60, 1302, OPUS.Main.OpusBuild.General)]
        public void Update1302()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ExtractionWithCementEmergency, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ExtractionWithCementEmergency, true );
        }

        [OpusDB( 1292, OpusAppVer.Opus60, 1292, OPUS.Main.OpusBuild.General )]
        public void Update1292()
        {
            // Deletes run from referencing rows down to the code rows: price links first, then
            // booking and list links selected by Treatment_GUID, then the Treatment rows
            // themselves.
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkPriceTreatmentCode WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360" );
            // The IN subquery reads Treatment, so this delete and the next must run before
            // Treatment rows are removed. Run afterwards, the subquery would match nothing and the
            // link rows would stay.
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkBookingTreatment WHERE Treatment_GUID in(SELECT TreatmentGUID FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360)" );
            MSSQLDM.ExecuteSQL( "DELETE FROM lnkTreatmentList WHERE Treatment_GUID in(SELECT TreatmentGUID FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360)" );
            MSSQLDM.ExecuteSQL( "DELETE FROM Treatment WHERE TreatmentCode_ID = 29340 OR TreatmentCode_ID = 29360" );

            // DeletePreDefValue takes the table name as a string, while UpdatePreDefValue takes
            // the DM.DB.PreDefinedDataTables entry.
            DM.DeletePreDefValue( "TreatmentCode", (int)TreatmentCode.ArmBandGrossTilbageDischarged );
            DM.DeletePreDefValue( "ItemCode", (int)ItemCode.ArmBandGrossTilbageDischarged );

            // The code rows are deleted last, once no Treatment row with TreatmentCode_ID 29340 is
            // left.
            MSSQLDM.ExecuteSQL( "DELETE FROM TreatmentCode WHERE TreatmentCodeID = 29340" );
            MSSQLDM.ExecuteSQL( "DELETE FROM ItemCode WHERE ItemCodeID = 29340" );

            DM.DeletePreDefValue( "TreatmentCode", (int)TreatmentCode.UnitSlaskning );
            DM.DeletePreDefValue( "ItemCode", (int)ItemCode.UnitSlaskning );

            MSSQLDM.ExecuteSQL( "DELETE FROM TreatmentCode WHERE TreatmentCodeID = 29360" );
            MSSQLDM.ExecuteSQL( "DELETE FROM ItemCode WHERE ItemCodeID = 29360" );

            // After the removals, three predefined values are updated, each passed for
            // TreatmentCode and then ItemCode.
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ArmBandGrossVoksen, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ArmBandGrossVoksen, true );

            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.FastnotOgRemnotContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.FastnotOgRemnotContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.FastnotOgRemnotOlderDenContention, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.FastnotOgRemnotOlderDenContention, true );
        }

        /// <summary>
        /// 1291, 1271 and 1261 each pass a single value from the Setting table, with the id cast
        /// from the Setting enum.
        /// </summary>
        [OpusDB( 1291, OpusAppVer.Opus60, 1291, OPUS.Main.OpusBuild.General )]
        public void Update1291()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlannerLargePlanner, true );
        }

        [OpusDB(1271, OpusAppVer.Opus60, 1271, OPUS.Main.OpusBuild.General)]
        public void Update1271()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlannerTurnSMSReminderOnOff, true );
        }

        [OpusDB(1261, OpusAppVer.Opus60, 1261, OPUS.Main.OpusBuild.General)]
        public void Update1261()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PlanerTextSendSEJourOK, true );
        }

        /// <summary>
        /// Here ItemCode is passed before TreatmentCode, the reverse of 1302 and 1292, for both
        /// Profylaxe values.
        /// </summary>
        [OpusDB( 1258, OpusAppVer.Opus60, 1258, OPUS.Main.OpusBuild.General )]
        public void Update1258()
        {
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ProfylaxeLessThan30Minutes_54, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ProfylaxeLessThan30Minutes_54, true );
            
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["ItemCode"], (int)ItemCode.ProfylaxeMoreThan30Minutes_62, true );
            DM.UpdatePreDefValue( DM.DB.PreDefinedDataTables["TreatmentCode"], (int)TreatmentCode.ProfylaxeMoreThan30Minutes_62, true );
        }
    }
}
