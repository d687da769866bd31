/*
 * Applies numbered database updates, one method per step, each tagged with an OpusDB attribute
 * carrying the same number as its name plus the application version. Most steps call DM helpers
 * that change schema or predefined data, or run raw SQL through MSSQLDM. Creating a column, table
 * or index is guarded by an ObjectExist check, so that creation is skipped when the object is
 * already there. Stored procedures and views are created without a guard, usually right after a
 * column they sit beside. Several numbered steps have empty bodies, and Update2572 is declared
 * last although its number falls between 2571 and 2573.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region Updates

        [OpusDB(2564, OpusAppVer.Opus71, 2564)]
        public void Update2564()
        {
            // Takes the predefined Setting table by name and applies the predefined entry with key
            // 405, passing true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 405, true);
        }

        /*Updated PermissionEntity to include 'Account Settings' */
        [OpusDB(2565, OpusAppVer.Opus71, 2565)]
        public void Update2565()
        {
            // The key is the AccountSettings enum value cast to int, so the predefined
            // PermissionEntity row is found through the enum's numeric value.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AccountSettings, true);
        }

        #endregion
        
        #region MsPrimitive Updates

        [OpusDB(2566, OpusAppVer.Opus71, 2566)]
        public void Update2566()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// The body is empty, so this step changes nothing in the database.
        /// </summary>
        [OpusDB(2567, OpusAppVer.Opus71, 2567)]
        public void Update2567()
        {
        }

        [OpusDB(2568, OpusAppVer.Opus71, 2568)]
        public void Update2568()
        {
        }

        [OpusDB(2569, OpusAppVer.Opus71, 2569)]
        public void Update2569()
        {
            // The column is added only if it is missing, but the insert procedure and the Customer
            // view below are created every time this step runs, whether or not the column already
            // existed.
            if (!DM.ObjectExist(ObjectType.Column, "PreLastName", "ChangeType"))
                DM.CreateField("PreLastName", "ChangeType");

            DM.CreateSP("InsertPreLastName");
            DM.CreateView("Customer");
        }

        [OpusDB(2570, OpusAppVer.Opus71, 2570)]
        public void Update2570()
        {
            // The same pattern as 2569: the guarded column add, then both the insert and the
            // update procedures for PayTerminalPhysical are created without a guard.
            if (!DM.ObjectExist(ObjectType.Column, "PayTerminalPhysical", "ManualPayment"))
                DM.CreateField("PayTerminalPhysical", "ManualPayment");

            DM.CreateSP("InsertPayTerminalPhysical");
            DM.CreateSP("UpdatePayTerminalPhysical");
        }

        [OpusDB(2571, OpusAppVer.Opus71, 2571)]
        public void Update2571()
        {
            // Only rows still named Trophy change, so running it a second time matches no rows.
            MSSQLDM.ExecuteSQL("UPDATE XRaySettings SET Name = 'Carestream' WHERE Name = 'Trophy'");
        }

        /* Updates Treatment Module with Jaw Radiography treatment*/

        [OpusDB(2573, OpusAppVer.Opus71, 2573)]
        public void Update2573()
        {
            // The table name is passed both as the owner and as the object name when checking for
            // a table.
            if (!DM.ObjectExist(ObjectType.Table, "PatientXRayData", "PatientXRayData"))
                DM.CreateTable("PatientXRayData");
        }

        [OpusDB(2574, OpusAppVer.Opus71, 2574)]
        public void Update2574()
        {
        }

        [OpusDB(2575, OpusAppVer.Opus71, 2575)]
        public void Update2575()
        {
        }

        [OpusDB(2576, OpusAppVer.Opus71, 2576)]
        public void Update2576()
        {
        }

        [OpusDB(2583, OpusAppVer.Opus71, 2583)]
        public void Update2583()
        {
            // After the guarded column add, five user procedures are created without a guard,
            // covering the insert, update, list and both single-user lookups.
            if (!DM.ObjectExist(ObjectType.Column, "User", "AnonymizedTimebook"))
                DM.CreateField("User", "AnonymizedTimebook");

            DM.CreateSP("InsertUser");
            DM.CreateSP("UpdateUser");
            DM.CreateSP("SelectUserList");
            DM.CreateSP("SelectUserByUsername");
            DM.CreateSP("SelectUserByID");
        }

        #region Updating missed iPLUS Updates

        [OpusDB(2584, OpusAppVer.Opus71, 2584)]
        public void Update2584()
        {
            DM.CreateSP("InsertBooking");
        }

        [OpusDB(2585, OpusAppVer.Opus71, 2585)]
        public void Update2585()
        {
            // Sets the column to opVarchar with length 5000.
            DM.UpdateField("lnkCostEstimateDentalRecord", "Description", FieldType.opVarchar, 5000);
        }

        #endregion

        #region ICAREA-2406 - Update Rates for Jaw Radiography

        /// <summary>
        /// Unlike most steps here, the attribute also passes OpusBuild.General as a fourth
        /// argument.
        /// </summary>
        [OpusDB(2586, OpusAppVer.Opus71, 2586, OPUS.Main.OpusBuild.General)]
        public void Update2586()
        {
            // The rows are limited to one price list and the seven listed row GUIDs, so other
            // price lists keep their prices. The value is written as a quoted string literal.
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET ReferencePrice = '30380' WHERE PriceList_GUID = '7B44BC14-3923-4A92-B284-44413A2FD45A' AND SeReferencePriceListGUID IN ('162EC5F2-079C-43FD-AE31-114694452C56', '3C7EA72F-270D-42F1-9BAC-1D3145745A5B', '9C7A9E58-210F-49B6-AF1D-36293F5E23C2', '569F1FC6-B6FC-44F8-A5C6-77A85E3610DB', 'A2FFC148-7401-4B1E-8C71-7EBC87BE8195', '6A87D60F-9CCC-41E6-9671-90F0C16B7908', 'C90A43E3-D4EA-4E4F-AFC7-B1B1C6DC1805')");
            // Writes the same value into Rate2 for exactly one price row in a second price list.
            MSSQLDM.ExecuteSQL("UPDATE Prices SET Rate2 = '30380' WHERE PriceList_GUID = '854EBCD5-3700-4FE1-9B35-B69AD1D66841' AND Price_GUID = 'C59753F9-637A-4391-87C9-3DC81804A1A6'");
        }

        #endregion

        [OpusDB(2587, OpusAppVer.Opus71, 2587)]
        public void Update2587()
        {
            // Each index has its own existence check against its own table, so a database that
            // already holds some of these indexes gets only the missing ones.
            if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_Deleted_ID"))
                DM.CreateIndex("Preblock", "IX_Preblock_Deleted_ID");

            if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_Deleted_ID_INC_Employee_ID_Resource_ID"))
                DM.CreateIndex("Preblock", "IX_Preblock_Deleted_ID_INC_Employee_ID_Resource_ID");

            if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_Start_End_INC_Employee_ID_Resource_ID"))
                DM.CreateIndex("Preblock", "IX_Preblock_Start_End_INC_Employee_ID_Resource_ID");

            if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_ResourceID_Start_End"))
                DM.CreateIndex("Preblock", "IX_Preblock_ResourceID_Start_End");

            if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_Start_End"))
                DM.CreateIndex("Preblock", "IX_Preblock_Start_End");

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_Workperiod_Resource_ID_PeriodStart_Duration"))
                DM.CreateIndex("WorkPeriod", "IX_Workperiod_Resource_ID_PeriodStart_Duration");

            if (!DM.ObjectExist(ObjectType.Index, "SeDentalCareContractDiagnosis", "IX_SeDentalCareContractDiagnosis_SeDentalCareContract_ID"))
                DM.CreateIndex("SeDentalCareContractDiagnosis", "IX_SeDentalCareContractDiagnosis_SeDentalCareContract_ID");
        }

        [OpusDB(2588, OpusAppVer.Opus71, 2588, OPUS.Main.OpusBuild.General)]
        public void Update2588()
        {
            // Same call shape as Update2564 but with predefined Setting key 410.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 410, true);
        }

        [OpusDB(2594, OpusAppVer.Opus71, 2594)]
        public void Update2594()
        {
        }

        [OpusDB(2595, OpusAppVer.Opus71, 2595)]
        public void Update2595()
        {
            // The condition is the reverse of the guards above: the field is updated only when the
            // column already exists, and no type or length is passed.
            if (DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "Description"))
                DM.UpdateField("BaseBookingObject", "Description");
        }






        /* Updated settings to enable new Zoom*/





        #endregion

        /*ICAREA-4283	Update calculator(BarnetannAar column) from new PEDstatistics.zip PD 2019— 20190701*/

        /* Creating Index to avoid Index Scan*/

        #region Prices PDF


        #endregion
        #region Sms Improvements
        #endregion





        /*ICAREA-4291 Story-Bank reconciliation -Bankavstemming */
        #region Reconciliation

        #endregion


        /* Providiing regex validation for AvtaleGiro EmailId */




        /*ICAREA-4872 Bad StoryMax-Bugs which breaks the expected/intended functionality*/
















        /*Given ICD21-4416 fix instead.*/

        /*ICAREA-4416 Given only stored procedure update.*/

        /* Updating existing varchar column with 'max' lengt */



        /* TBA NTFv5 */

        [OpusDB(2572, OpusAppVer.Opus71, 2572)]
        public void Update2572()
        {
            #region StampTreatmentList.sql

            // The Supply instance takes its culture and login info from MSSQLDM. Its two
            // special-function updates run before the SQL batch below.
            Supply s = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            s.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            s.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Update);

            StringBuilder sb = new StringBuilder();

            // The batch runs its INSERT only when the treatment list row exists. The INSERT …
            // SELECT then adds one link row for each of the three listed treatments present in
            // Treatment, so between zero and three rows, each with Priority 2019.
            sb.Append("IF EXISTS (SELECT * \n");
            sb.Append("           FROM   TreatmentList \n");
            sb.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sb.Append("  BEGIN \n");
            sb.Append("      INSERT INTO lnkTreatmentList \n");
            sb.Append("                  (TreatmentList_GUID, \n");
            sb.Append("                   Treatment_GUID, \n");
            sb.Append("                   Priority) \n");
            sb.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sb.Append("             TreatmentGUID, \n");
            sb.Append("             2019 \n");
            sb.Append("      FROM   Treatment \n");
            sb.Append("      WHERE  TreatmentGUID IN ( '2C3D96FA-2DF9-474C-B45D-80690E3D346A', '21FBDE39-0190-4BC8-BF37-1420BE3454F2', \n");
            sb.Append("                                'C87CC354-DD63-4449-BDE9-16C01F9CEED4' ) \n");
            sb.Append("  END ");

            // Sends the whole batch as a single statement, after the two Supply updates.
            MSSQLDM.ExecuteSQL(sb.ToString());

            #endregion
        }
    }
}
