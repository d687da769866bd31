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
            StringBuilder sqlQuery = new StringBuilder();
            // If treatment list 34BB902A-... is absent, nothing is inserted and the step ends
            // without error.
            sqlQuery.Append("IF EXISTS (SELECT * \n");
            sqlQuery.Append("           FROM   TreatmentList \n");
            sqlQuery.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlQuery.Append("  BEGIN \n");
            sqlQuery.Append("      INSERT INTO lnkTreatmentList \n");
            sqlQuery.Append("                  (TreatmentList_GUID, \n");
            sqlQuery.Append("                   Treatment_GUID, \n");
            sqlQuery.Append("                   Priority) \n");
            sqlQuery.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sqlQuery.Append("             TreatmentGUID, \n");
            sqlQuery.Append("             2014 \n");
            sqlQuery.Append("      FROM   Treatment \n");
            // Only GUIDs found in Treatment produce a link row; listed GUIDs missing from the
            // database are skipped. Each inserted link gets Priority 2014.
            sqlQuery.Append("      WHERE  TreatmentGUID IN ( 'C05C2D7F-A251-408A-90CE-11FE21B31038', '12AA644E-E3AD-439C-8F2F-760601D831FF', '1C5D833C-FC92-4638-9047-BA0BABDC527F', '0229FF01-DB0E-4CDD-88F9-11F97006C533', \n");
            sqlQuery.Append("                                '67AAC82D-5342-4296-A6F0-6D93E14168AF', '069586A6-00F1-4F68-B1D8-A454466CB71B', 'C3D87EF9-9A0A-47BE-A1E6-D7BB867D301D', 'B6DC916B-AD71-4C65-B6F7-E152E470E0C9', \n");
            sqlQuery.Append("                                'F347E1DD-DDBC-49F0-887F-00170316FD00', '9A6C3A5F-A475-45F6-B1DA-18F8DE7163C3', 'F661AE78-CDCD-4D94-8C71-59AB9AF67B6E', '0B0F4042-C456-4790-A6C6-D0FE074F876C', \n");
            sqlQuery.Append("                                '1C582892-4605-4707-9C70-294CB76B74C9', 'D4687C12-1B5E-4DCB-843C-AC4D6F1AEA84', '8F9F62BE-5091-4A4D-A7AC-98E79F7FA5A9', 'A9EF7365-B7E5-4DEC-BA87-3D1E206D1996', \n");
            sqlQuery.Append("                                '8C8AA462-300D-4A88-9064-9144B971B7A5', '8774D55A-CD4A-47EA-88CB-91E124936E6B', '08E1F6BC-5254-40C4-8FA3-F2FD69AB37EA', 'C1836503-1490-4FF3-A482-41A8235D99C4' ) \n");
            sqlQuery.Append("  END ");

            MSSQLDM.ExecuteSQL(sqlQuery.ToString());
        }

        #endregion

        #region DataDBVersion 2257 -> 2258


        [OpusDB(2257, OpusAppVer.Opus71, 2257, OPUS.Main.OpusBuild.General)]
        public void Update2257()
        {
        }

        #endregion

        #region DataDBVersion 2258 -> 2259


        [OpusDB(2258, OpusAppVer.Opus71, 2258, OPUS.Main.OpusBuild.General)]
        public void Update2258()
        {
            // The existence check makes the step harmless to run again. CreateField is reached
            // only when the column is missing.
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "ResponseDate"))
            {
                DM.CreateField("SeClaimMessageFileItems", "ResponseDate");
            }
        }

        #endregion

        #region DataDBVersion 2259 -> 2260


        [OpusDB(2259, OpusAppVer.Opus71, 2259, OPUS.Main.OpusBuild.General)]
        public void Update2259()
        {
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7");
            }
        }

        #endregion

        #region DataDBVersion 2269 -> 2270


        [OpusDB(2269, OpusAppVer.Opus71, 2269, OPUS.Main.OpusBuild.General)]
        public void Update2269()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.SocialInsuranceCoverage, true);
        }
		
		#endregion
		
        #region DataDBVersion 2270 -> 2271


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


        [OpusDB(2271, OpusAppVer.Opus71, 2271, OPUS.Main.OpusBuild.General)]
        public void Update2271()
        {
            // The Supply object gets the updater's LoginInfo before either special function is
            // called, so both run against the database being upgraded.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.DoUpdate);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.DoUpdate);
        }

        #endregion

        #region DataDBVersion 2272 -> 2273


        [OpusDB(2272, OpusAppVer.Opus71, 2272, OPUS.Main.OpusBuild.General)]
        public void Update2272()
        {
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "AlternativeId"))
            {
                DM.CreateField("Journal", "AlternativeId");
            }
        }

        #endregion

        #region DataDBVersion 2273 -> 2274


        [OpusDB(2273, OpusAppVer.Opus71, 2273, OPUS.Main.OpusBuild.General)]
        public void Update2273()
        {
        }

        #endregion

        #region DataDBVersion 2279 -> 2280


        [OpusDB(2279, OpusAppVer.Opus71, 2279, OPUS.Main.OpusBuild.General)]
        public void Update2279()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "CareModel"))
            {
                DM.CreateField("CountyActor", "CareModel");
            }
            // Rebuilt after CareModel is added, for the same reason: a procedure referencing the
            // new column needs it to exist.
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        #endregion

        #region DataDBVersion 2280 -> 2281


        [OpusDB(2280, OpusAppVer.Opus71, 2280, OPUS.Main.OpusBuild.General)]
        public void Update2280()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.UseBusinessFilterEverywhere, true);
        }

        #endregion
		
        #region DataDBVersion 2281 -> 2282


        [OpusDB(2281, OpusAppVer.Opus71, 2281, OPUS.Main.OpusBuild.General)]
        public void Update2281()
        {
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
            
            if (!DM.ObjectExist(ObjectType.Table, "PrescriptionList", "PrescriptionList"))
            {
                DM.CreateTable("PrescriptionList");
            }
            
            if (!DM.ObjectExist(ObjectType.Table, "lnkPrescriptionList", "lnkPrescriptionList"))
            {
                DM.CreateTable("lnkPrescriptionList");
            }            
        }

        #endregion
		
        #region DataDBVersion 2284 -> 2285


        [OpusDB(2284, OpusAppVer.Opus71, 2284, OPUS.Main.OpusBuild.General)]
        public void Update2284()
        {
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "User_ID"))
            {
                DM.CreateField("XRaySettings", "User_ID");
            }
        }

        #endregion
		
        #region DataDBVersion 2285 -> 2286


        [OpusDB(2285, OpusAppVer.Opus71, 2285, OPUS.Main.OpusBuild.General)]
        public void Update2285()
        {
        }

        #endregion
		
        #region DataDBVersion 2286 -> 2287


        [OpusDB(2286, OpusAppVer.Opus71, 2286, OPUS.Main.OpusBuild.General)]
        public void Update2286()
        {
        }

        #endregion
		
        #region DataDBVersion 2287 -> 2288


        [OpusDB(2287, OpusAppVer.Opus71, 2287, OPUS.Main.OpusBuild.General)]
        public void Update2287()
        {
        }

        #endregion

		#region DataDBVersion 2288 -> 2289


        [OpusDB(2288, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General)]
        public void Update2288()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "UseEKelaWarnings"))
            {
                DM.CreateField("EconomySettingActor", "UseEKelaWarnings");
            }
            // Created after UseEKelaWarnings is added to EconomySettingActor, so a rebuild sees
            // the current schema.
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        #endregion
		
        #region DataDBVersion 2289 -> 2290


        [OpusDB(2289, OpusAppVer.Opus71, 2289, OPUS.Main.OpusBuild.General)]
        public void Update2289()
        {
            // Only the foreign key is removed. The User_ID column added in step 2284 stays.
            if (DM.ObjectExist(ObjectType.ForeignKey, "XRaySettings", "FK_XRaySettings_User_ID"))
            {
                DM.DeleteForeignKey("XRaySettings", "FK_XRaySettings_User_ID");
            }
        }

        #endregion
		
        #region DataDBVersion 2290 -> 2291


        [OpusDB(2290, OpusAppVer.Opus71, 2290, OPUS.Main.OpusBuild.General)]
        public void Update2290()
        {
        }

        #endregion

        #region DataDBVersion 2291 -> 2292


        [OpusDB(2291, OpusAppVer.Opus71, 2291, OPUS.Main.OpusBuild.General)]
        public void Update2291()
        {
            // This query runs on every build, even those where the Munter check below fails.
            string strSQL = "SELECT *\n" +
                            "FROM Business\n" +
                            "WHERE BusinessLicenseID = 368499\n" +
                            "    AND ActiveLicense = 1\n";
            ArrayList objBusiness_ArrayList = this.MSSQLDM.ExecuteSQLReader(strSQL);

            // CurrentBuild is tested as a bit flag, so the update runs when the Munter bit is set
            // even if other build bits are also set. Both the Munter bit and at least one active
            // business with licence 368499 are required.
            if (((int)this.ObjDataDBVersion.CurrentBuild & (int)OpusBuild.Munter) > 0 &&
                objBusiness_ArrayList.Count > 0)
            {
                this.MSSQLDM.ExecuteSQL(@"update WorkerGroup set EmployeeType = 8 where WGID in (738264, 626238, 585265)");
            }
        }
		
        #endregion
		
        #region DataDBVersion 2292 -> 2293


        [OpusDB(2292, OpusAppVer.Opus71, 2292, OPUS.Main.OpusBuild.General)]
        public void Update2292()
        {
            // The entity is registered before its description and sort order are changed below.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.PrescriptionList, true);
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET SortOrder = 24 WHERE PermissionEntityID = 74");
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tillgång till att skriva ett recept eller inte.' WHERE PermissionEntityID=74");
        }

        #endregion

        #region DataDBVersion 2293 -> 2294


        [OpusDB(2293, OpusAppVer.Opus71, 2293, OPUS.Main.OpusBuild.General)]
        public void Update2293()
        {
            // The permission rows and the entity default are both set to 64, so existing users and
            // new defaults agree for the PrescriptionList entity.
            this.MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 64 WHERE PermissionEntity_ID = {0}", (int)OPUS.Main.Entity.PrescriptionList));
            this.MSSQLDM.ExecuteSQL(string.Format("UPDATE PermissionEntity SET DefaultPermission = 64 WHERE PermissionEntityID = {0}", (int)OPUS.Main.Entity.PrescriptionList));
        }

        #endregion

        #region DataDBVersion 2294 -> 2300


        [OpusDB(2294, OpusAppVer.Opus71, 2294, OPUS.Main.OpusBuild.General)]
        public void Update2294()
        {
        }

        #endregion
		
        #region DataDBVersion 2300 -> 2301


        [OpusDB(2300, OpusAppVer.Opus71, 2300, OPUS.Main.OpusBuild.General)]
        public void Update2300()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.EconomyUseExportRows, true);
        }

        #endregion

        #region DataDBVersion 2301 -> 2302


        [OpusDB(2301, OpusAppVer.Opus71, 2301, OPUS.Main.OpusBuild.General)]
        public void Update2301()
        {
            DM.CreateFunction("GetRefDateForHonRed");
        }
        
		#endregion
		
        #region DataDBVersion 2302 -> 2303


        [OpusDB(2302, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.General)]
        public void Update2302()
        {
        }
        
		#endregion
		
        #region DataDBVersion 2308 -> 2309


        [OpusDB(2308, OpusAppVer.Opus71, 2308, OPUS.Main.OpusBuild.General)]
        public void Update2308()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        #endregion
		
        #region DataDBVersion 2309 -> 2310


        [OpusDB(2309, OpusAppVer.Opus71, 2309, OPUS.Main.OpusBuild.General)]
        public void Update2309()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        #endregion
		
        #region DataDBVersion 2310 -> 2311


        [OpusDB(2310, OpusAppVer.Opus71, 2310, OPUS.Main.OpusBuild.General)]
        public void Update2310()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        #endregion
		
        #region DataDBVersion 2315 -> 2316


        [OpusDB(2315, OpusAppVer.Opus71, 2315, OPUS.Main.OpusBuild.General)]
        public void Update2315()
        {
            if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
            {
                DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
            }
        }

        #endregion
		
        #region DataDBVersion 2316 -> 2317


        [OpusDB(2316, OpusAppVer.Opus71, 2316, OPUS.Main.OpusBuild.General)]
        public void Update2316()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CostEstimate", "TotalVAT"))
            {
                DM.CreateField("CostEstimate", "TotalVAT");
            }
        }

        #endregion
		
        #region DataDBVersion 2317 -> 2318


        [OpusDB(2317, OpusAppVer.Opus71, 2317, OPUS.Main.OpusBuild.General)]
        public void Update2317()
        {
            // The index created in step 2315 is dropped here and replaced by the one below, whose
            // name adds SchoolID.
            if (DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
            {
                DM.DeleteIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
            }

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "School_ID"))
            {
                DM.CreateField("CustomerHistory", "School_ID");
            }

            // The new index is created only after School_ID exists. Creating it first would fail
            // if its definition references that column.
            if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID"))
            {
                DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID");
            }
        }

        #endregion

        #region DataDBVersion 2318 -> 2319


        [OpusDB(2318, OpusAppVer.Opus71, 2318, OPUS.Main.OpusBuild.General)]
        public void Update2318()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.IPLUS_PatientSchool, true);
        }

        #endregion
		
        #region DataDBVersion 2319 -> 2320


        [OpusDB(2319, OpusAppVer.Opus71, 2319, OPUS.Main.OpusBuild.General)]
        public void Update2319()
        {
            // The LEFT JOIN makes CustomerHistory rows with no matching Patient get School_ID
            // NULL. Rows with a matching patient take that patient's School_ID, overwriting any
            // earlier value. The column comes from step 2317.
            this.MSSQLDM.ExecuteSQL("Update CH SET CH.School_ID = P.School_ID From CustomerHistory CH LEFT JOIN Patient P on P.ActorID = CH.Customer_ID;");
        }

        #endregion

        #region DataDBVersion 2324 -> 2325


        [OpusDB(2324, OpusAppVer.Opus71, 2324, OPUS.Main.OpusBuild.General)]
        public void Update2324()
        {
        }
        
		#endregion
		
        #region DataDBVersion 2325 -> 2326


        [OpusDB(2325, OpusAppVer.Opus71, 2325, OPUS.Main.OpusBuild.General)]
        public void Update2325()
        {
            this.DM.CreateSP("SelectUserPermissionList");
        }
        
		#endregion
		
        #region DataDBVersion 2326 -> 2327


        [OpusDB(2326, OpusAppVer.Opus71, 2326, OPUS.Main.OpusBuild.General)]
        public void Update2326()
        {

        }

        #endregion
		
        #region DataDBVersion 2327 -> 2328


        /// <summary>
        /// Tagged IPlus. The body also applies its own licence check before changing anything.
        /// </summary>
        [OpusDB(2327, OpusAppVer.Opus71, 2327, OPUS.Main.OpusBuild.General)]
        public void Update2327()
        {
            string sqlQuery = "SELECT COUNT(*) AS NumberOfRows" + Environment.NewLine;
            sqlQuery += "FROM Business" + Environment.NewLine;
            sqlQuery += "WHERE ActiveLicense = 1" + Environment.NewLine;
            sqlQuery += "AND BusinessLicenseID IN (" + Environment.NewLine;
            sqlQuery += "1020989, 1020990, 1020991, 1020992, 1020993," + Environment.NewLine;
            sqlQuery += "1020994, 1020995, 1020996, 1020997, 1020998," + Environment.NewLine;
            sqlQuery += "1020999, 1021001, 1021027, 1021038)" + Environment.NewLine;

            int count = 0;
            string errors = string.Empty;
            // The scalar is a COUNT(*), so it is cast to int. Any value above zero means at least
            // one of the fourteen listed licences is active.
            if ((int)this.MSSQLDM.ExecuteSQLScalar(sqlQuery, ref count, ref errors) > 0)
            {
                // This sets ExportNo for every EcoExport row, not only rows for the listed
                // licences.
                _objMSSQLDM.ExecuteSQL("UPDATE EcoExport SET ExportNo = EcoExportID");
            }
        }

        #endregion
		
        #region DataDBVersion 2328 -> 2329


        [OpusDB(2328, OpusAppVer.Opus71, 2328, OPUS.Main.OpusBuild.General)]
        public void Update2328()
        {

        }

        #endregion
		
        #region DataDBVersion 2329 -> 2330


        [OpusDB(2329, OpusAppVer.Opus71, 2329, OPUS.Main.OpusBuild.General)]
        public void Update2329()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PermissionEntity", "AlternativeDescription"))
            {
                DM.CreateField("PermissionEntity", "AlternativeDescription");
            }

            // This text is concatenated straight into the SQL literal below, so it must not
            // contain a single quote or the statement breaks.
            string alternativeSwe = "Skapa egna eller alla receptlistor under «Verktyg|Vald behandlare|Receptlistor».";

            // This depends on AlternativeDescription existing, which is why the column is created
            // first in this step.
            _objMSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET AlternativeDescription = '" + alternativeSwe + "' WHERE PermissionEntityID = 197");
        }

        #endregion
		
        #region DataDBVersion 2330 -> 2331


        [OpusDB(2330, OpusAppVer.Opus71, 2330, OPUS.Main.OpusBuild.General)]
        public void Update2330()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SMS", "DeletedBooking"))
            {
                DM.CreateField("SMS", "DeletedBooking");
            }
        }

        #endregion
		
        #region DataDBVersion 2331 -> 2332


        [OpusDB(2331, OpusAppVer.Opus71, 2331, OPUS.Main.OpusBuild.General)]
        public void Update2331()
        {
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "UseDailyCashRecord"))
            {
                // The backfill sits inside the existence check, so it runs only when the column
                // has just been created. A rerun after the column exists keeps any values set
                // since then.
                DM.CreateField("AccountingSystem", "UseDailyCashRecord");
                
                StringBuilder mySQL = new StringBuilder();
                
                // There is no WHERE clause, so every AccountingSystem row is set. A row gets 1
                // when at least one TransReg row belongs to a business whose BusinessLicenseID
                // equals that row's Accounting_ID, and 0 otherwise. The inner query is tied to the
                // outer row through AccountintSystemID.
                mySQL.AppendLine("UPDATE AccountingSystem SET UseDailyCashRecord = ");
                mySQL.AppendLine("    CASE");
                mySQL.AppendLine("       WHEN EXISTS (SELECT NULL FROM TransReg TR ");
                mySQL.AppendLine("\t                INNER JOIN BusinessActor BA ON BA.ActorID = TR.Business_ID ");
                mySQL.AppendLine("\t                INNER JOIN AccountingSystem A ON A.Accounting_ID = BA.BusinessLicenseID");
                mySQL.AppendLine("\t                WHERE A.AccountintSystemID = AccountingSystem.AccountintSystemID) ");
                mySQL.AppendLine("       THEN 1");
                mySQL.AppendLine("       ELSE 0");
                mySQL.AppendLine("    END");

                this.MSSQLDM.ExecuteSQL(mySQL.ToString());
            }
        }
		
		#endregion

        #region DataDBVersion 2332 -> 2333


        [OpusDB(2332, OpusAppVer.Opus71, 2332, OPUS.Main.OpusBuild.General)]
        public void Update2332()
        {
            if (DM.ObjectExist(ObjectType.Column, "FiClaimMessage", "SettlementNumber"))
            {
                // The conversion fails if any existing SettlementNumber value cannot be converted
                // to int, and the step then stops with an error.
                this.MSSQLDM.ExecuteSQL("Alter Table FiClaimMessage Alter Column SettlementNumber int NULL");
            }
        }

        #endregion

        #region DataDBVersion 2337 -> 2338


        [OpusDB(2337, OpusAppVer.Opus71, 2337, OPUS.Main.OpusBuild.General)]
        public void Update2337()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.IPLUS_PatientRelations, true);
        }

        #endregion

        #region DataDBVersion 2338 -> 2339


        [OpusDB(2338, OpusAppVer.Opus71, 2338, OPUS.Main.OpusBuild.General)]
        public void Update2338()
        {

        }

        #endregion

        #region DataDBVersion 2339 -> 2340


        [OpusDB(2339, OpusAppVer.Opus71, 2339, OPUS.Main.OpusBuild.General)]
        public void Update2339()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DentistRefferals, true);
        }

        #endregion

        #region DataDBVersion 2340 -> 2341


        [OpusDB(2340, OpusAppVer.Opus71, 2340, OPUS.Main.OpusBuild.General)]
        public void Update2340()
        {
            
        }

        #endregion

        #region DataDBVersion 2341 -> 2342


        [OpusDB(2341, OpusAppVer.Opus71, 2341, OPUS.Main.OpusBuild.General)]
        public void Update2341()
        {
            // Only rows still at EcoExport_ID 0 are changed. Rows with any other EcoExport_ID keep
            // it, whatever their amounts.
            this.MSSQLDM.ExecuteSQL("UPDATE Journal SET EcoExport_ID = -1 WHERE Status = 'U' AND EcoExport_ID = 0 AND (Hon IS NULL OR Hon = 0) AND TechnicanAmount IS NOT NULL; ");
        }

        #endregion

        #region DataDBVersion 2342 -> 2343


        /// <summary>
        /// Tagged Munter, unlike the neighbouring steps.
        /// </summary>
        [OpusDB(2342, OpusAppVer.Opus71, 2342, OPUS.Main.OpusBuild.General)]
        public void Update2342()
        {
            DM.CreateView("ExternalMessageRecipientView");
        }

        #endregion
		
        #region DataDBVersion 2346 -> 2347


        [OpusDB(2346, OpusAppVer.Opus71, 2346, OPUS.Main.OpusBuild.General)]
        public void Update2346()
        {
        }

        #endregion

        #region DataDBVersion 2347 -> 2348


        [OpusDB(2347, OpusAppVer.Opus71, 2347, OPUS.Main.OpusBuild.General)]
        public void Update2347()
        {
        }

        #endregion

        #region DataDBVersion 2348 -> 2349


        [OpusDB(2348, OpusAppVer.Opus71, 2348, OPUS.Main.OpusBuild.General)]
        public void Update2348()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_PatientReplacement, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_PatientParentsSchool, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.SupplierAutomaticSetup, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_Vaccination, true);
        }

        #endregion

        #region DataDBVersion 2349 -> 2350


        [OpusDB(2349, OpusAppVer.Opus71, 2349, OPUS.Main.OpusBuild.General)]
        public void Update2349()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.InvoiceUpdate, true);
        }

        #endregion

        #region DataDBVersion 2350 -> 2351


        [OpusDB(2350, OpusAppVer.Opus71, 2350, OPUS.Main.OpusBuild.General)]
        public void Update2350()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"],(int) OPUS.Main.DataDB.ItemCodeGroup.VAT_Excepted_Sundsvall,true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (int)OPUS.Main.DataDB.ItemCode.VatCodeGroup_Sundsvall_Fr, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (int)OPUS.Main.DataDB.ItemCode.VatCodeGroup_Sundsvall_Af, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (int)OPUS.Main.DataDB.TreatmentCode.VisitFee_Sundsvall_Fr, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (int)OPUS.Main.DataDB.TreatmentCode.VisitFee_Sundsvall_Af, true);
                        
        }
        #endregion

        #region DataDBVersion 2351 -> 2352


        [OpusDB(2351, OpusAppVer.Opus71, 2351, OPUS.Main.OpusBuild.General)]
        public void Update2351()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.InvoiceUpdate, true);
        }

        #endregion

        #region DataDBVersion 2352 -> 2353


        [OpusDB(2352, OpusAppVer.Opus71, 2352, OPUS.Main.OpusBuild.General)]
        public void Update2352()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.Economy_OnlyExportFreeToProvider, true);
        }

        #endregion

        #region DataDBVersion 2353 -> 2354


        [OpusDB(2353, OpusAppVer.Opus71, 2353, OPUS.Main.OpusBuild.General)]
        public void Update2353()
        {
            // The economy type is read from the database with the updater's own LoginInfo, so the
            // check reflects the database being upgraded.
            EconomyType economyType = new Main.MainFetcher
            {
                LoginInfo = this.DBFetcher.LoginInfo
            }.GetDBEconomyType();
      
            // Only these two economy types get the journal correction. Every other type leaves
            // Journal untouched in this step.
            if (economyType == EconomyType.SJUKINTYGM || economyType == EconomyType.TRIO)
            {
                // A company with no export dated before 2014 makes both MIN subqueries return
                // NULL. Both date comparisons are then unknown, so none of that company's journal
                // rows are changed. Only rows still at EcoExport_ID 0 with status 'U' and Kode
                // 2200 or 2300 are moved to -1.
                string mySQL = @"
                                UPDATE Journal SET EcoExport_ID = -1 WHERE ID IN 
                                (
                                    SELECT ID FROM Journal J
                                    INNER JOIN AccountingSystem A ON J.RID = A.Accounting_ID
                                    WHERE (Dato < (SELECT MIN(E.ExportDate) FROM EcoExport E WHERE E.Company_ID = A.Accounting_ID AND DATEPART(YEAR, E.ExportDate) < 2014) 
                                        OR RefDato < (SELECT MIN(E.ExportDate) FROM EcoExport E WHERE E.Company_ID = A.Accounting_ID AND DATEPART(YEAR, E.ExportDate) < 2014))
                                    AND EcoExport_ID = 0 
                                    AND Status = 'U'
                                    AND Kode IN (2200,2300)
                                )";
                this.MSSQLDM.ExecuteSQL(mySQL);
            }
        }

        #endregion

        #region DataDBVersion 2354 -> 2355


        [OpusDB(2354, OpusAppVer.Opus71, 2354, OPUS.Main.OpusBuild.General)]
        public void Update2354()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "MunterClinicId"))
            {
                DM.CreateField("BusinessActor", "MunterClinicId");
            }

            // The procedures and the view are rebuilt after the column is added. Any of them that
            // use MunterClinicId need the column to exist first.
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateView("Business");
        }
        #endregion

        #region DataDBVersion 2355 -> 2356


        [OpusDB(2355, OpusAppVer.Opus71, 2355, OPUS.Main.OpusBuild.General)]
        public void Update2355()
        {
            // Created only when missing, so a rerun leaves existing JournalMotivation data alone.
            if (!DM.ObjectExist(ObjectType.Table, "JournalMotivation", "JournalMotivation"))
            {
                DM.CreateTable("JournalMotivation");
            }
        }
        #endregion

        #region DataDBVersion 2356 -> 2357


        [OpusDB(2356, OpusAppVer.Opus71, 2356, OPUS.Main.OpusBuild.General)]
        public void Update2356()
        {
            
        }
        #endregion

        #region DataDBVersion 2357 -> 2358


        [OpusDB(2357, OpusAppVer.Opus71, 2357, OPUS.Main.OpusBuild.General)]
        public void Update2357()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "AskIfFinalInvoice"))
            {
                DM.CreateField("CountyActor", "AskIfFinalInvoice");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "MotivationCodes"))
            {
                DM.CreateField("CountyActor", "MotivationCodes");
            }

            // Rebuilt after the two CountyActor columns are added above.
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("SelectCustomer");
        }
        #endregion

        #region DataDBVersion 2358 -> 2359


        [OpusDB(2358, OpusAppVer.Opus71, 2358, OPUS.Main.OpusBuild.General)]
        public void Update2358()
        {
            if (!DM.ObjectExist(ObjectType.Table, "BetalingFinalInvoice","BetalingFinalInvoice"))
            {
                DM.CreateTable("BetalingFinalInvoice");
            }

        }
        #endregion

        #region DataDBVersion 2359 -> 2360


        [OpusDB(2359, OpusAppVer.Opus71, 2359, OPUS.Main.OpusBuild.General)]
        public void Update2359()
        {
            // Repeats the two special functions of step 2271 against the current data.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.DoUpdate);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.DoUpdate);

            //Add treatment to treatment list
            StringBuilder sqlQuery = new StringBuilder();
            // Same pattern as step 2256, for one more treatment, inserted with Priority 2016.
            sqlQuery.Append("IF EXISTS (SELECT * \n");
            sqlQuery.Append("           FROM   TreatmentList \n");
            sqlQuery.Append("           WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') \n");
            sqlQuery.Append("  BEGIN \n");
            sqlQuery.Append("      INSERT INTO lnkTreatmentList \n");
            sqlQuery.Append("                  (TreatmentList_GUID, \n");
            sqlQuery.Append("                   Treatment_GUID, \n");
            sqlQuery.Append("                   Priority) \n");
            sqlQuery.Append("      SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', \n");
            sqlQuery.Append("             TreatmentGUID, \n");
            sqlQuery.Append("             2016 \n");
            sqlQuery.Append("      FROM   Treatment \n");
            sqlQuery.Append("      WHERE  TreatmentGUID IN ( 'E43C5F6B-EE1A-4CD5-939D-0ABC5F532BC9') \n");
            sqlQuery.Append("  END ");
            MSSQLDM.ExecuteSQL(sqlQuery.ToString());
            
        }
        #endregion

        #region DataDBVersion 2369 -> 2370


        [OpusDB(2369, OpusAppVer.Opus71, 2369, OPUS.Main.OpusBuild.General)]
        public void Update2369()
        {
        }

        #endregion
        
        #region DataDBVersion 2370 -> 2371


        [OpusDB(2370, OpusAppVer.Opus71, 2370, OPUS.Main.OpusBuild.General)]
        public void Update2370()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "SMS_SupplierId"))
            {
                DM.CreateField("SMSSettings", "SMS_SupplierId");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "LinkMobilityUserName"))
            {
                DM.CreateField("SMSSettings", "LinkMobilityUserName");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "LinkMobilityServiceId"))
            {
                DM.CreateField("SMSSettings", "LinkMobilityServiceId");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SMSSettings", "LinkMobilityPassword"))
            {
                DM.CreateField("SMSSettings", "LinkMobilityPassword");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SMS", "SMS_SupplierId"))
            {
                DM.CreateField("SMS", "SMS_SupplierId");
            }

            if (!DM.ObjectExist(ObjectType.Column, "SMSReply", "SMS_SupplierId"))
            {
                DM.CreateField("SMSReply", "SMS_SupplierId");
            }

            // These updates must follow the column checks above, or they would fail on a database
            // without SMS_SupplierId. They run on every execution of the step and set supplier 1
            // on all rows of the three tables.
            MSSQLDM.ExecuteSQL("UPDATE SMSSettings SET SMS_SupplierId = 1;");
            MSSQLDM.ExecuteSQL("UPDATE SMS SET SMS_SupplierId = 1;");
            MSSQLDM.ExecuteSQL("UPDATE SMSReply SET SMS_SupplierId = 1;");

        }
        #endregion
        
        #region DataDBVersion 2371 -> 2372


        [OpusDB(2371, OpusAppVer.Opus71, 2371, OPUS.Main.OpusBuild.General)]
        public void Update2371()
        {
        }
        #endregion

        #region DataDBVersion 2372 -> 2373


        [OpusDB(2372, OpusAppVer.Opus71, 2372, OPUS.Main.OpusBuild.General)]
        public void Update2372()
        {
        }
        #endregion

        #endregion

        #endregion
    }
}
