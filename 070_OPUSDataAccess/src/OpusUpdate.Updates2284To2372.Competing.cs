// earlier copies of the steps 2284-2372: the later copies build in OpusUpdate.Updates2284To2425
using System;
using System.Collections;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// These update steps add missing columns, tables and indexes, drop an index and a foreign
        /// key, and recreate views, a function and procedures. They also turn on predefined
        /// permission entities, settings and codes, and correct data with raw SQL. Schema changes
        /// are made only after DM.ObjectExist reports the object missing or present as needed, so a
        /// repeated run skips what is already done. Plain data updates, such as those in 2341 and
        /// 2370, carry no such check. Some steps act only for one build flag, for Business rows
        /// with listed BusinessLicenseID values, or for economy types that MainFetcher reads.
        /// </summary>
        [OpusDB(2284, OpusAppVer.Opus71, 2284, OPUS.Main.OpusBuild.General)]
        public void Update2284()
        {
            // The field is added only when missing. Step 2289 drops the foreign key named for this
            // column if that key exists.
            if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "User_ID"))
            {
                DM.CreateField("XRaySettings", "User_ID");
            }
        }
        [OpusDB(2286, OpusAppVer.Opus71, 2286, OPUS.Main.OpusBuild.General)]
        public void Update2286()
        {
        }
        [OpusDB(2287, OpusAppVer.Opus71, 2287, OPUS.Main.OpusBuild.General)]
        public void Update2287()
        {
        }
        [OpusDB(2288, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General)]
        public void Update2288()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "UseEKelaWarnings"))
            {
                // The column comes first, and then the Business view and both Business procedures
                // are recreated. Step 2354 repeats this rebuild after adding another BusinessActor
                // column.
                DM.CreateField("EconomySettingActor", "UseEKelaWarnings");
            }
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }
        [OpusDB(2289, OpusAppVer.Opus71, 2289, OPUS.Main.OpusBuild.General)]
        public void Update2289()
        {
            if (DM.ObjectExist(ObjectType.ForeignKey, "XRaySettings", "FK_XRaySettings_User_ID"))
            {
                // The key is dropped only when present, so the step succeeds on a database that
                // never had it.
                DM.DeleteForeignKey("XRaySettings", "FK_XRaySettings_User_ID");
            }
        }
        [OpusDB(2290, OpusAppVer.Opus71, 2290, OPUS.Main.OpusBuild.General)]
        public void Update2290()
        {
        }
        [OpusDB(2291, OpusAppVer.Opus71, 2291, OPUS.Main.OpusBuild.General)]
        public void Update2291()
        {
            // The query returns whole Business rows, but only their count is used below: one
            // active row with that licence ID is enough.
            string strSQL = "SELECT *\n" +
                            "FROM Business\n" +
                            "WHERE BusinessLicenseID = 368499\n" +
                            "    AND ActiveLicense = 1\n";
            ArrayList objBusiness_ArrayList = this.MSSQLDM.ExecuteSQLReader(strSQL);

            // Both conditions must hold: the current build flags share a bit with one particular
            // build, and the query found at least one row. The query itself runs whatever the
            // build.
            if (((int)this.ObjDataDBVersion.CurrentBuild & (int)OpusBuild.Munter) > 0 &&
                objBusiness_ArrayList.Count > 0)
            {
                // Three WorkerGroup rows, picked by their WGID, get EmployeeType 8.
                this.MSSQLDM.ExecuteSQL(@"update WorkerGroup set EmployeeType = 8 where WGID in (738264, 626238, 585265)");
            }
        }
        [OpusDB(2292, OpusAppVer.Opus71, 2292, OPUS.Main.OpusBuild.General)]
        public void Update2292()
        {
            // The row comes from the PermissionEntity predefined table and is keyed by the enum
            // value cast to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.PrescriptionList, true);
            // Entity 74 gets its sort order and description after the predefined row above has
            // been written.
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET SortOrder = 24 WHERE PermissionEntityID = 74");
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tillgång till att skriva ett recept eller inte.' WHERE PermissionEntityID=74");
        }
        [OpusDB(2293, OpusAppVer.Opus71, 2293, OPUS.Main.OpusBuild.General)]
        public void Update2293()
        {
            // Every permission held on the entity, and its default, is set to 64; the entity ID is
            // formatted into the SQL from the enum's numeric value.
            this.MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 64 WHERE PermissionEntity_ID = {0}", (int)OPUS.Main.Entity.PrescriptionList));
            this.MSSQLDM.ExecuteSQL(string.Format("UPDATE PermissionEntity SET DefaultPermission = 64 WHERE PermissionEntityID = {0}", (int)OPUS.Main.Entity.PrescriptionList));
        }
        [OpusDB(2294, OpusAppVer.Opus71, 2294, OPUS.Main.OpusBuild.General)]
        public void Update2294()
        {
        }
        [OpusDB(2301, OpusAppVer.Opus71, 2301, OPUS.Main.OpusBuild.General)]
        public void Update2301()
        {
            // DM.CreateFunction, like CreateSP and CreateView in these steps, is called with no
            // existence check.
            DM.CreateFunction("GetRefDateForHonRed");
        }
        [OpusDB(2302, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.General)]
        public void Update2302()
        {
        }
        [OpusDB(2308, OpusAppVer.Opus71, 2308, OPUS.Main.OpusBuild.General)]
        public void Update2308()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }
        [OpusDB(2309, OpusAppVer.Opus71, 2309, OPUS.Main.OpusBuild.General)]
        public void Update2309()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }
        [OpusDB(2310, OpusAppVer.Opus71, 2310, OPUS.Main.OpusBuild.General)]
        public void Update2310()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }
        [OpusDB(2315, OpusAppVer.Opus71, 2315, OPUS.Main.OpusBuild.General)]
        public void Update2315()
        {
            // Step 2317 drops this index again and replaces it with one that also covers
            // School_ID.
            if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
            {
                DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
            }
        }
        [OpusDB(2316, OpusAppVer.Opus71, 2316, OPUS.Main.OpusBuild.General)]
        public void Update2316()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CostEstimate", "TotalVAT"))
            {
                DM.CreateField("CostEstimate", "TotalVAT");
            }
        }
        [OpusDB(2317, OpusAppVer.Opus71, 2317, OPUS.Main.OpusBuild.General)]
        public void Update2317()
        {
            // The old index is dropped before School_ID is added and the new index is created,
            // because the column must exist before an index that names it can be built. Each part
            // checks for itself, so a run that stopped halfway can be repeated.
            if (DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
            {
                DM.DeleteIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
            }

            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "School_ID"))
            {
                DM.CreateField("CustomerHistory", "School_ID");
            }

            if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID"))
            {
                DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID");
            }
        }
        [OpusDB(2318, OpusAppVer.Opus71, 2318, OPUS.Main.OpusBuild.General)]
        public void Update2318()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.IPLUS_PatientSchool, true);
        }
        [OpusDB(2319, OpusAppVer.Opus71, 2319, OPUS.Main.OpusBuild.General)]
        public void Update2319()
        {
            // With the LEFT JOIN every history row is updated. A row whose Customer_ID matches a
            // patient takes that patient's School_ID, and a row with no match gets NULL.
            this.MSSQLDM.ExecuteSQL("Update CH SET CH.School_ID = P.School_ID From CustomerHistory CH LEFT JOIN Patient P on P.ActorID = CH.Customer_ID;");
        }
        [OpusDB(2324, OpusAppVer.Opus71, 2324, OPUS.Main.OpusBuild.General)]
        public void Update2324()
        {
        }
        [OpusDB(2325, OpusAppVer.Opus71, 2325, OPUS.Main.OpusBuild.General)]
        public void Update2325()
        {
            this.DM.CreateSP("SelectUserPermissionList");
        }
        [OpusDB(2326, OpusAppVer.Opus71, 2326, OPUS.Main.OpusBuild.General)]
        public void Update2326()
        {

        }
        [OpusDB(2327, OpusAppVer.Opus71, 2327, OPUS.Main.OpusBuild.General)]
        public void Update2327()
        {
            // The query counts active Business rows whose licence ID is one of fourteen listed
            // values, with the lines joined by Environment.NewLine.
            string sqlQuery = "SELECT COUNT(*) AS NumberOfRows" + Environment.NewLine;
            sqlQuery += "FROM Business" + Environment.NewLine;
            sqlQuery += "WHERE ActiveLicense = 1" + Environment.NewLine;
            sqlQuery += "AND BusinessLicenseID IN (" + Environment.NewLine;
            sqlQuery += "1020989, 1020990, 1020991, 1020992, 1020993," + Environment.NewLine;
            sqlQuery += "1020994, 1020995, 1020996, 1020997, 1020998," + Environment.NewLine;
            sqlQuery += "1020999, 1021001, 1021027, 1021038)" + Environment.NewLine;

            int count = 0;
            string errors = string.Empty;
            // ExecuteSQLScalar returns the COUNT(*) as an object, which is unboxed to int. The row
            // count comes from that result, not from the ref variable named count.
            if ((int)this.MSSQLDM.ExecuteSQLScalar(sqlQuery, ref count, ref errors) > 0)
            {
                // When any of the listed licences is active, every EcoExport row gets ExportNo
                // equal to its own ID; for example, ID 15 gives ExportNo 15.
                _objMSSQLDM.ExecuteSQL("UPDATE EcoExport SET ExportNo = EcoExportID");
            }
        }
        [OpusDB(2328, OpusAppVer.Opus71, 2328, OPUS.Main.OpusBuild.General)]
        public void Update2328()
        {

        }
        [OpusDB(2329, OpusAppVer.Opus71, 2329, OPUS.Main.OpusBuild.General)]
        public void Update2329()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PermissionEntity", "AlternativeDescription"))
            {
                DM.CreateField("PermissionEntity", "AlternativeDescription");
            }

            // Only entity 197 gets this alternative description, after the step has made sure the
            // column exists.
            string alternativeSwe = "Skapa egna eller alla receptlistor under «Verktyg|Vald behandlare|Receptlistor».";

            _objMSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET AlternativeDescription = '" + alternativeSwe + "' WHERE PermissionEntityID = 197");
        }
        [OpusDB(2330, OpusAppVer.Opus71, 2330, OPUS.Main.OpusBuild.General)]
        public void Update2330()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SMS", "DeletedBooking"))
            {
                // A missing DeletedBooking column on SMS is added, and an existing one is left as
                // it is.
                DM.CreateField("SMS", "DeletedBooking");
            }
        }
        [OpusDB(2331, OpusAppVer.Opus71, 2331, OPUS.Main.OpusBuild.General)]
        public void Update2331()
        {
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "UseDailyCashRecord"))
            {
                // The fill runs only in the same call that creates the column, so a repeated run
                // never overwrites values already set. A system gets 1 when any TransReg row's
                // business maps, through BusinessActor.BusinessLicenseID, to its Accounting_ID,
                // and 0 otherwise.
                DM.CreateField("AccountingSystem", "UseDailyCashRecord");
                
                StringBuilder mySQL = new StringBuilder();
                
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
        [OpusDB(2332, OpusAppVer.Opus71, 2332, OPUS.Main.OpusBuild.General)]
        public void Update2332()
        {
            if (DM.ObjectExist(ObjectType.Column, "FiClaimMessage", "SettlementNumber"))
            {
                // Only an existing column is altered; it keeps int as its type and from then on
                // allows NULL.
                this.MSSQLDM.ExecuteSQL("Alter Table FiClaimMessage Alter Column SettlementNumber int NULL");
            }
        }
        [OpusDB(2337, OpusAppVer.Opus71, 2337, OPUS.Main.OpusBuild.General)]
        public void Update2337()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.IPLUS_PatientRelations, true);
        }
        [OpusDB(2338, OpusAppVer.Opus71, 2338, OPUS.Main.OpusBuild.General)]
        public void Update2338()
        {

        }
        [OpusDB(2339, OpusAppVer.Opus71, 2339, OPUS.Main.OpusBuild.General)]
        public void Update2339()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DentistRefferals, true);
        }
        [OpusDB(2340, OpusAppVer.Opus71, 2340, OPUS.Main.OpusBuild.General)]
        public void Update2340()
        {
            
        }
        [OpusDB(2341, OpusAppVer.Opus71, 2341, OPUS.Main.OpusBuild.General)]
        public void Update2341()
        {
            // Only rows with status U and EcoExport_ID 0 that have no Hon amount but do have a
            // technician amount get -1. Rows changed in an earlier run no longer match.
            this.MSSQLDM.ExecuteSQL("UPDATE Journal SET EcoExport_ID = -1 WHERE Status = 'U' AND EcoExport_ID = 0 AND (Hon IS NULL OR Hon = 0) AND TechnicanAmount IS NOT NULL; ");
        }
        [OpusDB(2342, OpusAppVer.Opus71, 2342, OPUS.Main.OpusBuild.General)]
        public void Update2342()
        {
            DM.CreateView("ExternalMessageRecipientView");
        }
        [OpusDB(2346, OpusAppVer.Opus71, 2346, OPUS.Main.OpusBuild.General)]
        public void Update2346()
        {
        }
        [OpusDB(2347, OpusAppVer.Opus71, 2347, OPUS.Main.OpusBuild.General)]
        public void Update2347()
        {
        }
        [OpusDB(2348, OpusAppVer.Opus71, 2348, OPUS.Main.OpusBuild.General)]
        public void Update2348()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_PatientReplacement, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_PatientParentsSchool, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.SupplierAutomaticSetup, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.IPLUS_Vaccination, true);
        }
        [OpusDB(2349, OpusAppVer.Opus71, 2349, OPUS.Main.OpusBuild.General)]
        public void Update2349()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.InvoiceUpdate, true);
        }
        [OpusDB(2350, OpusAppVer.Opus71, 2350, OPUS.Main.OpusBuild.General)]
        public void Update2350()
        {
            // The item code group row is written before the item codes and treatment codes.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"],(int) OPUS.Main.DataDB.ItemCodeGroup.VAT_Excepted_Sundsvall,true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (int)OPUS.Main.DataDB.ItemCode.VatCodeGroup_Sundsvall_Fr, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (int)OPUS.Main.DataDB.ItemCode.VatCodeGroup_Sundsvall_Af, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (int)OPUS.Main.DataDB.TreatmentCode.VisitFee_Sundsvall_Fr, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (int)OPUS.Main.DataDB.TreatmentCode.VisitFee_Sundsvall_Af, true);
                        
        }
        [OpusDB(2351, OpusAppVer.Opus71, 2351, OPUS.Main.OpusBuild.General)]
        public void Update2351()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.InvoiceUpdate, true);
        }
        [OpusDB(2353, OpusAppVer.Opus71, 2353, OPUS.Main.OpusBuild.General)]
        public void Update2353()
        {
            // MainFetcher is given the fetcher's LoginInfo, so it reads the economy type through
            // the same login.
            EconomyType economyType = new Main.MainFetcher
            {
                LoginInfo = this.DBFetcher.LoginInfo
            }.GetDBEconomyType();
      
            if (economyType == EconomyType.SJUKINTYGM || economyType == EconomyType.TRIO)
            {
                // A journal row is marked -1 when it has code 2200 or 2300, status U and no
                // export, and its Dato or RefDato lies before its company's earliest export whose
                // year is below the query's cut-off. A company with no such export gives a NULL
                // minimum, so the comparison is not true and its rows stay unmarked.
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
        [OpusDB(2354, OpusAppVer.Opus71, 2354, OPUS.Main.OpusBuild.General)]
        public void Update2354()
        {
            // The column is added before the procedures and the view are recreated. Here the
            // procedures come before the view, the reverse of the order in 2288.
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "MunterClinicId"))
            {
                DM.CreateField("BusinessActor", "MunterClinicId");
            }

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateView("Business");
        }
        [OpusDB(2355, OpusAppVer.Opus71, 2355, OPUS.Main.OpusBuild.General)]
        public void Update2355()
        {
            if (!DM.ObjectExist(ObjectType.Table, "JournalMotivation", "JournalMotivation"))
            {
                DM.CreateTable("JournalMotivation");
            }
        }
        [OpusDB(2356, OpusAppVer.Opus71, 2356, OPUS.Main.OpusBuild.General)]
        public void Update2356()
        {
            
        }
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

            // The two CountyActor columns are checked and added separately, before the three
            // customer procedures are recreated.
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("SelectCustomer");
        }
        [OpusDB(2358, OpusAppVer.Opus71, 2358, OPUS.Main.OpusBuild.General)]
        public void Update2358()
        {
            if (!DM.ObjectExist(ObjectType.Table, "BetalingFinalInvoice","BetalingFinalInvoice"))
            {
                DM.CreateTable("BetalingFinalInvoice");
            }

        }
        [OpusDB(2359, OpusAppVer.Opus71, 2359, OPUS.Main.OpusBuild.General)]
        public void Update2359()
        {
            // The Supply object is built with the login's database culture and given the same
            // LoginInfo before both special functions run with DoUpdate.
            Supply supply = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = this.MSSQLDM.LoginInfo;
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.DoUpdate);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.DoUpdate);

            //Add treatment to treatment list
            StringBuilder sqlQuery = new StringBuilder();
            // The link is inserted only when the target treatment list exists. The SELECT adds one
            // row per matching treatment with a fixed priority, and adds none if that treatment is
            // missing. The insert does not check for an existing link.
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
        [OpusDB(2369, OpusAppVer.Opus71, 2369, OPUS.Main.OpusBuild.General)]
        public void Update2369()
        {
        }
        [OpusDB(2370, OpusAppVer.Opus71, 2370, OPUS.Main.OpusBuild.General)]
        public void Update2370()
        {
            // Each of the six columns is checked on its own, so a database missing only some of
            // them gets just those.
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

            // These updates run on every execution, after the columns exist. They set supplier 1
            // on every row of the three tables, overwriting any value already there.
            MSSQLDM.ExecuteSQL("UPDATE SMSSettings SET SMS_SupplierId = 1;");
            MSSQLDM.ExecuteSQL("UPDATE SMS SET SMS_SupplierId = 1;");
            MSSQLDM.ExecuteSQL("UPDATE SMSReply SET SMS_SupplierId = 1;");

        }
        [OpusDB(2371, OpusAppVer.Opus71, 2371, OPUS.Main.OpusBuild.General)]
        public void Update2371()
        {
        }
        [OpusDB(2372, OpusAppVer.Opus71, 2372, OPUS.Main.OpusBuild.General)]
        public void Update2372()
        {
        }
        [OpusDB(2285, OpusAppVer.Opus71, 2285, OPUS.Main.OpusBuild.General)]
        public void Update2285()
        {
        }
        [OpusDB(2300, OpusAppVer.Opus71, 2300, OPUS.Main.OpusBuild.General)]
        public void Update2300()
        {
            // Setting rows are written the same way as permission entities: from the Setting
            // predefined table, keyed by the enum value cast to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.EconomyUseExportRows, true);
        }
        [OpusDB(2352, OpusAppVer.Opus71, 2352, OPUS.Main.OpusBuild.General)]
        public void Update2352()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)OPUS.Main.Setting.Economy_OnlyExportFreeToProvider, true);
        }
    }
}
