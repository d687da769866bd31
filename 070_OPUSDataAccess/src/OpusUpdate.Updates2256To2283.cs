/*
 * Database upgrade steps for the Opus 7.1 line, from version 2256 to 2283, each written as a
 * parameterless public method on the partial OpusUpdate class. Each method carries an OpusDB
 * attribute whose first and third arguments equal the number in the method's name. Many steps
 * check DM.ObjectExist before calling DM.CreateField, CreateIndex or CreateTable, so a rerun skips
 * objects that already exist. Other steps send raw SQL through MSSQLDM.ExecuteSQL, rebuild stored
 * procedures with DM.CreateSP, or set predefined rows through DM.UpdatePreDefValue. Steps 2269,
 * 2271 and 2280 are declared after the region blocks, and their own regions, like every region
 * after 2283, are empty.
 */
#region USINGS
using System;
using System.Collections;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;
#endregion

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region OpusUpdate

        #region Opus 7.1



        #region DataDBVersion 2256 -> 2257


        /// <summary>
        /// The first argument matches the version the step starts from (the left number of the
        /// region). The last argument is OpusBuild.No here; some later steps use IPlus or Munter
        /// instead.
        /// </summary>
        [OpusDB(2256, OpusAppVer.Opus71, 2256, OPUS.Main.OpusBuild.General)]
        public void Update2256()
        {
            // The whole IF EXISTS ... BEGIN ... END block is built as one string, so the existence
            // check and the insert go to the server together in a single ExecuteSQL call.
            StringBuilder sqlQuery = new StringBuilder();
            // If treatment list 34BB902A-... is absent, nothing is inserted and the step ends
            // without error.
            sqlQuery.Append("IF EXISTS (SELECT * \n");
            // Every appended fragment ends in "\n" or a space, so adjacent keywords and
            // identifiers stay separated once the pieces are joined.
            sqlQuery.Append("           FROM   TreatmentList \n");
            sqlQuery.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlQuery.Append("  BEGIN \n");
            sqlQuery.Append("      INSERT INTO lnkTreatmentList \n");
            sqlQuery.Append("                  (TreatmentList_GUID, \n");
            sqlQuery.Append("                   Treatment_GUID, \n");
            sqlQuery.Append("                   Priority) \n");
            // The list GUID is selected as a literal, so every row from Treatment gets the same
            // TreatmentList_GUID without a join.
            sqlQuery.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sqlQuery.Append("             TreatmentGUID, \n");
            // Because Priority is selected as a constant, it is the same for every row, whatever
            // order the treatments come back in.
            sqlQuery.Append("             2014 \n");
            sqlQuery.Append("      FROM   Treatment \n");
            // Only GUIDs found in Treatment produce a link row; listed GUIDs missing from the
            // database are skipped. Each inserted link gets Priority 2014.
            sqlQuery.Append("      WHERE  TreatmentGUID IN ( 'C05C2D7F-A251-408A-90CE-11FE21B31038', '12AA644E-E3AD-439C-8F2F-760601D831FF', '1C5D833C-FC92-4638-9047-BA0BABDC527F', '0229FF01-DB0E-4CDD-88F9-11F97006C533', \n");
            sqlQuery.Append("                                '67AAC82D-5342-4296-A6F0-6D93E14168AF', '069586A6-00F1-4F68-B1D8-A454466CB71B', 'C3D87EF9-9A0A-47BE-A1E6-D7BB867D301D', 'B6DC916B-AD71-4C65-B6F7-E152E470E0C9', \n");
            sqlQuery.Append("                                'F347E1DD-DDBC-49F0-887F-00170316FD00', '9A6C3A5F-A475-45F6-B1DA-18F8DE7163C3', 'F661AE78-CDCD-4D94-8C71-59AB9AF67B6E', '0B0F4042-C456-4790-A6C6-D0FE074F876C', \n");
            sqlQuery.Append("                                '1C582892-4605-4707-9C70-294CB76B74C9', 'D4687C12-1B5E-4DCB-843C-AC4D6F1AEA84', '8F9F62BE-5091-4A4D-A7AC-98E79F7FA5A9', 'A9EF7365-B7E5-4DEC-BA87-3D1E206D1996', \n");
            // The IN list holds twenty GUIDs, four per appended line, so at most twenty link rows
            // come from one run.
            sqlQuery.Append("                                '8C8AA462-300D-4A88-9064-9144B971B7A5', '8774D55A-CD4A-47EA-88CB-91E124936E6B', '08E1F6BC-5254-40C4-8FA3-F2FD69AB37EA', 'C1836503-1490-4FF3-A482-41A8235D99C4' ) \n");
            sqlQuery.Append("  END ");

            // With no transaction opened here, the insert is a single statement, so it either adds
            // all matching rows or none.
            MSSQLDM.ExecuteSQL(sqlQuery.ToString());
        }

        #endregion

        #region DataDBVersion 2257 -> 2258


        /// <summary>
        /// The body is empty, so moving from 2257 to 2258 makes no database change.
        /// </summary>
        [OpusDB(2257, OpusAppVer.Opus71, 2257, OPUS.Main.OpusBuild.General)]
        public void Update2257()
        {
        }

        #endregion

        #region DataDBVersion 2258 -> 2259


        /// <summary>
        /// Like the other column steps, this passes only the table and column names; nothing here
        /// gives the column's type.
        /// </summary>
        [OpusDB(2258, OpusAppVer.Opus71, 2258, OPUS.Main.OpusBuild.General)]
        public void Update2258()
        {
            // The existence check makes the step harmless to run again. CreateField is reached
            // only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "ResponseDate"))
            {
                // This line is reached only when ObjectExist returns false for ResponseDate.
                DM.CreateField("SeClaimMessageFileItems", "ResponseDate");
            }
        }

        #endregion

        #region DataDBVersion 2259 -> 2260


        [OpusDB(2259, OpusAppVer.Opus71, 2259, OPUS.Main.OpusBuild.General)]
        public void Update2259()
        {
            // The same index name goes to ObjectExist and to CreateIndex. If the two strings ever
            // differed, the check would not find the index and CreateIndex would be attempted on
            // every run.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }
        }

        #endregion

        #region DataDBVersion 2269 -> 2270


		
		#endregion
		
        #region DataDBVersion 2270 -> 2271


        /// <summary>
        /// Same guarded pattern as step 2258, applied to the PropText column of DeviationProp.
        /// </summary>
        [OpusDB(2270, OpusAppVer.Opus71, 2270, OPUS.Main.OpusBuild.General)]
        public void Update2270()
        {
            if (!DM.ObjectExist(ObjectType.Column, "DeviationProp", "PropText"))
            {
                DM.CreateField("DeviationProp", "PropText");
            }
        }

        #endregion

        #region DataDBVersion 2271 -> 2272



        #endregion

        #region DataDBVersion 2272 -> 2273


        [OpusDB(2272, OpusAppVer.Opus71, 2272, OPUS.Main.OpusBuild.General)]
        public void Update2272()
        {
            // AlternativeId is added to Journal only when ObjectExist reports it missing.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "AlternativeId"))
            {
                DM.CreateField("Journal", "AlternativeId");
            }
        }

        #endregion

        #region DataDBVersion 2273 -> 2274


        /// <summary>
        /// The body is empty, so this step makes no change to the database.
        /// </summary>
        [OpusDB(2273, OpusAppVer.Opus71, 2273, OPUS.Main.OpusBuild.General)]
        public void Update2273()
        {
        }

        #endregion

        #region DataDBVersion 2279 -> 2280


        [OpusDB(2279, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General)]
        public void Update2279()
        {
            // Only the column addition is guarded; the three CreateSP calls below run on every
            // execution of this step.
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "CareModel"))
            {
                DM.CreateField("CountyActor", "CareModel");
            }
            // Rebuilt after CareModel is added, for the same reason: a procedure referencing the
            // new column needs it to exist.
            DM.CreateSP("SelectCustomer");
            // The three procedures are rebuilt one after another, after the column step, whether
            // or not CareModel had to be created.
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        #endregion

        #region DataDBVersion 2280 -> 2281



        #endregion
		
        #region DataDBVersion 2281 -> 2282


        [OpusDB(2281, OpusAppVer.Opus71, 2281, OPUS.Main.OpusBuild.General)]
        public void Update2281()
        {
            // Unlike the other column checks in this file, this condition is not negated: the
            // change runs only when StatusFreeText already exists, and nothing happens otherwise.
            if (DM.ObjectExist(ObjectType.Column, "lnkKlinikPasient", "StatusFreeText"))
            {
                // ALTER COLUMN fails on a missing column, hence the existence check. NULL is
                // stated explicitly so existing null values remain valid.
                this.MSSQLDM.ExecuteSQL("Alter Table lnkKlinikPasient Alter Column StatusFreeText nvarchar(4000) NULL");
            }
        }

        #endregion

        #region DataDBVersion 2282 -> 2283


        [OpusDB(2282, OpusAppVer.Opus71, 2282, OPUS.Main.OpusBuild.General)]
        public void Update2282()
        {
            // No existence check guards this call, so the procedure is rebuilt every time this
            // step runs.
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        #endregion
		
        #region DataDBVersion 2283 -> 2284


        [OpusDB(2283, OpusAppVer.Opus71, 2283, OPUS.Main.OpusBuild.General)]
        public void Update2283()
        {
            // ID 74 is addressed directly here and again in step 2292, so later steps see whatever
            // text the last of them wrote.
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Egen - skapa sin egen receptlista, och skicka egna recept. Alla - skapa nya recept och receptlistor till alla, och skicka alla recept.' WHERE PermissionEntityID=74");
            
            // For tables, ObjectExist gets the table name as both the table and the object name.
            if (!DM.ObjectExist(ObjectType.Table, "PrescriptionList", "PrescriptionList"))
            {
                DM.CreateTable("PrescriptionList");
            }
            
            // Each table is checked on its own, so if only PrescriptionList exists,
            // lnkPrescriptionList is still created, and the reverse.
            if (!DM.ObjectExist(ObjectType.Table, "lnkPrescriptionList", "lnkPrescriptionList"))
            {
                DM.CreateTable("lnkPrescriptionList");
            }            
        }

        #endregion
		
        #region DataDBVersion 2284 -> 2285



        #endregion
		
        #region DataDBVersion 2285 -> 2286



        #endregion
		
        #region DataDBVersion 2286 -> 2287



        #endregion
		
        #region DataDBVersion 2287 -> 2288



        #endregion

		#region DataDBVersion 2288 -> 2289



        #endregion
		
        #region DataDBVersion 2289 -> 2290



        #endregion
		
        #region DataDBVersion 2290 -> 2291



        #endregion

        #region DataDBVersion 2291 -> 2292


		
        #endregion
		
        #region DataDBVersion 2292 -> 2293



        #endregion

        #region DataDBVersion 2293 -> 2294



        #endregion

        #region DataDBVersion 2294 -> 2300



        #endregion
		
        #region DataDBVersion 2300 -> 2301



        #endregion

        #region DataDBVersion 2301 -> 2302


        
		#endregion
		
        #region DataDBVersion 2302 -> 2303


        
		#endregion
		
        #region DataDBVersion 2308 -> 2309



        #endregion
		
        #region DataDBVersion 2309 -> 2310



        #endregion
		
        #region DataDBVersion 2310 -> 2311



        #endregion
		
        #region DataDBVersion 2315 -> 2316



        #endregion
		
        #region DataDBVersion 2316 -> 2317



        #endregion
		
        #region DataDBVersion 2317 -> 2318



        #endregion

        #region DataDBVersion 2318 -> 2319



        #endregion
		
        #region DataDBVersion 2319 -> 2320



        #endregion

        #region DataDBVersion 2324 -> 2325


        
		#endregion
		
        #region DataDBVersion 2325 -> 2326


        
		#endregion
		
        #region DataDBVersion 2326 -> 2327



        #endregion
		
        #region DataDBVersion 2327 -> 2328



        #endregion
		
        #region DataDBVersion 2328 -> 2329



        #endregion
		
        #region DataDBVersion 2329 -> 2330



        #endregion
		
        #region DataDBVersion 2330 -> 2331



        #endregion
		
        #region DataDBVersion 2331 -> 2332


		
		#endregion

        #region DataDBVersion 2332 -> 2333



        #endregion

        #region DataDBVersion 2337 -> 2338



        #endregion

        #region DataDBVersion 2338 -> 2339



        #endregion

        #region DataDBVersion 2339 -> 2340



        #endregion

        #region DataDBVersion 2340 -> 2341



        #endregion

        #region DataDBVersion 2341 -> 2342



        #endregion

        #region DataDBVersion 2342 -> 2343



        #endregion
		
        #region DataDBVersion 2346 -> 2347



        #endregion

        #region DataDBVersion 2347 -> 2348



        #endregion

        #region DataDBVersion 2348 -> 2349



        #endregion

        #region DataDBVersion 2349 -> 2350



        #endregion

        #region DataDBVersion 2350 -> 2351


        #endregion

        #region DataDBVersion 2351 -> 2352



        #endregion

        #region DataDBVersion 2352 -> 2353



        #endregion

        #region DataDBVersion 2353 -> 2354



        #endregion

        #region DataDBVersion 2354 -> 2355


        #endregion

        #region DataDBVersion 2355 -> 2356


        #endregion

        #region DataDBVersion 2356 -> 2357


        #endregion

        #region DataDBVersion 2357 -> 2358


        #endregion

        #region DataDBVersion 2358 -> 2359


        #endregion

        #region DataDBVersion 2359 -> 2360


        #endregion

        #region DataDBVersion 2369 -> 2370



        #endregion
        
        #region DataDBVersion 2370 -> 2371


        #endregion
        
        #region DataDBVersion 2371 -> 2372


        #endregion

        #region DataDBVersion 2372 -> 2373


        #endregion

        #endregion

        #endregion

        /// <summary>
        /// Although it sits outside the region blocks, this method has the same attribute shape as
        /// the others, with 2269 as both version arguments.
        /// </summary>
        [OpusDB(2269, OpusAppVer.Opus71, 2269, OPUS.Main.OpusBuild.General)]
        public void Update2269()
        {
            // The row is chosen by casting the Entity enum member to int. That number is the key
            // passed to UpdatePreDefValue, together with the PermissionEntity table taken from
            // DM.DB.PreDefinedDataTables.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.SocialInsuranceCoverage, true);
        }
        /// <summary>
        /// The 2271 step changes data, not schema, by running two Supply special functions.
        /// </summary>
        [OpusDB(2271, OpusAppVer.Opus71, 2271, OPUS.Main.OpusBuild.General)]
        public void Update2271()
        {
            // The Supply object gets the updater's LoginInfo before either special function is
            // called, so both run against the database being upgraded.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            // Both special functions get eSpecialFunctionUpdateOption.DoUpdate. They run in this
            // order, social insurance first and then planned/completed, each on the same Supply
            // instance.
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.DoUpdate);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.DoUpdate);
        }
        /// <summary>
        /// Same pattern as step 2269, but it targets the Setting predefined table instead of
        /// PermissionEntity.
        /// </summary>
        [OpusDB(2280, OpusAppVer.Opus71, 2280, OPUS.Main.OpusBuild.General)]
        public void Update2280()
        {
            // The Setting enum member is cast to int to pick the predefined row, and the same true
            // flag is passed as in step 2269.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.UseBusinessFilterEverywhere, true);
        }
    }
}
