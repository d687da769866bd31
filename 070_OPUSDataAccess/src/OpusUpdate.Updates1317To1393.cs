/*
 * Holds the database upgrade steps numbered 1317 to 1393, one public method per step, each tagged
 * by an OpusDB attribute that carries the step number, the application version and a build flag.
 * All steps use the General flag except Update1318 (Denmark) and Update1370 (Norway). Each step
 * calls the DM helper to create views, stored procedures or tables by name, to add or widen
 * columns, to run named conversions or to refresh predefined rows. A few steps also send raw SQL
 * through MSSQLDM.ExecuteSQL. Many column and table additions check DM.ObjectExist first, so a
 * repeat run skips objects already present. Later steps build on earlier ones: the SeClaimMessage
 * columns added from 1377 on rely on the table created in 1355, and 1391 deletes the GDPR
 * permission entity that 1386 adds.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        #region Application

        /// <summary>
        /// Added Entity PermissionEntity Opplastning (95) and Nedlastning (96)
        /// </summary>
        [OpusDB(1317, OpusAppVer.Opus60, 1317, OPUS.Main.OpusBuild.General)]
        public void Update1317()
        {
            // Looks up the predefined PermissionEntity table by name and refreshes the row keyed
            // by the integer value of Entity.eConfirmation. The next call does the same for
            // eEPJManagement, so both rows are brought up to date in one step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eConfirmation, true);
            // The key is again the enum value cast to int, so the row that gets refreshed depends
            // on how Entity numbers eEPJManagement.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eEPJManagement, true);
        }

        /// <summary>
        /// Changed SFNo field width in Business Actor
        /// </summary>
        [OpusDB(1318, OpusAppVer.Opus60, 1318, OPUS.Main.OpusBuild.Denmark)]
        public void Update1318()
        {
            // Alters the existing BusinessActor.SFNo column to varchar with length 20. The
            // attribute marks this step for the Denmark build.
            DM.UpdateField("BusinessActor", "SFNo", FieldType.opVarchar, 20);
        }

        /// <summary>
        /// Added SPs for TEmployee
        /// </summary>
        [OpusDB(1319, OpusAppVer.Opus60, 1319, OPUS.Main.OpusBuild.General)]
        public void Update1319()
        {
            // Three employee procedures are created by name, one after another: a select by ID
            // first, then insert, then update.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        /// <summary>
        /// Added insert sp for material item
        /// </summary>
        [OpusDB(1320, OpusAppVer.Opus60, 1320, OPUS.Main.OpusBuild.General)]
        public void Update1320()
        {
            // Only the insert procedure for material items is created by this step.
            DM.CreateSP("InsertMaterialItem");
        }

        /// <summary>
        /// Added view for worker
        /// </summary>
        [OpusDB(1321, OpusAppVer.Opus60, 1321, OPUS.Main.OpusBuild.General)]
        public void Update1321()
        {
            // Creates the Worker view by name through the DM helper.
            DM.CreateView("Worker");
        }

        /// <summary>
        /// Changed field NBProp en HealthProp to varchar (4000)
        /// </summary>
        [OpusDB(1322, OpusAppVer.Opus60, 1322, OPUS.Main.OpusBuild.General)]
        public void Update1322()
        {
            // Alters HealthProp.PropNB to varchar with length 4000.
            DM.UpdateField("HealthProp", "PropNB", FieldType.opVarchar, 4000);
        }
        /// <summary>
        /// Added ViewPrices view
        /// </summary>
        [OpusDB(1323, OpusAppVer.Opus60, 1323, OPUS.Main.OpusBuild.General)]
        public void Update1323()
        {
            // ViewPrices is created again by Update1343, together with PriceListWithPriceView.
            DM.CreateView("ViewPrices");
        }

        /// <summary>
        /// ADDED TreatmentView
        /// </summary>
        [OpusDB(1324, OpusAppVer.Opus60, 1324, OPUS.Main.OpusBuild.General)]
        public void Update1324()
        {
            // Creates TreatmentView by name.
            DM.CreateView("TreatmentView");
        }

        /// <summary>
        /// Update PreFix for Setting ID 180
        /// </summary>
        [OpusDB(1325, OpusAppVer.Opus60, 1325, OPUS.Main.OpusBuild.General)]
        public void Update1325()
        {
            // Refreshes the predefined Setting row with key 180. Update1335 to Update1338 repeat
            // the same call for keys 181 to 184, one key per step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 180, true);
        }

        /// <summary>
        /// Added Convert t6036JournalTakstid
        /// </summary>
        [OpusDB(1326, OpusAppVer.Opus60, 1326, OPUS.Main.OpusBuild.General)]
        public void Update1326()
        {
            // Runs the conversion registered under this name. Its effect on the data lives in the
            // conversion itself, not in this method.
            DM.RunConvert("Convert6036JournalTakstid");
        }

        /// <summary>
        /// Added WorkPeriod Get Sps
        /// </summary>
        [OpusDB(1327, OpusAppVer.Opus60, 1327, OPUS.Main.OpusBuild.General)]
        public void Update1327()
        {
            // The list procedure and the dynamic select procedure for work periods are created in
            // the same step.
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateSP("SelectWorkPeriodDynamic");
        }

        /// <summary>
        /// Added SelectEmptyResource
        /// </summary>
        [OpusDB(1328, OpusAppVer.Opus60, 1328, OPUS.Main.OpusBuild.General)]
        public void Update1328()
        {
            // SelectEmptyResource is requested again by Update1331 and Update1348.
            DM.CreateSP("SelectEmptyResource");
        }

        /// <summary>
        /// Added new Journal and TrygdeTakster fields InsuranceSystem
        /// </summary>
        [OpusDB(1329, OpusAppVer.Opus60, 1329, OPUS.Main.OpusBuild.General)]
        public void Update1329()
        {
            // The column is added to Journal only when ObjectExist cannot find it. A second run
            // therefore does not try to add it twice.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "InsuranceSystem"))
                DM.CreateField("Journal", "InsuranceSystem");

            // TrygdeTakster gets the same InsuranceSystem column under the same existence check,
            // independently of the Journal result.
            if (!DM.ObjectExist(ObjectType.Column, "TrygdeTakster", "InsuranceSystem")) 
                DM.CreateField("TrygdeTakster", "InsuranceSystem");
        }

        /// <summary>
        /// Added SelectRecordTextTables
        /// </summary>
        [OpusDB(1330, OpusAppVer.Opus60, 1330, OPUS.Main.OpusBuild.General)]
        public void Update1330()
        {
            // SelectRecordTextTables is created again by Update1332, Update1359 and Update1363.
            DM.CreateSP("SelectRecordTextTables");
        }
        
        /// <summary>
        /// Create View ViewBookingPeriod, SP SelectEmptyBlock, SP SelectEmptyEmployee, SP SelectEmptyResource
        /// </summary>
        [OpusDB(1331, OpusAppVer.Opus60, 1331, OPUS.Main.OpusBuild.General)]
        public void Update1331()
        {
            // The view is created first, then three procedures. SelectEmptyResource also appears
            // in Update1328 and Update1348, and SelectEmptyEmployee in Update1340 and Update1348.
            DM.CreateView("ViewBookingPeriod");
            DM.CreateSP("SelectEmptyEmployee");
            DM.CreateSP("SelectEmptyResource");
            DM.CreateSP("SelectEmptyBlock");
        }
               
        /// <summary>
        /// Added SelectRecordTextTables
        /// </summary>
        [OpusDB(1332, OpusAppVer.Opus60, 1332, OPUS.Main.OpusBuild.General)]
        public void Update1332()
        {
            // Repeats the procedure creation from Update1330 under a new step number.
            DM.CreateSP("SelectRecordTextTables");
        }

        /// <summary>
        /// Added new PriceList field InsuranceSystem
        /// </summary>
        [OpusDB(1333, OpusAppVer.Opus60, 1333, OPUS.Main.OpusBuild.General)]
        public void Update1333()
        {
            // Same guarded pattern as Update1329, now for PriceList.InsuranceSystem.
            if (!DM.ObjectExist(ObjectType.Column, "PriceList", "InsuranceSystem"))
                DM.CreateField("PriceList", "InsuranceSystem");
        }

        /// <summary>
        /// The method body is empty, so running step 1334 changes nothing in the database.
        /// </summary>
        [OpusDB(1334, OpusAppVer.Opus60, 1334, OPUS.Main.OpusBuild.General)]
        public void Update1334()
        {
        }

        /// <summary>
        /// Update PreFix for Setting ID 181
        /// </summary>
        [OpusDB(1335, OpusAppVer.Opus60, 1335, OPUS.Main.OpusBuild.General)]
        public void Update1335()
        {
            // Same call as Update1325, for predefined Setting key 181.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 181, true);
        }

        /// <summary>
        /// Update PreFix for Setting ID 182
        /// </summary>
        [OpusDB(1336, OpusAppVer.Opus60, 1336, OPUS.Main.OpusBuild.General)]
        public void Update1336()
        {
            // Same call as Update1325, for predefined Setting key 182.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 182, true);
        }

        /// <summary>
        /// Update PreFix for Setting ID 183
        /// </summary>
        [OpusDB(1337, OpusAppVer.Opus60, 1337, OPUS.Main.OpusBuild.General)]
        public void Update1337()
        {
            // Same call as Update1325, for predefined Setting key 183.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 183, true);
        }

        /// <summary>
        /// Update PreFix for Setting ID 184
        /// </summary>
        [OpusDB(1338, OpusAppVer.Opus60, 1338, OPUS.Main.OpusBuild.General)]
        public void Update1338()
        {
            // Same call as Update1325, for predefined Setting key 184.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 184, true);
        }

        /// <summary>
        /// Added PermissionEntity TimeControl
        /// </summary>
        [OpusDB(1339, OpusAppVer.Opus60, 1339, OPUS.Main.OpusBuild.General)]
        public void Update1339()
        {
            // Refreshes the PermissionEntity row keyed by Entity.eTimeControl. Update1366
            // refreshes the same row again.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eTimeControl, true);
        }

        /// <summary>
        /// Added SelectEmptyEmployee
        /// </summary>
        [OpusDB(1340, OpusAppVer.Opus60, 1340, OPUS.Main.OpusBuild.General)]
        public void Update1340()
        {
            // SelectEmptyEmployee is requested here and again in Update1348.
            DM.CreateSP("SelectEmptyEmployee");
        }

        /// <summary>
        /// Added SelectBookingByID and DeleteBooking
        /// </summary>
        [OpusDB(1341, OpusAppVer.Opus60, 1341, OPUS.Main.OpusBuild.General)]
        public void Update1341()
        {
            // DeleteBooking is created again by Update1369.
            DM.CreateSP("SelectBookingByID");
            DM.CreateSP("DeleteBooking");
        }

        /// <summary>
        /// Added ActivePrice Field in Price table
        /// Added SP_InsertPriceListView and SP_UpdatePriceListView
        /// </summary>
        [OpusDB(1342, OpusAppVer.Opus60, 1342, OPUS.Main.OpusBuild.General)]
        public void Update1342()
        {
            // Adds Price.ActivePrice with no existence check, then creates the two price-list view
            // procedures.
            DM.CreateField("Price", "ActivePrice");
            // The insert and update procedures follow the field creation. UpdatePriceListView is
            // created again in Update1353.
            DM.CreateSP("InsertPriceListView");
            DM.CreateSP("UpdatePriceListView");
        }

        /// <summary>
        /// Added PriceListWithPriceView, ViewPrices and SelectPriceListViewByPriceListID
        /// </summary>
        [OpusDB(1343, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General)]
        public void Update1343()
        {
            // PriceListWithPriceView comes before ViewPrices and before the procedure that selects
            // by price-list ID.
            DM.CreateView("PriceListWithPriceView");
            DM.CreateView("ViewPrices");
            // SelectPriceListViewByPriceListID is created last in this step, after both views.
            DM.CreateSP("SelectPriceListViewByPriceListID");
        }

        /// <summary>
        /// Added InsuranceSystem fields
        /// </summary>
        [OpusDB(1344, OpusAppVer.Opus60, 1344, OPUS.Main.OpusBuild.General)]
        public void Update1344()
        {
            // Each column in this step is checked and added on its own. If only some already
            // exist, just the missing ones are created.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "RefBel")) 
                DM.CreateField("Journal", "RefBel");

            // TKassen gets four columns here: Rettighet, HPR, DirekteGiro and SluttRegning.
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Rettighet")) 
                DM.CreateField("TKassen", "Rettighet");

            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "HPR")) 
                DM.CreateField("TKassen", "HPR");

            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "DirekteGiro")) 
                DM.CreateField("TKassen", "DirekteGiro");

            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "SluttRegning")) 
                DM.CreateField("TKassen", "SluttRegning");

            // TRefSkjema gets seven columns per suffix, for each suffix from 19 to 24: IDJrDiag,
            // IDJrUtf, Tid, Takst, Hon, Ref and Varighet, which makes 42 columns in all.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag19")) 
                DM.CreateField("TRefSkjema", "IDJrDiag19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf19")) 
                DM.CreateField("TRefSkjema", "IDJrUtf19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid19")) 
                DM.CreateField("TRefSkjema", "Tid19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst19")) 
                DM.CreateField("TRefSkjema", "Takst19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon19")) 
                DM.CreateField("TRefSkjema", "Hon19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref19")) 
                DM.CreateField("TRefSkjema", "Ref19");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet19")) 
                DM.CreateField("TRefSkjema", "Varighet19");

            // Second group of seven, with suffix 20, in the same order as the group with suffix
            // 19.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag20")) 
                DM.CreateField("TRefSkjema", "IDJrDiag20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf20")) 
                DM.CreateField("TRefSkjema", "IDJrUtf20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid20")) 
                DM.CreateField("TRefSkjema", "Tid20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst20")) 
                DM.CreateField("TRefSkjema", "Takst20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon20")) 
                DM.CreateField("TRefSkjema", "Hon20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref20")) 
                DM.CreateField("TRefSkjema", "Ref20");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet20")) 
                DM.CreateField("TRefSkjema", "Varighet20");

            // Third group, with suffix 21.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag21")) 
                DM.CreateField("TRefSkjema", "IDJrDiag21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf21")) 
                DM.CreateField("TRefSkjema", "IDJrUtf21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid21")) 
                DM.CreateField("TRefSkjema", "Tid21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst21")) 
                DM.CreateField("TRefSkjema", "Takst21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon21")) 
                DM.CreateField("TRefSkjema", "Hon21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref21")) 
                DM.CreateField("TRefSkjema", "Ref21");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet21")) 
                DM.CreateField("TRefSkjema", "Varighet21");

            // Fourth group, with suffix 22.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag22")) 
                DM.CreateField("TRefSkjema", "IDJrDiag22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf22")) 
                DM.CreateField("TRefSkjema", "IDJrUtf22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid22")) 
                DM.CreateField("TRefSkjema", "Tid22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst22")) 
                DM.CreateField("TRefSkjema", "Takst22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon22")) 
                DM.CreateField("TRefSkjema", "Hon22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref22")) 
                DM.CreateField("TRefSkjema", "Ref22");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet22")) 
                DM.CreateField("TRefSkjema", "Varighet22");

            // Fifth group, with suffix 23.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag23")) 
                DM.CreateField("TRefSkjema", "IDJrDiag23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf23")) 
                DM.CreateField("TRefSkjema", "IDJrUtf23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid23")) 
                DM.CreateField("TRefSkjema", "Tid23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst23")) 
                DM.CreateField("TRefSkjema", "Takst23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon23")) 
                DM.CreateField("TRefSkjema", "Hon23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref23")) 
                DM.CreateField("TRefSkjema", "Ref23");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet23")) 
                DM.CreateField("TRefSkjema", "Varighet23");

            // Sixth and last group, with suffix 24.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrDiag24")) 
                DM.CreateField("TRefSkjema", "IDJrDiag24");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "IDJrUtf24")) 
                DM.CreateField("TRefSkjema", "IDJrUtf24");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Tid24")) 
                DM.CreateField("TRefSkjema", "Tid24");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Takst24")) 
                DM.CreateField("TRefSkjema", "Takst24");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Hon24")) 
                DM.CreateField("TRefSkjema", "Hon24");

            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Ref24")) 
                DM.CreateField("TRefSkjema", "Ref24");

            // Varighet24 is the final column added, which closes the group with suffix 24.
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet24")) 
                DM.CreateField("TRefSkjema", "Varighet24");
        }

        /// <summary>
        /// Added CreateNewPriceList Sp
        /// </summary>
        [OpusDB(1345, OpusAppVer.Opus60, 1345, OPUS.Main.OpusBuild.General)]
        public void Update1345()
        {
            // CreateNewPriceList is requested again in Update1347.
            DM.CreateSP("CreateNewPriceList");
        }

        /// <summary>
        /// Added SelectNewCustomerNo sp
        /// </summary>
        [OpusDB(1346, OpusAppVer.Opus60, 1346, OPUS.Main.OpusBuild.General)]
        public void Update1346()
        {
            // Creates the procedure that selects a new customer number.
            DM.CreateSP("SelectNewCustomerNo");
        }

        /// <summary>
        /// Added CreateNewPriceList sp
        /// </summary>
        [OpusDB(1347, OpusAppVer.Opus60, 1347, OPUS.Main.OpusBuild.General)]
        public void Update1347()
        {
            // Same procedure name as in Update1345, requested again under step 1347.
            DM.CreateSP("CreateNewPriceList");
        }

        /// <summary>
        /// Added SelectEmptyResource and SelectEmptyEmployee SPs
        /// </summary>
        [OpusDB(1348, OpusAppVer.Opus60, 1348, OPUS.Main.OpusBuild.General)]
        public void Update1348()
        {
            // Both procedures were already requested in earlier steps. Here they are requested
            // once more, the resource one first.
            DM.CreateSP("SelectEmptyResource");
            DM.CreateSP("SelectEmptyEmployee");
        }
        
        /// <summary>
        /// Added ScheduledTask and ScheduledTaskTrigger tables
        /// </summary>
        [OpusDB(1349, OpusAppVer.Opus60, 1349, OPUS.Main.OpusBuild.General)]
        public void Update1349()
        {
            // For table checks, the table name is passed in both name arguments of ObjectExist.
            // Each table is created only when that lookup fails.
            if (!DM.ObjectExist(ObjectType.Table, "ScheduledTask", "ScheduledTask")) DM.CreateTable("ScheduledTask");
            // The trigger table is checked and created independently of ScheduledTask, in the same
            // way.
            if (!DM.ObjectExist(ObjectType.Table, "ScheduledTaskTrigger", "ScheduledTaskTrigger")) DM.CreateTable("ScheduledTaskTrigger");
        }

        /// <summary>
        /// Added InsertRecallSetting and UpdateRecallSetting SPs
        /// </summary>
        [OpusDB(1350, OpusAppVer.Opus60, 1350, OPUS.Main.OpusBuild.General)]
        public void Update1350()
        {
            // The insert and update procedures for recall settings are created together.
            DM.CreateSP("InsertRecallSetting");
            DM.CreateSP("UpdateRecallSetting");
        }

        /// <summary>
        /// Added TreatmentInsuranceView
        /// </summary>
        [OpusDB(1351, OpusAppVer.Opus60, 1351, OPUS.Main.OpusBuild.General)]
        public void Update1351()
        {
            // Update1372 recreates this view together with TreatmentInsuranceView2.
            DM.CreateView("TreatmentInsuranceView");
        }

        /// <summary>
        /// Added TJournal table
        /// </summary>
        [OpusDB(1352, OpusAppVer.Opus60, 1352, OPUS.Main.OpusBuild.General)]
        public void Update1352()
        {
            // Guarded the same way as the ScheduledTask tables, with the table name passed twice.
            if (!DM.ObjectExist(ObjectType.Table, "TJournal", "TJournal")) DM.CreateTable("TJournal");
        }

        /// <summary>
        /// Added SP_Update_PriceView
        /// </summary>
        [OpusDB(1353, OpusAppVer.Opus60, 1353, OPUS.Main.OpusBuild.General)]
        public void Update1353()
        {
            // Requests UpdatePriceListView again, after it was first requested in Update1342.
            DM.CreateSP("UpdatePriceListView");
        }

        /// <summary>
        /// Added EUCertificateNo and PassportNo to Patient-Table
        /// </summary>
        [OpusDB(1354, OpusAppVer.Opus60, 1354, OPUS.Main.OpusBuild.General)]
        public void Update1354()
        {
            //Create new field EUCertificateNo and PassportNo for Patient
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "EUCertificateNo")) DM.CreateField("PatientActor", "EUCertificateNo");
            // PassportNo has its own existence check, so it is added even when EUCertificateNo was
            // already present.
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "PassportNo")) DM.CreateField("PatientActor", "PassportNo");
        }

        /// <summary>
        /// Create tables SeFKPatientActor, SeDentalCareContract, SeDentalCareContractDiagnosis, SeClaimMessage, SeClaimMessageTreatments
        /// </summary>
        [OpusDB(1355, OpusAppVer.Opus60, 1355, OPUS.Main.OpusBuild.General)]
        public void Update1355()
        {
            // The five Se tables are created in this order with no ObjectExist check. Later steps
            // add columns to SeClaimMessage and SeClaimMessageTreatments, so those steps rely on
            // this one having run.
            DM.CreateTable("SeFKPatientActor");
            DM.CreateTable("SeDentalCareContract");
            DM.CreateTable("SeDentalCareContractDiagnosis");
            DM.CreateTable("SeClaimMessage");
            DM.CreateTable("SeClaimMessageTreatments");
        }

        /// <summary>
        /// Update ItemCode and TreatmentCode 103, 104 and 105
        /// </summary>
        [OpusDB(1357, OpusAppVer.Opus60, 1357, OPUS.Main.OpusBuild.General)]
        public void Update1357()
        {
            // Each key from 103 to 105 is refreshed in ItemCode first and then in TreatmentCode,
            // so both predefined tables end up with the same three keys updated.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 103, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 103, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 104, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 104, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 105, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 105, true);
        }

        /// <summary>
        /// Create SeReferencePriceList table
        /// </summary>
        [OpusDB(1358, OpusAppVer.Opus60, 1358, OPUS.Main.OpusBuild.General)]
        public void Update1358()
        {
            // The table is created only when its SeReferencePriceListGUID column is not found. The
            // column lookup stands in for a table lookup.
            if (!DM.ObjectExist(ObjectType.Column, "SeReferencePriceList", "SeReferencePriceListGUID")) DM.CreateTable("SeReferencePriceList");
        }

        /// <summary>
        /// Adds diagnosis code field to treatment table and also recput recordtext view and sp
        /// </summary>
        [OpusDB(1359, OpusAppVer.Opus60, 1359, OPUS.Main.OpusBuild.General)]
        public void Update1359()
        {
            // Both Treatment columns are added under separate checks before the view and procedure
            // are recreated.
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Insurance2_GUID")) DM.CreateField("Treatment", "Insurance2_GUID");
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "DiagnosisCode")) DM.CreateField("Treatment", "DiagnosisCode");

            // RecordTextView is created again here and again in Update1392, and
            // SelectRecordTextTables follows it in this step.
            DM.CreateView("RecordTextView");
            DM.CreateSP("SelectRecordTextTables");
        }

        /// <summary>
        /// Alter BPatient and Patient view
        /// </summary>
        [OpusDB(1360, OpusAppVer.Opus60, 1360, OPUS.Main.OpusBuild.General)]
        public void Update1360()
        {
            // BPatient is created before Patient.
            DM.CreateView("BPatient");
            DM.CreateView("Patient");
        }

        /// <summary>
        /// Added Certificate table
        /// </summary>
        [OpusDB(1361, OpusAppVer.Opus60, 1361, OPUS.Main.OpusBuild.General)]
        public void Update1361()
        {
            // Creates the Certificate table with no existence check.
            DM.CreateTable("Certificate");
        }

        /// <summary>
        /// Added SelectMainDataControlFiller sp.
        /// </summary>
        [OpusDB(1362, OpusAppVer.Opus60, 1362, OPUS.Main.OpusBuild.General)]
        public void Update1362()
        {
            // Creates SelectMainDataControlFiller by name.
            DM.CreateSP("SelectMainDataControlFiller");
        }

        /// <summary>
        /// Added SelectRecordTextTables
        /// </summary>
        [OpusDB(1363, OpusAppVer.Opus60, 1363, OPUS.Main.OpusBuild.General)]
        public void Update1363()
        {
            // SelectRecordTextTables is requested here for the fourth time in this range.
            DM.CreateSP("SelectRecordTextTables");
        }

        /// <summary>
        /// Another step with an empty body; step 1364 changes nothing in the database.
        /// </summary>
        [OpusDB(1364, OpusAppVer.Opus60, 1364, OPUS.Main.OpusBuild.General)]
        public void Update1364()
        {
        }

        /// <summary>
        /// Update PermissionEntity TimeControl and Settings
        /// </summary>
        [OpusDB(1366, OpusAppVer.Opus60, 1366, OPUS.Main.OpusBuild.General)]
        public void Update1366()
        {
            // Refreshes the eTimeControl row a second time, after Update1339, and the eSettings
            // row next to it.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eTimeControl, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eSettings, true);
        }

        /// <summary>
        /// Added TreatmentInsuranceView2
        /// </summary>
        [OpusDB(1367, OpusAppVer.Opus60, 1367, OPUS.Main.OpusBuild.General)]
        public void Update1367()
        {
            // Created here, then recreated in Update1372.
            DM.CreateView("TreatmentInsuranceView2");
        }

        /// <summary>
        /// Compare old type with new type and updates the field if new type in not same as old type.
        /// </summary>
        [OpusDB(1368, OpusAppVer.Opus60, 1368, OPUS.Main.OpusBuild.General)]
        public void Update1368()
        {
            // Reads the stored type code of rptTekster.Tekst as a byte so it can be mapped to a
            // FieldType below.
            byte xtype = DM.GetObjectXType(ObjectType.Column, "rptTekster", "Tekst");

            // If the mapped type is already opNtext, the step does nothing, so a column that is
            // already ntext is left untouched.
            if (DM.GetFieldType(xtype) != FieldType.opNtext)
            {
                // Example: a Tekst column whose code maps to a varchar FieldType fails the check
                // above and is altered to ntext here, with no length argument.
                DM.UpdateField("rptTekster", "Tekst", FieldType.opNtext);
            }
        }

        /// <summary>
        /// Create DeleteBooking
        /// </summary>
        [OpusDB(1369, OpusAppVer.Opus60, 1369, OPUS.Main.OpusBuild.General)]
        public void Update1369()
        {
            // Repeats DeleteBooking from Update1341.
            DM.CreateSP("DeleteBooking");
        }

        /// <summary>
        /// Create UpdateEmployeeInt
        /// </summary>
        [OpusDB(1370, OpusAppVer.Opus60, 1370, OPUS.Main.OpusBuild.Norway)]
        public void Update1370()
        {
            // The attribute marks this step for the Norway build.
            DM.CreateSP("UpdateEmployeeInt");
        }

        /// <summary>
        /// Update TreatmentInsuranceView and TreatmentInsuranceView2
        /// </summary>
        [OpusDB(1372, OpusAppVer.Opus60, 1372, OPUS.Main.OpusBuild.General)]
        public void Update1372()
        {
            // Both treatment insurance views are recreated in one step: the first view before the
            // second.
            DM.CreateView("TreatmentInsuranceView");
            DM.CreateView("TreatmentInsuranceView2");
        }
        
        /// <summary>
        /// Added fields DiagnosisCode and ToothPosition to Journal
        /// </summary>
        [OpusDB(1373, OpusAppVer.Opus60, 1373, OPUS.Main.OpusBuild.General)]
        public void Update1373()
        {
            // DiagnosisCode and ToothPosition are checked separately on Journal.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "DiagnosisCode")) DM.CreateField("Journal", "DiagnosisCode");
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "ToothPosition")) DM.CreateField("Journal", "ToothPosition");
        }

        /// <summary>
        /// Added PersonalIdentityNumber field to User
        /// </summary>
        [OpusDB(1374, OpusAppVer.Opus60, 1374, OPUS.Main.OpusBuild.General)]
        public void Update1374()
        {
            // Adds PersonalIdentityNumber to User only if it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "User", "PersonalIdentityNumber")) DM.CreateField("User", "PersonalIdentityNumber");
        }

        /// <summary>
        /// Added SPs for TUser
        /// </summary>
        [OpusDB(1375, OpusAppVer.Opus60, 1375, OPUS.Main.OpusBuild.General)]
        public void Update1375()
        {
            // Five user procedures are created in sequence: select by ID, insert, select by
            // username, select list and update.
            DM.CreateSP("SelectUserByID");
            DM.CreateSP("InsertUser");
            DM.CreateSP("SelectUserByUsername");
            DM.CreateSP("SelectUserList");
            DM.CreateSP("UpdateUser");
        }

        /// <summary>
        /// Added field TechnicanAmount
        /// </summary>
        [OpusDB(1376, OpusAppVer.Opus60, 1376, OPUS.Main.OpusBuild.General)]
        public void Update1376()
        {
            // The Journal column keeps the spelling TechnicanAmount.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "TechnicanAmount")) DM.CreateField("Journal", "TechnicanAmount");
        }

        /// <summary>
        /// Added fields Submitted, FKResponse, CreatedDate, ValidatedDate, FKResponseDate, SubmittedDate to table SeClaimMessage
        /// Added fields Record_ID to table SeClaimMessageTreatments
        /// Opus DENTAL only
        /// </summary>
        [OpusDB(1377, OpusAppVer.Opus60, 1377, OPUS.Main.OpusBuild.General)]
        public void Update1377()
        {
            // Six SeClaimMessage columns are added one by one under separate checks. This relies
            // on the table from Update1355 already existing.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Submitted")) DM.CreateField("SeClaimMessage", "Submitted");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponse")) DM.CreateField("SeClaimMessage", "FKResponse");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "CreatedDate")) DM.CreateField("SeClaimMessage", "CreatedDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ValidatedDate")) DM.CreateField("SeClaimMessage", "ValidatedDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseDate")) DM.CreateField("SeClaimMessage", "FKResponseDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "SubmittedDate")) DM.CreateField("SeClaimMessage", "SubmittedDate");

            // Record_ID goes to SeClaimMessageTreatments, the other table created in Update1355.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "Record_ID")) DM.CreateField("SeClaimMessageTreatments", "Record_ID");
        }

        /// <summary>
        /// Update PermissionEntity
        /// </summary>
        [OpusDB(1380, OpusAppVer.Opus60, 1380, OPUS.Main.OpusBuild.General)]
        public void Update1380()
        {
            // Komponenten
            // Make Readonly
            string stSQL = "";
            // Sets eBlankett's permission type to eReadOnly. The "<> {0}" condition reuses the
            // same read-only value, so a row that is already read-only is not rewritten and a
            // repeat run updates no rows.
            stSQL = string.Format("update [PermissionEntity] set [PermissionType_ID] = {0} where [PermissionEntityID] = {1} and [PermissionType_ID] <> {0}", (int)PermissionType.eReadOnly, (int)Entity.eBlankett);
            // Runs the statement directly on the database, outside the DM field and table helpers.
            MSSQLDM.ExecuteSQL(stSQL);

            // Change 'Skriv' permissions (32) to 'Open form in read only' permissions (64)
            stSQL = string.Format("update [Permission] set [Permission] = {0} where [PermissionEntity_ID] = {1} and [Permission] = {2}", 64, (int)Entity.eBlankett, 32);
            // Only Permission rows of the eBlankett entity whose value is exactly 32 change. A row
            // holding 32 becomes 64, while a row already at 64 or holding any other value is left
            // alone.
            MSSQLDM.ExecuteSQL(stSQL);

            // The predefined eBlankett row is refreshed after the two direct SQL updates have run.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eBlankett, true);
        }

        /// <summary>
        /// Changed ClaimID width and added claim amount and submit result fields
        /// </summary>
        [OpusDB(1381, OpusAppVer.Opus60, 1381, OPUS.Main.OpusBuild.General)]
        public void Update1381()
        {
            // Alters SeClaimMessage.ClaimID to varchar with length 50 before the new columns are
            // added.
            DM.UpdateField("SeClaimMessage", "ClaimID", FieldType.opVarchar, 50);

            // ClaimAmount and ClaimAmountResult are added to SeClaimMessage, each under its own
            // check.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ClaimAmount")) DM.CreateField("SeClaimMessage", "ClaimAmount");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ClaimAmountResult")) DM.CreateField("SeClaimMessage", "ClaimAmountResult");

            // The two submit-result columns go to SeClaimMessageTreatments.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "SubmitResult")) DM.CreateField("SeClaimMessageTreatments", "SubmitResult");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "SubmitResultComment")) DM.CreateField("SeClaimMessageTreatments", "SubmitResultComment");
        }

        /// <summary>
        /// Added Convert6360_RefHonToTechnicianAmount
        /// </summary>
        [OpusDB(1383, OpusAppVer.Opus60, 1383, OPUS.Main.OpusBuild.General)]
        public void Update1383()
        {
            // Runs the conversion registered under this name.
            DM.RunConvert("Convert6360_RefHonToTechnicianAmount");
        }

        /// <summary>
        /// Added Convert6361_RefHonToTechnicianAmount
        /// </summary>
        [OpusDB(1384, OpusAppVer.Opus60, 1384, OPUS.Main.OpusBuild.General)]
        public void Update1384()
        {
            // A second conversion with a similar name runs in its own step, after step 1383.
            DM.RunConvert("Convert6361_RefHonToTechnicianAmount");
        }

        /// <summary>
        /// Added PermissionEntity GDPR
        /// </summary>
        [OpusDB(1386, OpusAppVer.Opus60, 1386, OPUS.Main.OpusBuild.General)]
        public void Update1386()
        {
            // Adds or refreshes the eGDPR permission entity row. Update1391 later deletes this
            // entity together with its Permission rows.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eGDPR, true);
        }

        /// <summary>
        /// Adds RequestID field
        /// </summary>
        [OpusDB(1387, OpusAppVer.Opus60, 1387, OPUS.Main.OpusBuild.General)]
        public void Update1387()
        {
            // Adds RequestID to SeClaimMessage only if it is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "RequestID")) DM.CreateField("SeClaimMessage", "RequestID");
        }

        /// <summary>
        /// Added table SeFKResponseMessage
        /// </summary>
        [OpusDB(1389, OpusAppVer.Opus60, 1389, OPUS.Main.OpusBuild.General)]
        public void Update1389()
        {
            // Table check with the name passed twice, as for ScheduledTask.
            if (!DM.ObjectExist(ObjectType.Table, "SeFKResponseMessage", "SeFKResponseMessage")) DM.CreateTable("SeFKResponseMessage");
        }

        /// <summary>
        /// Patient Card and Patient Documentation Archives are REMOVED from System
        /// </summary>
        [OpusDB(1391, OpusAppVer.Opus60, 1391, OPUS.Main.OpusBuild.General)]
        public void Update1391()
        {
            // Remove Patient Card permissions
            string stSQL = "";
            // Builds an IN list from the integer values of four Entity members, including eGDPR.
            // Permission rows that point at any of them are deleted first.
            stSQL = string.Format("delete from [Permission] where [PermissionEntity_ID] in ({0}, {1}, {2}, {3})", (int)Entity.ePatientCardArchive, (int)Entity.ePatientCard, (int)Entity.eDocumentatinPatientCards, (int)Entity.eGDPR);
            // Running this first means no Permission row is left referring to an entity removed by
            // the next statement.
            MSSQLDM.ExecuteSQL(stSQL);

            // Deletes the four PermissionEntity rows themselves, using the same four values as the
            // Permission delete.
            stSQL = string.Format("delete from [PermissionEntity] where [PermissionEntityID] in ({0}, {1}, {2}, {3})", (int)Entity.ePatientCardArchive, (int)Entity.ePatientCard, (int)Entity.eDocumentatinPatientCards, (int)Entity.eGDPR);
            // Runs the entity delete after the Permission delete has completed.
            MSSQLDM.ExecuteSQL(stSQL);

            // Removes the PermissionEntityGroup row keyed by EntityGroup.ePaper last, after the
            // entities have been deleted.
            stSQL = string.Format("delete from [PermissionEntityGroup] where [PermissionEntityGroupID] = {0}", (int)EntityGroup.ePaper);
            MSSQLDM.ExecuteSQL(stSQL);
        }

        /// <summary>
        /// Adds Insurance3_GUID field and updates RecordTextView
        /// </summary>
        [OpusDB(1392, OpusAppVer.Opus60, 1392, OPUS.Main.OpusBuild.General)]
        public void Update1392()
        {
            // The column is added before RecordTextView is recreated, the same order Update1359
            // uses for Insurance2_GUID.
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Insurance3_GUID")) DM.CreateField("Treatment", "Insurance3_GUID");
            DM.CreateView("RecordTextView");
        }

        /// <summary>
        /// Added PermissionEntity Opplastning (95) and Nedlastning (96)
        /// </summary>
        [OpusDB(1393, OpusAppVer.Opus60, 1393, OPUS.Main.OpusBuild.General)]
        public void Update1393()
        {
            // Repeats the two refresh calls from Update1317 under step 1393, so both
            // PermissionEntity rows are refreshed again at this point in the sequence.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eConfirmation, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.eEPJManagement, true);
        }
        #endregion

    }
}
