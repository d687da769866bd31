/*
 * Database update steps for the OpusUpdate partial class. Each public UpdateNNNN method carries an
 * OpusDB attribute whose first and third arguments repeat the number in its name, paired with
 * Opus60 and General. The bodies call helpers on DM (and once MSSQLDM) to create stored
 * procedures, views, tables and columns, alter column types, refresh predefined rows in named
 * tables such as PermissionEntity and Setting, and run named conversions. Most column additions,
 * and some table creations, are wrapped in DM.ObjectExist checks, so those steps only create what
 * is absent. The steps share no state in code; their only link is the database they change, so a
 * step that adds columns to a table assumes an earlier step has already created it.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// The attribute repeats the method's number as its first and third arguments, the pattern
        /// every step here follows. The body refreshes two PermissionEntity predefined rows keyed
        /// by GetHashCode on Entity values; for an int-based enum that is the underlying number.
        /// Update1393 repeats both calls.
        /// </summary>
        [OpusDB((short)1317, OpusAppVer.Opus60, (short)1317, OPUS.Main.OpusBuild.General)]
        public void Update1317()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentPlanSendTollbarButton.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CreatePCHarmonikaReport.GetHashCode(), true);
        }

        [OpusDB((short)1318, OpusAppVer.Opus60, (short)1318, OPUS.Main.OpusBuild.General)]
        public void Update1318()
        {
            // Alters BusinessActor.SFNo to opVarchar with 20 as the size argument. No existence
            // check comes first, so this step assumes the column is already there.
            DM.UpdateField("BusinessActor", "SFNo", FieldType.opVarchar, 20);
        }

        [OpusDB((short)1319, OpusAppVer.Opus60, (short)1319, OPUS.Main.OpusBuild.General)]
        public void Update1319()
        {
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
        }

        [OpusDB((short)1320, OpusAppVer.Opus60, (short)1320, OPUS.Main.OpusBuild.General)]
        public void Update1320()
        {
            DM.CreateSP("InsertMaterialItem");
        }

        [OpusDB((short)1321, OpusAppVer.Opus60, (short)1321, OPUS.Main.OpusBuild.General)]
        public void Update1321()
        {
            DM.CreateView("Worker");
        }

        [OpusDB((short)1322, OpusAppVer.Opus60, (short)1322, OPUS.Main.OpusBuild.General)]
        public void Update1322()
        {
            // Same UpdateField pattern as Update1318, but with 4000 as the size for
            // HealthProp.PropNB.
            DM.UpdateField("HealthProp", "PropNB", FieldType.opVarchar, 4000);
        }

        [OpusDB((short)1323, OpusAppVer.Opus60, (short)1323, OPUS.Main.OpusBuild.General)]
        public void Update1323()
        {
            DM.CreateView("ViewPrices");
        }

        [OpusDB((short)1324, OpusAppVer.Opus60, (short)1324, OPUS.Main.OpusBuild.General)]
        public void Update1324()
        {
            DM.CreateView("TreatmentView");
        }

        [OpusDB((short)1325, OpusAppVer.Opus60, (short)1325, OPUS.Main.OpusBuild.General)]
        public void Update1325()
        {
            // Refreshes the Setting predefined row with key 180. Update1335 to Update1338 do the
            // same for keys 181 through 184, one key per step.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 180, true);
        }

        [OpusDB((short)1326, OpusAppVer.Opus60, (short)1326, OPUS.Main.OpusBuild.General)]
        public void Update1326()
        {
            // This step only supplies the conversion's name to DM.RunConvert; nothing else in it
            // touches the database.
            DM.RunConvert("Convert6036JournalTakstid");
        }

        [OpusDB((short)1327, OpusAppVer.Opus60, (short)1327, OPUS.Main.OpusBuild.General)]
        public void Update1327()
        {
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateSP("SelectWorkPeriodDynamic");
        }

        [OpusDB((short)1328, OpusAppVer.Opus60, (short)1328, OPUS.Main.OpusBuild.General)]
        public void Update1328()
        {
            // SelectEmptyResource is passed to CreateSP again in Update1331 and Update1348.
            DM.CreateSP("SelectEmptyResource");
        }

        [OpusDB((short)1329, OpusAppVer.Opus60, (short)1329, OPUS.Main.OpusBuild.General)]
        public void Update1329()
        {
            // Each column is checked and added on its own, so if Journal already has
            // InsuranceSystem, the TrygdeTakster column is still created when absent. Column
            // checks take the table name, then the column name.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "InsuranceSystem"))
                DM.CreateField("Journal", "InsuranceSystem");
            if (!DM.ObjectExist(ObjectType.Column, "TrygdeTakster", "InsuranceSystem"))
                DM.CreateField("TrygdeTakster", "InsuranceSystem");            
        }

        [OpusDB((short)1330, OpusAppVer.Opus60, (short)1330, OPUS.Main.OpusBuild.General)]
        public void Update1330()
        {
            // SelectRecordTextTables also goes through CreateSP in Update1332, Update1359 and
            // Update1363.
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB((short)1331, OpusAppVer.Opus60, (short)1331, OPUS.Main.OpusBuild.General)]
        public void Update1331()
        {
            // The view is created first, then three procedures. SelectEmptyEmployee recurs in
            // Update1340 and Update1348, and SelectEmptyResource in Update1348.
            DM.CreateView("ViewBookingPeriod");
            DM.CreateSP("SelectEmptyEmployee");
            DM.CreateSP("SelectEmptyResource");
            DM.CreateSP("SelectEmptyBlock");
        }

        [OpusDB((short)1332, OpusAppVer.Opus60, (short)1332, OPUS.Main.OpusBuild.General)]
        public void Update1332()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB((short)1333, OpusAppVer.Opus60, (short)1333, OPUS.Main.OpusBuild.General)]
        public void Update1333()
        {
            // Adds InsuranceSystem to PriceList with the same guard used for Journal and
            // TrygdeTakster in Update1329.
            if (!DM.ObjectExist(ObjectType.Column, "PriceList", "InsuranceSystem"))
                DM.CreateField("PriceList", "InsuranceSystem");
        }

        [OpusDB((short)1334, OpusAppVer.Opus60, (short)1334, OPUS.Main.OpusBuild.General)]
        public void Update1334()
        {

        }

        [OpusDB((short)1335, OpusAppVer.Opus60, (short)1335, OPUS.Main.OpusBuild.General)]
        public void Update1335()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 181, true);
        }

        [OpusDB((short)1336, OpusAppVer.Opus60, (short)1336, OPUS.Main.OpusBuild.General)]
        public void Update1336()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 182, true);
        }

        [OpusDB((short)1337, OpusAppVer.Opus60, (short)1337, OPUS.Main.OpusBuild.General)]
        public void Update1337()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 183, true);
        }

        [OpusDB((short)1338, OpusAppVer.Opus60, (short)1338, OPUS.Main.OpusBuild.General)]
        public void Update1338()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 184, true);
        }

        [OpusDB((short)1339, OpusAppVer.Opus60, (short)1339, OPUS.Main.OpusBuild.General)]
        public void Update1339()
        {
            // Refreshes the PermissionEntity row for ExportOPUSDataLog. Update1366 makes this same
            // call again, alongside EditTreatmentPlan.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.ExportOPUSDataLog.GetHashCode(), true);
        }

        [OpusDB((short)1340, OpusAppVer.Opus60, (short)1340, OPUS.Main.OpusBuild.General)]
        public void Update1340()
        {
            DM.CreateSP("SelectEmptyEmployee");
        }

        [OpusDB((short)1341, OpusAppVer.Opus60, (short)1341, OPUS.Main.OpusBuild.General)]
        public void Update1341()
        {
            DM.CreateSP("SelectBookingByID");
            DM.CreateSP("DeleteBooking");
        }

        [OpusDB((short)1342, OpusAppVer.Opus60, (short)1342, OPUS.Main.OpusBuild.General)]
        public void Update1342()
        {
            // Price.ActivePrice is created directly, with no ObjectExist call before it, and the
            // two price-list-view procedures follow the column. UpdatePriceListView is passed to
            // CreateSP again in Update1353.
            DM.CreateField("Price", "ActivePrice");
            DM.CreateSP("InsertPriceListView");
            DM.CreateSP("UpdatePriceListView");
        }

        [OpusDB((short)1343, OpusAppVer.Opus60, (short)1343, OPUS.Main.OpusBuild.General)]
        public void Update1343()
        {
            // PriceListWithPriceView comes before ViewPrices, which was first created in
            // Update1323, and before the lookup procedure.
            DM.CreateView("PriceListWithPriceView");
            DM.CreateView("ViewPrices");
            DM.CreateSP("SelectPriceListViewByPriceListID");
        }

        /// <summary>
        /// Adds one Journal column, four TKassen columns and 42 TRefSkjema columns. Each column has
        /// its own ObjectExist guard, so a database that already holds some of them gets only the
        /// ones it lacks.
        /// </summary>
        [OpusDB((short)1344, OpusAppVer.Opus60, (short)1344, OPUS.Main.OpusBuild.General)]
        public void Update1344()
        {
            #region Journal
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "RefBel"))
                DM.CreateField("Journal", "RefBel");
            #endregion

            #region TKassen
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "Rettighet"))
                DM.CreateField("TKassen", "Rettighet");

            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "HPR"))
                DM.CreateField("TKassen", "HPR");
            
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "DirekteGiro"))
                DM.CreateField("TKassen", "DirekteGiro");
            
            if (!DM.ObjectExist(ObjectType.Column, "TKassen", "SluttRegning"))
                DM.CreateField("TKassen", "SluttRegning");
            #endregion

            #region TRefSkjema
            // TRefSkjema gets six groups, numbered 19 to 24, of the same seven columns: IDJrDiag,
            // IDJrUtf, Tid, Takst, Hon, Ref and Varighet, each with the group number appended.
            // Adding another group means copying all seven guarded pairs with the next number.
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
            if (!DM.ObjectExist(ObjectType.Column, "TRefSkjema", "Varighet24"))
                DM.CreateField("TRefSkjema", "Varighet24");
            #endregion

        }

        [OpusDB((short)1345, OpusAppVer.Opus60, (short)1345, OPUS.Main.OpusBuild.General)]
        public void Update1345()
        {
            // CreateNewPriceList is passed to CreateSP again two steps later, in Update1347.
            DM.CreateSP("CreateNewPriceList");
        }

        [OpusDB((short)1346, OpusAppVer.Opus60, (short)1346, OPUS.Main.OpusBuild.General)]
        public void Update1346()
        {
            DM.CreateSP("SelectNewCustomerNo");
        }

        [OpusDB((short)1347, OpusAppVer.Opus60, (short)1347, OPUS.Main.OpusBuild.General)]
        public void Update1347()
        {
            DM.CreateSP("CreateNewPriceList");
        }

        [OpusDB((short)1348, OpusAppVer.Opus60, (short)1348, OPUS.Main.OpusBuild.General)]
        public void Update1348()
        {
            DM.CreateSP("SelectEmptyResource");
            DM.CreateSP("SelectEmptyEmployee");
        }


        [OpusDB((short)1349, OpusAppVer.Opus60, (short)1349, OPUS.Main.OpusBuild.General)]
        public void Update1349()
        {
            // A Table check gives the table name as both the second and third argument, where
            // Column checks pass table then column. Each table is guarded separately, so an
            // existing ScheduledTask does not stop ScheduledTaskTrigger from being created.
            if (!DM.ObjectExist(ObjectType.Table, "ScheduledTask", "ScheduledTask"))
                DM.CreateTable("ScheduledTask");
            if (!DM.ObjectExist(ObjectType.Table, "ScheduledTaskTrigger", "ScheduledTaskTrigger"))
                DM.CreateTable("ScheduledTaskTrigger");
        }

        [OpusDB((short)1350, OpusAppVer.Opus60, (short)1350, OPUS.Main.OpusBuild.General)]
        public void Update1350()
        {
            DM.CreateSP("InsertRecallSetting");
            DM.CreateSP("UpdateRecallSetting");
        }

        [OpusDB((short)1351, OpusAppVer.Opus60, (short)1351, OPUS.Main.OpusBuild.General)]
        public void Update1351()
        {
            DM.CreateView("TreatmentInsuranceView");
        }

        [OpusDB((short)1352, OpusAppVer.Opus60, (short)1352, OPUS.Main.OpusBuild.General)]
        public void Update1352()
        {
            // Uses the same Table guard form as Update1349, so TJournal is created only when
            // ObjectExist reports it absent.
            if (!DM.ObjectExist(ObjectType.Table, "TJournal", "TJournal"))
                DM.CreateTable("TJournal");            
        }

        [OpusDB((short)1353, OpusAppVer.Opus60, (short)1353, OPUS.Main.OpusBuild.General)]
        public void Update1353()
        {
            DM.CreateSP("UpdatePriceListView");
        }

        [OpusDB((short)1354, OpusAppVer.Opus60, (short)1354, OPUS.Main.OpusBuild.General)]
        public void Update1354()
        {
            // Two independent guards on PatientActor: an existing EUCertificateNo does not stop
            // PassportNo from being added.
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "EUCertificateNo"))
                DM.CreateField("PatientActor", "EUCertificateNo");
            if (!DM.ObjectExist(ObjectType.Column, "PatientActor", "PassportNo"))
                DM.CreateField("PatientActor", "PassportNo");
        }

        [OpusDB((short)1355, OpusAppVer.Opus60, (short)1355, OPUS.Main.OpusBuild.General)]
        public void Update1355()
        {
            // Five tables are created in the listed order with no ObjectExist guard. Later steps
            // add guarded columns to SeClaimMessage (Update1377, 1381, 1387) and to
            // SeClaimMessageTreatments (Update1377, 1381).
            DM.CreateTable("SeFKPatientActor");
            DM.CreateTable("SeDentalCareContract");
            DM.CreateTable("SeDentalCareContractDiagnosis");
            DM.CreateTable("SeClaimMessage");
            DM.CreateTable("SeClaimMessageTreatments");
        }

        [OpusDB((short)1357, OpusAppVer.Opus60, (short)1357, OPUS.Main.OpusBuild.General)]
        public void Update1357()
        {
            // Refreshes keys 103, 104 and 105 in both ItemCode and TreatmentCode, alternating
            // between the two tables for each key, six calls in all.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 103, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 103, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 104, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 104, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 105, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 105, true);
        }

        [OpusDB((short)1358, OpusAppVer.Opus60, (short)1358, OPUS.Main.OpusBuild.General)]
        public void Update1358()
        {
            // The guard tests for the SeReferencePriceListGUID column rather than for the table
            // itself. CreateTable therefore runs whenever that column is not found, including when
            // the table does not exist at all.
            if (!DM.ObjectExist(ObjectType.Column, "SeReferencePriceList", "SeReferencePriceListGUID"))
                DM.CreateTable("SeReferencePriceList");
        }

        [OpusDB((short)1359, OpusAppVer.Opus60, (short)1359, OPUS.Main.OpusBuild.General)]
        public void Update1359()
        {
            // Adds two Treatment columns under guards, then creates RecordTextView and
            // SelectRecordTextTables. Update1392 later adds Insurance3_GUID and creates
            // RecordTextView again.
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Insurance2_GUID"))
                DM.CreateField("Treatment", "Insurance2_GUID");
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "DiagnosisCode"))
                DM.CreateField("Treatment", "DiagnosisCode");

            DM.CreateView("RecordTextView");
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB((short)1360, OpusAppVer.Opus60, (short)1360, OPUS.Main.OpusBuild.General)]
        public void Update1360()
        {
            // BPatient is created before Patient.
            DM.CreateView("BPatient");
            DM.CreateView("Patient");
        }

        [OpusDB((short)1361, OpusAppVer.Opus60, (short)1361, OPUS.Main.OpusBuild.General)]
        public void Update1361()
        {
            DM.CreateTable("Certificate");
        }

        [OpusDB((short)1362, OpusAppVer.Opus60, (short)1362, OPUS.Main.OpusBuild.General)]
        public void Update1362()
        {
            DM.CreateSP("SelectMainDataControlFiller");
        }

        [OpusDB((short)1363, OpusAppVer.Opus60, (short)1363, OPUS.Main.OpusBuild.General)]
        public void Update1363()
        {
            DM.CreateSP("SelectRecordTextTables");
        }

        [OpusDB((short)1364, OpusAppVer.Opus60, (short)1364, OPUS.Main.OpusBuild.General)]
        public void Update1364()
        {

        }

        [OpusDB((short)1366, OpusAppVer.Opus60, (short)1366, OPUS.Main.OpusBuild.General)]
        public void Update1366()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.ExportOPUSDataLog.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.EditTreatmentPlan.GetHashCode(), true);
        }

        [OpusDB((short)1367, OpusAppVer.Opus60, (short)1367, OPUS.Main.OpusBuild.General)]
        public void Update1367()
        {
            DM.CreateView("TreatmentInsuranceView2");
        }

        [OpusDB((short)1368, OpusAppVer.Opus60, (short)1368, OPUS.Main.OpusBuild.General)]
        public void Update1368()
        {
            // Reads the column's raw type byte and maps it to a FieldType with GetFieldType.
            // rptTekster.Tekst is altered to opNtext only when it is some other type, so a column
            // that already has that type is left untouched. UpdateField is called without a size
            // argument here, unlike the varchar changes.
            byte xtype = DM.GetObjectXType(ObjectType.Column, "rptTekster", "Tekst");
            if (DM.GetFieldType(xtype) != FieldType.opNtext)
                DM.UpdateField("rptTekster", "Tekst", FieldType.opNtext);
        }

        [OpusDB((short)1369, OpusAppVer.Opus60, (short)1369, OPUS.Main.OpusBuild.General)]
        public void Update1369()
        {
            DM.CreateSP("DeleteBooking");
        }

        [OpusDB((short)1370, OpusAppVer.Opus60, (short)1370, OPUS.Main.OpusBuild.General)]
        public void Update1370()
        {
            DM.CreateSP("UpdateEmployeeInt");
        }

        /// <summary>
        /// Recreates both insurance views from Update1351 and Update1367, in the same order they
        /// were first made.
        /// </summary>
        [OpusDB((short)1372, OpusAppVer.Opus60, (short)1372, OPUS.Main.OpusBuild.General)]
        public void Update1372()
        {
            DM.CreateView("TreatmentInsuranceView");
            DM.CreateView("TreatmentInsuranceView2");
        }

        [OpusDB((short)1373, OpusAppVer.Opus60, (short)1373, OPUS.Main.OpusBuild.General)]
        public void Update1373()
        {
            // Each Journal column has its own guard. DiagnosisCode is also added to Treatment, by
            // Update1359.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "DiagnosisCode"))
                DM.CreateField("Journal", "DiagnosisCode");
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "ToothPosition"))
                DM.CreateField("Journal", "ToothPosition");
        }

        [OpusDB((short)1374, OpusAppVer.Opus60, (short)1374, OPUS.Main.OpusBuild.General)]
        public void Update1374()
        {
            if (!DM.ObjectExist(ObjectType.Column, "User", "PersonalIdentityNumber"))
                DM.CreateField("User", "PersonalIdentityNumber");
        }

        [OpusDB((short)1375, OpusAppVer.Opus60, (short)1375, OPUS.Main.OpusBuild.General)]
        public void Update1375()
        {
            // Five user procedures go to CreateSP after Update1374 has added
            // PersonalIdentityNumber to User.
            DM.CreateSP("SelectUserByID");
            DM.CreateSP("InsertUser");
            DM.CreateSP("SelectUserByUsername");
            DM.CreateSP("SelectUserList");
            DM.CreateSP("UpdateUser");
        }

        [OpusDB((short)1376, OpusAppVer.Opus60, (short)1376, OPUS.Main.OpusBuild.General)]
        public void Update1376()
        {
            // TechnicanAmount is used as spelled, and the ObjectExist check and CreateField must
            // name it identically.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "TechnicanAmount"))
                DM.CreateField("Journal", "TechnicanAmount");
        }

        [OpusDB((short)1377, OpusAppVer.Opus60, (short)1377, OPUS.Main.OpusBuild.General)]
        public void Update1377()
        {
            // Six columns are added to SeClaimMessage and one to SeClaimMessageTreatments, each
            // behind its own guard. Both tables come from Update1355.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "Submitted"))
                DM.CreateField("SeClaimMessage", "Submitted");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponse"))
                DM.CreateField("SeClaimMessage", "FKResponse");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "CreatedDate"))
                DM.CreateField("SeClaimMessage", "CreatedDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ValidatedDate"))
                DM.CreateField("SeClaimMessage", "ValidatedDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseDate"))
                DM.CreateField("SeClaimMessage", "FKResponseDate");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "SubmittedDate"))
                DM.CreateField("SeClaimMessage", "SubmittedDate");

            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "Record_ID"))
                DM.CreateField("SeClaimMessageTreatments", "Record_ID");
        }

        [OpusDB((short)1380, OpusAppVer.Opus60, (short)1380, OPUS.Main.OpusBuild.General)]
        public void Update1380()
        {
            string sql = string.Empty;
            // Moves the CalendarBookingView row in PermissionEntity to the TableView permission
            // type. The <> test in the WHERE clause limits the update to rows not already set, and
            // {0} is used twice in the format string. Both values are integers formatted straight
            // into the SQL text.
            sql = string.Format("update [PermissionEntity] set [PermissionType_ID] = {0} where [PermissionEntityID] = {1} and [PermissionType_ID] <> {0}", (int)PermissionType.TableView, Entity.CalendarBookingView.GetHashCode());
            MSSQLDM.ExecuteSQL(sql);
            // In Permission, rows for the same entity whose Permission value is 32 become 64, and
            // rows with any other value are kept. The predefined-row refresh runs only after both
            // statements.
            sql = string.Format("update [Permission] set [Permission] = {0} where [PermissionEntity_ID] = {1} and [Permission] = {2}", 64, Entity.CalendarBookingView.GetHashCode(), 32);
            MSSQLDM.ExecuteSQL(sql);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CalendarBookingView.GetHashCode(), true);
        }

        [OpusDB((short)1381, OpusAppVer.Opus60, (short)1381, OPUS.Main.OpusBuild.General)]
        public void Update1381()
        {
            // Changes ClaimID to opVarchar with size 50 before the guarded column additions; this
            // call has no guard.
            DM.UpdateField("SeClaimMessage", "ClaimID", FieldType.opVarchar, 50);

            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ClaimAmount"))
                DM.CreateField("SeClaimMessage", "ClaimAmount");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ClaimAmountResult"))
                DM.CreateField("SeClaimMessage", "ClaimAmountResult");

            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "SubmitResult"))
                DM.CreateField("SeClaimMessageTreatments", "SubmitResult");
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageTreatments", "SubmitResultComment"))
                DM.CreateField("SeClaimMessageTreatments", "SubmitResultComment");
        }

        [OpusDB((short)1383, OpusAppVer.Opus60, (short)1383, OPUS.Main.OpusBuild.General)]
        public void Update1383()
        {
            // Update1383 and Update1384 each run one named conversion, and the two names differ
            // only in their numeric prefix.
            DM.RunConvert("Convert6360_RefHonToTechnicianAmount");
        }

        [OpusDB((short)1384, OpusAppVer.Opus60, (short)1384, OPUS.Main.OpusBuild.General)]
        public void Update1384()
        {
            DM.RunConvert("Convert6361_RefHonToTechnicianAmount");
        }

        [OpusDB((short)1386, OpusAppVer.Opus60, (short)1386, OPUS.Main.OpusBuild.General)]
        public void Update1386()
        {
            // Update1391 makes this same call again for SendedSMSLog.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.SendedSMSLog.GetHashCode(), true);
        }

        [OpusDB((short)1387, OpusAppVer.Opus60, (short)1387, OPUS.Main.OpusBuild.General)]
        public void Update1387()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "RequestID"))
                DM.CreateField("SeClaimMessage", "RequestID");
        }

        [OpusDB((short)1389, OpusAppVer.Opus60, (short)1389, OPUS.Main.OpusBuild.General)]
        public void Update1389()
        {
            if (!DM.ObjectExist(ObjectType.Table, "SeFKResponseMessage", "SeFKResponseMessage"))
                DM.CreateTable("SeFKResponseMessage");            
        }


        [OpusDB((short)1391, OpusAppVer.Opus60, (short)1391, OPUS.Main.OpusBuild.General)]
        public void Update1391()
        {
            // The BusinessLog group row is refreshed before the entity rows. Its key is a plain
            // int cast of the EntityGroup value, while the entity keys come from GetHashCode.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.BusinessLog, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.BusinessLogToolbarButton.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.BusinessLog.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.BusinessLogException.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.SendedSMSLog.GetHashCode(), true);
        }


        [OpusDB((short)1392, OpusAppVer.Opus60, (short)1392, OPUS.Main.OpusBuild.General)]
        public void Update1392()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Treatment", "Insurance3_GUID"))
                DM.CreateField("Treatment", "Insurance3_GUID");
            DM.CreateView("RecordTextView");
        }

        [OpusDB((short)1393, OpusAppVer.Opus60, (short)1393, OPUS.Main.OpusBuild.General)]
        public void Update1393()
        {
            // Same two calls as Update1317.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.TreatmentPlanSendTollbarButton.GetHashCode(), true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CreatePCHarmonikaReport.GetHashCode(), true);
        }
    }
}
