/*
 * Applies numbered database upgrade steps. Each step is a public parameterless method tagged with
 * an OpusDB attribute whose first and third arguments repeat the number in the method name. Most
 * steps use the DM helper to add or drop tables, columns, indexes, foreign keys and check
 * constraints, to call CreateView, CreateFunction and CreateSP for named objects, and to update
 * rows of predefined tables such as PermissionEntity and Setting. A few steps send raw SQL through
 * MSSQLDM instead. Most schema changes sit behind an ObjectExist test, so a repeated run finds the
 * work done and skips it, while CreateSP, CreateView and CreateFunction calls have no such test.
 * The methods are not declared in numeric order (2124, 2120, 2099, 2088 and 2071 come after 2146),
 * and several steps touch the same objects: 2120 drops what 2079 adds, and 2088 and 2099 branch on
 * the same query.
 */
using System;
using System.Collections;
using System.Linq;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Text;
using OPUS;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Class for updating the database to the newest version.
	/// </summary>
	internal partial class OpusUpdate
	{

        /// <summary>
        /// 2072 
        /// </summary>
        [OpusDB(2072, OpusAppVer.Opus71, 2072, OpusBuild.None)]
        public void Update2072()
        {
            
        }

        /// <summary>
        /// 2073 
        /// </summary>
        [OpusDB(2073, OpusAppVer.Opus71, 2073, OpusBuild.None)]
        public void Update2073()
        {
        
        }


        /// <summary>
        /// 2074 
        /// </summary>
        [OpusDB(2074, OpusAppVer.Opus71, 2074, OpusBuild.None)]
        public void Update2074()
        {
        }

        /// <summary>
        /// 2075 
        /// </summary>
        [OpusDB(2075, OpusAppVer.Opus71, 2075, OpusBuild.None)]
        public void Update2075()
        {
        }

        /// <summary>
        /// 2076 
        /// </summary>
        [OpusDB(2076, OpusAppVer.Opus71, 2076, OpusBuild.None)]
        public void Update2076()
        {
            // For a table, ObjectExist takes the table name in both name positions, as every table
            // check in this file does. The table is created only when it is absent, so running
            // this step again does nothing.
            if (!DM.ObjectExist(ObjectType.Table, "CategoryGroup", "CategoryGroup"))
            {
                DM.CreateTable("CategoryGroup");
            }
            // The link table is checked after CategoryGroup, so when both are missing,
            // CategoryGroup is created first.
            if (!DM.ObjectExist(ObjectType.Table, "lnkActorCategoryGroup", "lnkActorCategoryGroup"))
            {
                DM.CreateTable("lnkActorCategoryGroup");
            }
        }


        /// <summary>
        /// 2077 
        /// </summary>
        [OpusDB(2077, OpusAppVer.Opus71, 2077, OpusBuild.None)]
        public void Update2077()
        {
            // The lambda tests that both the table and the column exist before it calls the
            // two-argument UpdateField, so for a missing table or column it makes no call at all.
            Action<string, string> updateField = delegate(string tablename, string columnname)
            {
                if (DM.ObjectExist(ObjectType.Table, tablename, tablename) && DM.ObjectExist(ObjectType.Column, tablename, columnname))
                {
                    DM.UpdateField(tablename, columnname);
                }
            };

            // The outer test looks only at the column. updateField then also tests the table, so
            // FileName is updated only when both the table and the column exist.
            if (DM.ObjectExist(ObjectType.Column, "FileEcoExport", "FileName"))
            {
                updateField("FileEcoExport", "FileName");
            }
        }

        /// <summary>
        /// 2078 
        /// </summary>
        [OpusDB(2078, OpusAppVer.Opus71, 2078, OpusBuild.None)]
        public void Update2078()
        {
            // The column is added only when missing, which makes the step repeatable.
            if (!DM.ObjectExist(ObjectType.Column, "lnkKlinikPasient", "QueueDate"))
            {
                DM.CreateField("lnkKlinikPasient", "QueueDate");
            }
        }

        /// <summary>
        /// GARTAREL-13530 Implementer PreblockModel
        /// </summary>
        [OpusDB(2079, OpusAppVer.Opus71, 2079, OpusBuild.None)]
        public void Update2079()
        {
            #region PreblockModel
            // The column and its foreign key share one guarded block, with the column added before
            // the key named after it. The key is attempted only when the column is new, so a
            // column that already exists without its key is left as it is.
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "Business_ID"))
            {
                DM.CreateField("PreblockModel", "Business_ID");
                DM.CreateForeignKey("PreblockModel", "FK_PreblockModel_Business_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "User_ID"))
            {
                DM.CreateField("PreblockModel", "User_ID");
                DM.CreateForeignKey("PreblockModel", "FK_PreblockModel_User_ID");
            }
            #endregion PreblockModel

            #region BookingModelObject
            // Same column-then-key pattern. Update2120 drops this key again whenever the column is
            // present.
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "User_ID"))
            {
                DM.CreateField("BookingModelObject", "User_ID");
                DM.CreateForeignKey("BookingModelObject", "FK_BookingModelObject_User_ID");
            }
            #endregion

            #region Obsolete PreblockModel and BookingModelObject
            // The procedure is dropped only if it exists. Update2120 later calls CreateSP for it
            // again.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPreblockModelDynamic", "SelectPreblockModelDynamic"))
            {
                DM.DeleteSP("SelectPreblockModelDynamic");
            }
            #endregion

            #region Make stands alone BookingModel
            // These four calls have no existence test and run every time this step runs.
            // Update2120 repeats the view and all three procedures, and Update2091 repeats
            // SelectBookingModelDynamic.
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelDynamic");
            #endregion
        }

        /// <summary>
        /// GARTAREL-12375 Implementer STORED PROCEDURE InsertSection
        /// </summary>
        [OpusDB(2080, OpusAppVer.Opus71, 2080, OpusBuild.None)]
        public void Update2080()
        {
            // The two functions are created before the four procedures, so any procedure that
            // calls them finds them in place.
            DM.CreateFunction("Encryptstring");
            DM.CreateFunction("Decryptstring");

            DM.CreateSP("InsertHome");
            DM.CreateSP("InsertSection");
            DM.CreateSP("UpdateHome");
            DM.CreateSP("UpdateSection");
        }

        /// <summary>
        /// GARTAREL-13530 Implementer PreblockModel
        /// </summary>
        [OpusDB(2081, OpusAppVer.Opus71, 2081, OpusBuild.None)]
        public void Update2081()
        {
            #region Permission
            // The entity group value is written before the six PermissionEntity values that
            // follow. Each call passes the predefined table and one enum member cast to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.PreblockModel, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel_Save, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel_Delete, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel_Select_select, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel_Select_Template, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PreblockModel_Select_List, true);
            #endregion
        }

        /// <summary>
        /// GARTAREL-12376  Implementer STORED PROCEDURE UpdateSection
        /// </summary>
        [OpusDB(2082, OpusAppVer.Opus71, 2082, OpusBuild.None)]
        public void Update2082()
        {
        }

        /// <summary>
        /// GARTAREL-13329 Synligbarhet i timeplan - forkortelse og logon 
        /// </summary>
        [OpusDB(2083, OpusAppVer.Opus71, 2083, OpusBuild.None)]
        public void Update2083()
        {
            #region SMSReply

            // The column is added only if it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SMSReply", "Employee_ID"))
            {
                DM.CreateField("SMSReply", "Employee_ID");
            }

            #endregion
        }

        /// <summary>
        /// GARTAREL-12431 Ansattekport
        /// </summary>
        [OpusDB(2084, OpusAppVer.Opus71, 2084, OpusBuild.None)]
        public void Update2084()
        {
            #region 
            // Update2088 makes this same CompanyActorReport call in its else branch. When its
            // license test holds, Update2088 deletes this value instead.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CompanyActorReport, true);

            #region BusinessActor - Table;
            // The column is created only when absent. The view and procedures below are recreated
            // after it, so anything in them that reads the column finds it.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "UseCompanySpecificReportTexts"))
            {
                DM.CreateField("BusinessActor", "UseCompanySpecificReportTexts");
            }
            #endregion

            // View first, then the update and insert procedures. None of the three has an
            // existence test.
            DM.CreateView("Business");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertBusiness");
            #endregion
        }

        /// <summary>
        /// GARTAREL-12316 Implementer Preblockmodell i DM
        /// </summary>
        [OpusDB(2085, OpusAppVer.Opus71, 2085, OpusBuild.None)]
        public void Update2085()
        {
            // The setting id is passed as a bare number, not an enum member. Update2101 loops over
            // the ids that start right after it.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 311, true);
        }

        /// <summary>
        /// GARTAREL-12316 Implementer Booking VSO og Action VSO i BookingModell i DM
        /// </summary>
        [OpusDB(2086, OpusAppVer.Opus71, 2086, OpusBuild.None)]
        public void Update2086()
        {
            // A single permission value, written with the same predefined-table call as the other
            // permission steps.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModel_ChangeBookingVSO, true);
        }

        /// <summary>
        /// GARTAREL-13566 Mulighet filtrere på BookingModel.utilityCode
        /// </summary>
        [OpusDB(2087, OpusAppVer.Opus71, 2087, OpusBuild.None)]
        public void Update2087()
        {
            // Update2120 calls CreateSP for this procedure again.
            DM.CreateSP("SelectBookingModelList");
        }



        /// <summary>
        /// 2089 
        /// </summary>
        [OpusDB(2089, OpusAppVer.Opus71, 2089, OpusBuild.None)]
        public void Update2089()
        {
            // Each drop is skipped when the object is already gone, so the table and the four
            // procedures can be missing in any combination.
            if (DM.ObjectExist(ObjectType.Table, "DBConvert", "DBConvert"))
            {
                DM.DeleteTable("DBConvert");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectResourceList", "SelectResourceList"))
            {
                DM.DeleteSP("SelectResourceList");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectBookingDynamicByID", "SelectBookingDynamicByID"))
            {
                DM.DeleteSP("SelectBookingDynamicByID");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertMaterialItem", "InsertMaterialItem"))
            {
                DM.DeleteSP("InsertMaterialItem");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPlannerNoteList", "SelectPlannerNoteList"))
            {
                DM.DeleteSP("SelectPlannerNoteList");
            }
        }

        /// <summary>
        /// 2090 
        /// </summary>
        [OpusDB(2090, OpusAppVer.Opus71, 2090, OpusBuild.None)]
        public void Update2090()
        {

        }

        /// <summary>
        /// 2091 
        /// </summary>
        [OpusDB(2091, OpusAppVer.Opus71, 2091, OpusBuild.None)]
        public void Update2091()
        {

            // This is the same CreateSP call made in Update2079, and Update2120 makes it again.
            DM.CreateSP("SelectBookingModelDynamic");
        }

        /// <summary>
        /// 2092 
        /// </summary>
        [OpusDB(2092, OpusAppVer.Opus71, 2092, OpusBuild.None)]
        public void Update2092()
        {
            // Four BookingModel permission values, each cast from the Entity enum to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModel_SaveAsNew, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModel_EditDoctor, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModel_EditOSS, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModel_EditDuration, true);
        }

        /// <summary>
        /// 2093 
        /// </summary>
        [OpusDB(2093, OpusAppVer.Opus71, 2093, OpusBuild.None)]
        public void Update2093()
        {
            // One unguarded procedure call.
            DM.CreateSP("SelectNewOPUSID");
        }

        /// <summary>
        /// Invoicing/Az office GARTAREL-11282
        /// </summary>
        [OpusDB(2094, OpusAppVer.Opus71, 2094, OpusBuild.None)]
        public void Update2094()
        {
            #region CustomerHistory
            // Each of the three columns has its own existence test, so a database where only some
            // of them exist gets just the missing ones.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RespEmployee_ID"))
            {
                DM.CreateField("CustomerHistory", "RespEmployee_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RespBusiness_ID"))
            {
                DM.CreateField("CustomerHistory", "RespBusiness_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "CompanyName"))
            {
                DM.CreateField("CustomerHistory", "CompanyName");
            }
            #endregion
        }

        /// <summary>
        /// GARTAREL-13612 Forbedring av algoritmen som utføres av «GetFreeWorkPeriods»
        /// </summary>
        [OpusDB(2095, OpusAppVer.Opus71, 2095, OpusBuild.None)]
        public void Update2095()
        {
            #region Stored procedure
            // The procedure is created before the index changes below, with no existence test.
            DM.CreateSP("SearchFreeWorkPeriods");
            #endregion

            #region BookingObject
            // The composite BookingObject index is created only if no index of that name exists.
            if (!DM.ObjectExist(ObjectType.Index, "BookingObject", "IX_BookingObject_ResourceID_Status_Start_BookingID_End"))
            {
                DM.CreateIndex("BookingObject", "IX_BookingObject_ResourceID_Status_Start_BookingID_End");
            }
            #endregion

            #region Period

            // The three single-column Period indexes are dropped before the combined index is
            // created. Each drop is skipped when the index is already gone, and the combined index
            // is created only if absent, so the region can run any number of times.
            if (DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_Employee_ID"))
            {
                DM.DeleteIndex("Period", "IX_TablePeriod_Employee_ID");
            }
            if (DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_PeriodStart"))
            {
                DM.DeleteIndex("Period", "IX_TablePeriod_PeriodStart");
            }
            if (DM.ObjectExist(ObjectType.Index, "Period", "IX_TablePeriod_PeriodEnd"))
            {
                DM.DeleteIndex("Period", "IX_TablePeriod_PeriodEnd");
            }
            if (!DM.ObjectExist(ObjectType.Index, "Period", "IX_Period_EmployeeID_PeriodStart_PeriodEnd_PeriodID_BookingID"))
            {
                DM.CreateIndex("Period", "IX_Period_EmployeeID_PeriodStart_PeriodEnd_PeriodID_BookingID");
            }
            #endregion

            #region WorkPeriod
            // Same pattern for WorkPeriod: four single-column indexes are removed when present,
            // then one combined index is added when missing.
            if (DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Employee_ID"))
            {
                DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_Employee_ID");
            }
            if (DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_Resource_ID"))
            {
                DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_Resource_ID");
            }
            if (DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_PeriodStart"))
            {
                DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_PeriodStart");
            }
            if (DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_PeriodEnd"))
            {
                DM.DeleteIndex("WorkPeriod", "IX_WorkPeriod_PeriodEnd");
            }
            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_WorkPeriod_EmployeeID_PeriodStart_ResourceID_WorkPeriodID_PeriodEnd_Status_BusinessID"))
            {
                DM.CreateIndex("WorkPeriod", "IX_WorkPeriod_EmployeeID_PeriodStart_ResourceID_WorkPeriodID_PeriodEnd_Status_BusinessID");
            }
            #endregion
        }

        /// <summary>
        /// GARTAREL-12406 
        /// </summary>
        [OpusDB(2096, OpusAppVer.Opus71, 2096, OpusBuild.None)]
        public void Update2096()
        {
            // One permission value for saving local booking model lists.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.BookingModelList_LocalListSave, true);
        }

        /// <summary>
        /// GARTAREL-13347 Query-profiling av selectGhostBooking og selectAppointmentEmptyBlockList2 
        /// </summary>
        [OpusDB(2097, OpusAppVer.Opus71, 2097, OpusBuild.None)]
        public void Update2097()
        {
            // Four procedures are dropped and two created in this step. The calls are interleaved,
            // and each one targets a different name.
            DM.DeleteSP("SelectNoOfBookings");
            DM.DeleteSP("SelectAppointmentEmptyBlockList2");
            // Created between the drops, with no existence test.
            DM.CreateSP("SelectHealthFullByPatientID");
            DM.DeleteSP("SelectEmptyBlock");
            DM.DeleteSP("SelectEmptyResource");
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// GARTAREL-13588 Forbedre edsoc eksport i OPUS
        /// </summary>
        [OpusDB(2098, OpusAppVer.Opus71, 2098, OpusBuild.None)]
        public void Update2098()
        {
        }


        /// <summary>
        /// GARTAREL-13654 Filtrere settings henvendt til klinikkveiledning
        /// </summary>
        [OpusDB(2100, OpusAppVer.Opus71, 2100, OpusBuild.None)]
        public void Update2100()
        {
        }

        /// <summary>
        /// GARTAREL-13691 Sikre at alle registreringsinnstillinger fra «Admin» blir eksportert
        /// </summary>
        [OpusDB(2101, OpusAppVer.Opus71, 2101, OpusBuild.None)]
        public void Update2101()
        {
            // Both bounds are inclusive, so i runs 312, 313, … 374: 374 − 312 + 1 = 63 calls, one
            // per Setting id. Update2135 later updates 367, which lies inside this range.
            for (int i = 312; i <= 374; i++)
            {
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], i, true);
            }
        }

        /// <summary>
        /// GARTAREL-13699 PivotEconomy view
        /// </summary>
        [OpusDB(2102, OpusAppVer.Opus71, 2102, OpusBuild.None)]
        public void Update2102()
        {
            // One unguarded view call.
            DM.CreateView("PivotEconomy");
        }

        /// <summary>
        /// GARTAREL-13611 Optimalisere GetWorkperiodList og forbedre datamodellen
        /// </summary>
        [OpusDB(2103, OpusAppVer.Opus71, 2103, OpusBuild.None)]
        public void Update2103()
        {
        }

        /// <summary>
        /// GARTAREL-13698 Flytte tYearUpdate 
        /// </summary>
        [OpusDB(2104, OpusAppVer.Opus71, 2104, OpusBuild.None)]
        public void Update2104()
        {
            // Do nothing
        }
        /// <summary>
        /// GARTAREL-13634 Implementer at rekvisisjoner fra sak til prosjekt og showFreeworkhours 
        /// </summary>
        [OpusDB(2105, OpusAppVer.Opus71, 2105, OpusBuild.None)]
        public void Update2105()
        {
        }

        /// <summary>
        /// GARTAREL-13760 Rette opp i innstillingene for minutt presisjon i free work 
        /// </summary>
        [OpusDB(2106, OpusAppVer.Opus71, 2106, OpusBuild.None)]
        public void Update2106()
        {
            // Raw SQL on Setting. Each statement changes DefaultValue only on the row whose
            // SettingID matches. If no such row exists, the UPDATE affects no rows.
            MSSQLDM.ExecuteSQL("update Setting set DefaultValue = 4 where SettingID = 348");
            MSSQLDM.ExecuteSQL("update Setting set DefaultValue = 1 where SettingID = 349");
        }
        /// <summary>
        /// GARTAREL-13879 Utvide registrering av meldingsmaler 
        /// </summary>
        [OpusDB(2107, OpusAppVer.Opus71, 2107, OpusBuild.None)]
        public void Update2107()
        {
            // This UpdateField overload takes an explicit type and length, unlike the two-argument
            // form used in Update2077. All four columns get opVarchar with length 30.
            DM.UpdateField("SMS", "Receiver", FieldType.opVarchar, 30);
            DM.UpdateField("SMS", "Sender", FieldType.opVarchar, 30);

            DM.UpdateField("SMSReply", "Mobile", FieldType.opVarchar, 30);

            DM.UpdateField("SMSText", "Sender", FieldType.opVarchar, 30);
        }

        /// <summary>
        /// GARTAREL-13910 Endre standard innstillingen for modellen Blokkbooking med 1 time før til blokk i 5 minutter. 
        /// </summary>
        [OpusDB(2108, OpusAppVer.Opus71, 2108, OpusBuild.None)]
        public void Update2108()
        {
            // Same Setting update pattern as Update2085, with a bare numeric id.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 298, true);
        }

        /// <summary>
        /// GARTAREL-13544 Gjenopprette de slettede stored-prosedyrene i databasen og opprette en liste på alle de overflødige spene 
        /// </summary>
        [OpusDB(2118, OpusAppVer.Opus71, 2118, OpusBuild.None)]
        public void Update2118()
        {
            // Two permission values for DM actions, written in one step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DM_Downgrade2111ToEarlierVersions, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DM_RemoveUnusedStoredProcedures, true);
        }

        /// <summary>
        /// GARTAREL-11633 Oppgradere OPUS DIS AW fakturaer til å bruke Refund-koden berføres 
        /// </summary>
        [OpusDB(2119, OpusAppVer.Opus71, 2119, OpusBuild.None)]
        public void Update2119()
        {
            // The WHERE clause requires DiagnosisCode = 5011 while the SET writes 5031. Once the
            // row has been changed, a second run matches nothing, so the step is repeatable.
            StringBuilder sbSQL = new StringBuilder();
            sbSQL.Append("UPDATE Treatment \n");
            sbSQL.Append("SET    DiagnosisCode = 5031 \n");
            sbSQL.Append("WHERE  TreatmentGUID = '85001889-468F-4D60-B858-9DD35B7401AF' \n");
            sbSQL.Append("       AND Insurance2_GUID = '58AF6815-BA0F-48F1-9675-5FD1DB29F9A0' \n");
            sbSQL.Append("       AND Insurance3_GUID = '21219BA2-3F34-4E4D-A6C5-81D12E73234C' \n");
            sbSQL.Append("       AND DiagnosisCode = 5011 ");
            // The builder's text is sent as one statement. Each appended part ends in a newline or
            // space, so the clauses do not run together.
            MSSQLDM.ExecuteSQL(sbSQL.ToString());
        }


        /// <summary>
        /// GARTAREL-12345 Legge til foreningskoden MEG inn som en valg overfor ExternalService
        /// </summary>
        [OpusDB(2121, OpusAppVer.Opus71, 2121, OpusBuild.None)]
        public void Update2121()
        {
            // validFor is turned into text with ToString and spliced into the VALUES list of the
            // first insert.
            int validFor = 31;
            // entityID already holds its single quotes, so it is concatenated straight into the
            // SQL as a literal. It is reassigned further down for the second block.
            string entityID = "'712F6397-C247-48EA-9AC3-74E2DD4888E8'";
            StringBuilder sb = new StringBuilder();
            // The IF NOT EXISTS guard inserts the service row only when no row with this GUID is
            // present, so repeated runs leave the existing row alone.
            sb.AppendLine("IF (NOT EXISTS (SELECT NULL FROM ExternalService WHERE ExternalServiceGUID = " + entityID + "))");
            sb.AppendLine("BEGIN");
            sb.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
            sb.AppendLine("VALUES (" + entityID + ",'CrediCare',0,0," + validFor.ToString() +",'https://portal.credicare.no/USDFService/US.USDF.WebAPIService.USDFService.svc','CrediCare WebSercie')");
            sb.AppendLine("END");
            // Reusing entityID swaps the key used by the second block's guard and insert. The
            // first block's text is already in the builder, so it is unaffected.
            entityID = "'74908D4C-1FF6-44AE-B9F1-E3358CD0F8B4'";
            // Second guarded block, for RegExternalService and keyed by the new entityID. Its
            // ExternalService_GUID is written as a literal equal to the first block's GUID, which
            // links the registration to that service row.
            sb.AppendLine("IF (NOT EXISTS (SELECT NULL FROM RegExternalService WHERE RegExternalServiceGUID = " + entityID + "))");
            sb.AppendLine("BEGIN");
            sb.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL, Active)");
            sb.AppendLine("VALUES (" + entityID + ",'712F6397-C247-48EA-9AC3-74E2DD4888E8',NULL,NULL,NULL,'https://portal.credicare.no/USDFService/US.USDF.WebAPIService.USDFService.svc',1)");
            sb.AppendLine("END");
            // Both guarded inserts reach the server as one SQL text, with the service row's insert
            // first.
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// GARTAREL-12451 Noen systemer og klient hadde dobbeltklikk problemer
        /// </summary>
        [OpusDB(2122, OpusAppVer.Opus71, 2122, OpusBuild.None)]
        public void Update2122()
        {
            #region Application
            // The column is added only when missing.
            if (!DM.ObjectExist(ObjectType.Column, "Application", "DatabaseId"))
            {
                DM.CreateField("Application", "DatabaseId");
            }

            #endregion
        }

        /// <summary>
        /// GARTAREL-13634 Implementer InternetBookingPatientRegistration og showFreeworkhours
        /// </summary>
        [OpusDB(2123, OpusAppVer.Opus71, 2123, OpusBuild.None)]
        public void Update2123()
        {
            // The table is created only if it is absent.
            if (!DM.ObjectExist(ObjectType.Table, "InternetBookingPatientRegistration", "InternetBookingPatientRegistration"))
            {
                DM.CreateTable("InternetBookingPatientRegistration");
            }
        }

        /// <summary>
        /// GARTAREL-12219 Mulighet for forkorting på Ordine
        /// </summary>
        [OpusDB(2125, OpusAppVer.Opus71, 2125, OpusBuild.None)]
        public void Update2125()
        {
        }

        /// <summary>
        /// GARTAREL-13851
        /// </summary>
        [OpusDB(2126, OpusAppVer.Opus71, 2126, OpusBuild.None)]
        public void Update2126()
        {
            // When present, DeviationProp, Deviation and DeviationExport are dropped in that
            // order. Every run of this step therefore discards any rows those tables hold.
            if (DM.ObjectExist(ObjectType.Table, "DeviationProp", "DeviationProp"))
            {
                DM.DeleteTable("DeviationProp");
            }
            if (DM.ObjectExist(ObjectType.Table, "Deviation", "Deviation"))
            {
                DM.DeleteTable("Deviation");
            }
            if (DM.ObjectExist(ObjectType.Table, "DeviationExport", "DeviationExport"))
            {
                DM.DeleteTable("DeviationExport");
            }
            // Creation runs in the reverse order of the drops and has no test, since each table
            // was dropped above if it existed.
            DM.CreateTable("DeviationExport");
            DM.CreateTable("Deviation");
            DM.CreateTable("DeviationProp");
        }
        

        /// <summary>
        /// GARTAREL-13929
        /// </summary>
        [OpusDB(2127, OpusAppVer.Opus71, 2127, OpusBuild.None)]
        public void Update2127()
        {
            // One unguarded procedure call.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// GARTAREL-13789
        /// </summary>
        [OpusDB(2128, OpusAppVer.Opus71, 2128, OpusBuild.None)]
        public void Update2128()
        {
            // The check constraint is dropped only if present and is not recreated in this step.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType"))
            {
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType");
            }
        }

        /// <summary>
        /// GARTAREL-12362 Implementer Web registrerte pasientgrupper 
        /// </summary>
        [OpusDB(2129, OpusAppVer.Opus71, 2129, OpusBuild.None)]
        public void Update2129()
        {
            // Permission value for the web patient registration table created in Update2123.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.InternetBookingPatientRegistration, true);

        }

        /// <summary>
        /// GARTAREL-13804 
        /// </summary>
        [OpusDB(2130, OpusAppVer.Opus71, 2130, OpusBuild.None)]
        public void Update2130()
        {
        }

        /// <summary>
        /// GARTAREL-8305
        /// </summary>
        [OpusDB(2131, OpusAppVer.Opus71, 2131, OpusBuild.None)]
        public void Update2131()
        {
            // The Journal index is created only if no index of that name exists.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "IX_Journal_AnBetID"))
            {
                DM.CreateIndex("Journal", "IX_Journal_AnBetID");
            }
        }

        /// <summary>
        /// GARTAREL-13815
        /// </summary>
        [OpusDB(2132, OpusAppVer.Opus71, 2132, OpusBuild.None)]
        public void Update2132()
        {
        }

        /// <summary>
        /// GARTAREL-13986
        /// </summary>
        [OpusDB(2133, OpusAppVer.Opus71, 2133, OpusBuild.None)]
        public void Update2133()
        {
            // The column is added only when missing.
            if (!DM.ObjectExist(ObjectType.Column, "BehandlingsGruppe", "Priority"))
            {
                DM.CreateField("BehandlingsGruppe", "Priority");
            }
        }

        /// <summary>
        /// GARTAREL-13939
        /// </summary>
        [OpusDB(2134, OpusAppVer.Opus71, 2134, OpusBuild.None)]
        public void Update2134()
        {
            // One unguarded procedure call.
            DM.CreateSP("GetRegSettingGroup");
        }

        /// <summary>
        /// Same Setting pattern as Update2108. Id 367 also falls inside the 312 to 374 range that
        /// Update2101 loops over, so it gets a second update here.
        /// </summary>
        [OpusDB(2135, OpusAppVer.Opus71, 2135, OpusBuild.None)]
        public void Update2135()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 367, true);
        }

        /// <summary>
        /// GARTAREL-14028
        /// </summary>
        [OpusDB(2145, OpusAppVer.Opus71, 2145, OpusBuild.None)]
        public void Update2145()
        {
            // The new User column is added before the constraint work below.
            if (!DM.ObjectExist(ObjectType.Column, "User", "IsOnlineBooking"))
            {
                DM.CreateField("User", "IsOnlineBooking");
            }
            // Both check constraints are dropped, if present, before CanUserJoinGroup and
            // SelectUserList are created. They are added back only at the end, after the function.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "User", "CK_OnlineUserShouldNotHaveLogin"))
            {
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "User", "CK_OnlineUserShouldNotHaveLogin");
            }
            if (DM.ObjectExist(ObjectType.CheckConstraint, "lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup"))
            {
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup");
            }

            DM.CreateFunction("CanUserJoinGroup");
            DM.CreateSP("SelectUserList");
            // Recreated without a test. The guarded drops above leave neither name in place when
            // these calls run.
            DM.CreateCheckConstraint("User", "CK_OnlineUserShouldNotHaveLogin");
            DM.CreateCheckConstraint("lnkUserUserGroup", "CK_PreventNonInteractiveUsersFromJoiningGroup");
        }

        /// <summary>
        /// GARTAREL-14067
        /// </summary>
        [OpusDB(2146, OpusAppVer.Opus71, 2146, OpusBuild.None)]
        public void Update2146()
        {
        }

        /// <summary>
        /// GARTAREL-13836 Implementere «ReimbursementRate»
        /// </summary>
        [OpusDB(2124, OpusAppVer.Opus71, 2124, OpusBuild.None)]
        public void Update2124()
        {
            // The Supply object is built with the database culture from MSSQLDM.LoginInfo and is
            // then given that same LoginInfo before SpecialFunctionUpdateSocialInsurance runs with
            // the Insert option. Update2071 makes the identical three calls.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;
            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert);
        }

        /// <summary>
        /// GARTAREL-13530 Implementer BookingModelList
        /// </summary>
        [OpusDB(2120, OpusAppVer.Opus71, 2120, OpusBuild.None)]
        public void Update2120()
        {
            // Added in Update2079

            #region PreblockModel Drop Unused Fields
            if (DM.ObjectExist(ObjectType.Column, "PreblockModel", "Business_ID"))
            {
                // The foreign key is dropped before its column, because SQL Server will not drop a
                // column that a foreign key constraint still references.
                DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_Business_ID");
                DM.DeleteField("PreblockModel", "Business_ID");
            }
            if (DM.ObjectExist(ObjectType.Column, "PreblockModel", "User_ID"))
            {
                // Same key-then-column order for User_ID. Each pair runs only when its column
                // still exists.
                DM.DeleteForeignKey("PreblockModel", "FK_PreblockModel_User_ID");
                DM.DeleteField("PreblockModel", "User_ID");
            }
            #endregion

            #region BookingModelObject Drop Unused Fields
            // Runs only while the column exists, and drops the key that Update2079 created
            // together with it.
            if (DM.ObjectExist(ObjectType.Column, "BookingModelObject", "User_ID"))
            {
                DM.DeleteForeignKey("BookingModelObject", "FK_BookingModelObject_User_ID");
                DM.DeleteIndex("BookingModelObject", "User_ID");

            }
            #endregion

            #region BookingModelList
            // Each of the four list tables is created only when absent. BookingModelList and
            // PreblockModelList come before their lnk tables.
            if (!DM.ObjectExist(ObjectType.Table, "BookingModelList", "BookingModelList"))
            {
                DM.CreateTable("BookingModelList");
            }
            #endregion

            #region lnkBookingModelList
            if (!DM.ObjectExist(ObjectType.Table, "lnkBookingModelList", "lnkBookingModelList"))
            {
                DM.CreateTable("lnkBookingModelList");
            }
            #endregion
            
            #region PreblockModelList
            if (!DM.ObjectExist(ObjectType.Table, "PreblockModelList", "PreblockModelList"))
            {
                DM.CreateTable("PreblockModelList");
            }
            #endregion
            
            #region lnkPreblockModelList
            if (!DM.ObjectExist(ObjectType.Table, "lnkPreblockModelList", "lnkPreblockModelList"))
            {
                DM.CreateTable("lnkPreblockModelList");
            }
            #endregion

            #region Exceptions from 2079
            // The same unguarded calls as in Update2079, plus SelectPreblockModelDynamic, which
            // Update2079 drops when present, and SelectBookingModelList from Update2087.
            DM.CreateView("BookingModel");
            DM.CreateSP("SelectPreblockModelDynamic");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelList");
            DM.CreateSP("SelectBookingModelDynamic");
            #endregion

            #region PreBlock model log ids
            // Three Setting values, named through the Setting enum instead of bare numbers.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelCopyLogID, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelDeleteLogID, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PreblockModelUpdateLogID, true);
            #endregion
        }

        /// <summary>
        /// GARTAREL-13641 Stammedatavalidering og andre detaljer i tekstmallene for masseutsendelser
        /// </summary>
        [OpusDB(2099, OpusAppVer.Opus71, 2099, OpusBuild.None)]
        public void Update2099()
        {
            // Looks for active businesses with this license id. Below, only whether the result
            // list is empty matters.
            string sql =
                          "SELECT *\n"
                      + "FROM Business\n"
                      + "WHERE BusinessLicenseID = 368499\n"
                      + "    AND ActiveLicense = 1\n";
            ArrayList results = MSSQLDM.ExecuteSQLReader(sql);

            // This is the negation of the test in Update2088, so the cleanup runs unless
            // CurrentBuild has the Build2070 flag and the query found at least one row. Example:
            // flag set but no matching business gives true && false = false, negated to true, so
            // the cleanup runs.
            if (!((ObjDataDBVersion.CurrentBuild & OpusBuild.Build2070) > 0
                   && results.Count > 0))
            {
                // There is no WHERE, so every row gets RID 0 and all rows fall into the RID = 0
                // groups the delete works on.
                string updateRID = "UPDATE rptTekster\n";
                updateRID += "SET    RID = 0\n";
                MSSQLDM.ExecuteSQL(updateRID);

                // Keeps one row per Type. After the reset, Type A rows with ID 5, 7 and 9 form a
                // group with count 3 and MinId 5, so rows 7 and 9 are deleted. A Type B row with
                // ID 4 alone has count 1, fails the HAVING clause, and stays.
                string deleteByRid = "";
                deleteByRid += "DELETE FROM rptTekster \n";
                deleteByRid += "WHERE  ID IN (SELECT ID \n";
                deleteByRid += "              FROM   rptTekster AS reportTexts \n";
                deleteByRid += "                     FULL JOIN (SELECT RID, \n";
                deleteByRid += "                                       type, \n";
                deleteByRid += "                                       COUNT(RID) AS RidRowCount, \n";
                deleteByRid += "                                       MIN(ID)    AS MinId \n";
                deleteByRid += "                                FROM   rptTekster \n";
                deleteByRid += "                                GROUP  BY RID, \n";
                deleteByRid += "                                          type \n";
                deleteByRid += "                                HAVING RID = 0 \n";
                deleteByRid += "                                       AND COUNT(RID) > 1) AS reportTexts2 \n";
                // The join compares Type with =, which is never true for NULL. Rows with a NULL
                // Type never match a group and are not deleted.
                deleteByRid += "                            ON ( reportTexts.RID = reportTexts2.RID \n";
                deleteByRid += "                                 AND reportTexts.Type = reportTexts2.Type ) \n";
                // Rows with no partner in the grouped set come back from the FULL JOIN with a NULL
                // RidRowCount and are dropped by this filter, so a Type that has only one row
                // keeps it.
                deleteByRid += "              WHERE  reportTexts2.RidRowCount > 1 \n";
                deleteByRid += "                     AND ID <> MinId) ";
                MSSQLDM.ExecuteSQL(deleteByRid);
            }
        }

        /// <summary>
        /// GARTAREL-12316 Behandler må ikke få valget relatert til PersonSettings 
        /// </summary>
        [OpusDB(2088, OpusAppVer.Opus71, 2088, OpusBuild.None)]
        public void Update2088()
        {
            // The same license query as in Update2099.
            string sql = "SELECT *\n" 
                         + "FROM Business\n" 
                         + "WHERE BusinessLicenseID = 368499\n" 
                         + "    AND ActiveLicense = 1\n";
            ArrayList results = MSSQLDM.ExecuteSQLReader(sql);
            // The bitwise AND keeps only the Build2070 bit of CurrentBuild and is nonzero only
            // when that flag is set. The delete branch needs both the flag and at least one active
            // business row.
            if((ObjDataDBVersion.CurrentBuild & OpusBuild.Build2070) > 0 && results.Count > 0 )
            {
                // Permission rows are cleared with a raw DELETE before DeletePreDefValue removes
                // the CompanyActorReport entity value.
                MSSQLDM.ExecuteSQL("DELETE FROM Permission WHERE PermissionEntity_ID = 178");
                DM.DeletePreDefValue("PermissionEntity", (int)Entity.CompanyActorReport);
            }
            else 
            {
                // Otherwise the value is written with the same call that Update2084 makes.
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CompanyActorReport, true);
            }

        }

        /// <summary>
        /// 7.1 
        /// </summary>
        [OpusDB(2071, OpusAppVer.Opus71, 2071, OpusBuild.None)]
        public void Update2071()
        {

            // InsuranceRatesNo
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "FraDato"))
            {
                // Each of the four InsuranceRatesNo columns has its own existence test, so only
                // the missing ones are added.
                DM.CreateField("InsuranceRatesNo", "FraDato");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "maksRepetisjoner"))
            {
                DM.CreateField("InsuranceRatesNo", "maksRepetisjoner");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "repetisjonsprosent"))
            {
                DM.CreateField("InsuranceRatesNo", "repetisjonsprosent");
            }
            if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "ugyldigKombinasjon"))
            {
                DM.CreateField("InsuranceRatesNo", "ugyldigKombinasjon");
            }

            // The TKassen column is added only when missing.
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Tenner"))
            {
                DM.CreateField("TKassen", "Tenner");
            }


            // The Supply call runs after the new columns are added and before the Treatment UPDATE
            // below.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;
            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert);

            StringBuilder sbsql = new StringBuilder();

            // Rewrites each Treatment row that has an insurance so that it points at a same-code
            // insurance from one fixed price list.
            sbsql.Append("UPDATE Treatment \n");
            sbsql.Append("SET Insurance_GUID = \n");
            sbsql.Append("(SELECT TOP (1) InsuranceRatesNo.Insurance_GUID \n");
            sbsql.Append("FROM InsuranceRatesNo INNER JOIN \n");
            sbsql.Append("Insurance ON InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID \n");
            // The outer subquery returns a single value. If more than one rate in this price list
            // shares the code, TOP (1) takes the first one found. If none matches,
            // Insurance_GUID is set to NULL.
            sbsql.Append("WHERE (InsuranceRatesNo.PriceList_GUID = 'ddd10e29-9649-421c-8d04-9675613738bd') AND (Insurance.InsuranceCode = \n");
            // The inner query reads the code of the insurance the treatment points at now.
            // Example: the treatment holds insurance X with code C. The inner query returns C, the
            // outer query finds a rate in the fixed price list whose insurance Y also has code C,
            // and Insurance_GUID becomes Y.
            sbsql.Append("(SELECT TOP (1) Insurance_1.InsuranceCode \n");
            sbsql.Append("FROM InsuranceRatesNo AS InsuranceRatesNo_1 INNER JOIN \n");
            sbsql.Append("Insurance AS Insurance_1 ON InsuranceRatesNo_1.Insurance_GUID = Insurance_1.InsuranceGUID \n");
            sbsql.Append("WHERE (InsuranceRatesNo_1.Insurance_GUID = Treatment.Insurance_GUID)))) \n");
            // Rows whose Insurance_GUID is already NULL are not touched.
            sbsql.Append("WHERE (NOT (Insurance_GUID IS NULL))");


            MSSQLDM.ExecuteSQL(sbsql.ToString());
        }
    }
}
