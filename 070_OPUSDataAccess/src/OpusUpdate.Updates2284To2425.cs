/*
 * Applies a series of database upgrade steps, each a public method tagged with an OpusDB attribute
 * whose first and third arguments repeat the number in the method name. Schema work goes through
 * DM (ObjectExist, CreateField, CreateIndex, CreateView, CreateSP, UpdatePreDefValue), and raw SQL
 * goes through MSSQLDM. Most column, index, key and table changes are wrapped in an ObjectExist
 * check, so a step that finds the object already in the desired state skips it. View, procedure
 * and raw UPDATE calls run unguarded. Within a step, new columns are created before the views and
 * procedures that are rebuilt after them, and several steps have empty bodies.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;

using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using System.Data.OleDb;

namespace OPUS.DataAccess
{
        internal partial class OpusUpdate
        {

            #region Updates

            /// <summary>
            /// Adds the User_ID column to XRaySettings only when ObjectExist reports it missing, so
            /// a second run leaves the table unchanged. Update2289 later drops a foreign key on
            /// this same table by name if one is present.
            /// </summary>
            [OpusDB(2284, OpusAppVer.Opus71, 2284, OPUS.Main.OpusBuild.General)]
            public void Update2284()
            {
                // US #9087
                if (!DM.ObjectExist(ObjectType.Column, "XRaySettings", "User_ID"))
                {
                    DM.CreateField("XRaySettings", "User_ID");
                }
            }


            /// <summary>
            /// Empty body: running this step changes nothing in the database.
            /// </summary>
            [OpusDB(2286, OpusAppVer.Opus71, 2286, OPUS.Main.OpusBuild.General)]
            public void Update2286()
            {
            }

            [OpusDB(2287, OpusAppVer.Opus71, 2287, OPUS.Main.OpusBuild.General)]
            public void Update2287()
            {
            }

            /// <summary>
            /// Adds UseEKelaWarnings under an existence guard, then rebuilds the Business view and
            /// its insert and update procedures with no guard. Update2354, Update2389 and
            /// Update2418 repeat the same procedure pair after adding further BusinessActor
            /// columns.
            /// </summary>
            [OpusDB(2288, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General)]
            public void Update2288()
            {
                // US #9322
                if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "UseEKelaWarnings"))
                {
                    DM.CreateField("EconomySettingActor", "UseEKelaWarnings");
                }
              
                // US #9321
                DM.CreateView("Business");
                // The view is rebuilt before the two procedures, the same order used by the later
                // steps that rebuild all three.
                DM.CreateSP("InsertBusiness");
                DM.CreateSP("UpdateBusiness");
            }

            [OpusDB(2289, OpusAppVer.Opus71, 2289, OPUS.Main.OpusBuild.General)]
            public void Update2289()
            {
                // US #9087
                if (DM.ObjectExist(ObjectType.ForeignKey, "XRaySettings", "FK_XRaySettings_User_ID"))
                {
                    // The key is deleted only when ObjectExist finds it, so running the step on a
                    // database without that key does nothing.
                    DM.DeleteForeignKey("XRaySettings", "FK_XRaySettings_User_ID");
                }
            }

            [OpusDB(2290, OpusAppVer.Opus71, 2290, OPUS.Main.OpusBuild.General)]
            public void Update2290()
            {
            }

            /// <summary>
            /// Runs the Business lookup on every database, but changes WorkerGroup only when two
            /// separate conditions both hold.
            /// </summary>
            [OpusDB(2291, OpusAppVer.Opus71, 2291, OPUS.Main.OpusBuild.General)]
            public void Update2291()
            {
                // US #9323
                string strQuery = "SELECT *\nFROM Business\nWHERE BusinessLicenseID = 368499\n    AND ActiveLicense = 1\n";
                // ExecuteSQLReader returns its rows as an ArrayList. Only the Count is used below,
                // so any single matching active row is enough and the row contents are ignored.
                ArrayList arrReturn = MSSQLDM.ExecuteSQLReader(strQuery);
                DataDBVersion objDataDBVersion = ObjDataDBVersion;
                // The bitwise AND tests one flag in CurrentBuild. A build value of 6 gives 6 & 4 =
                // 4, which passes, while 3 gives 3 & 4 = 0 and skips the update even if the query
                // found rows. ObjDataDBVersion is read into a local before the test.
                if (((int)objDataDBVersion.CurrentBuild & 4) > 0 && arrReturn.Count > 0)
                {
                    // Sets the same EmployeeType on the three listed WorkerGroup IDs in one
                    // statement; IDs absent from the table are simply not matched.
                    MSSQLDM.ExecuteSQL("update WorkerGroup set EmployeeType = 8 where WGID in (738264, 626238, 585265)");
                }
            }

            /// <summary>
            /// Registers a predefined PermissionEntity value keyed by the GetHashCode result of an
            /// Entity member. Update2293 formats the same expression into SQL as a PermissionEntity
            /// ID. The step then adjusts the sort order and description of row 74 with two separate
            /// statements.
            /// </summary>
            [OpusDB(2292, OpusAppVer.Opus71, 2292, OPUS.Main.OpusBuild.General)]
            public void Update2292()
            {
                // US #8956
                // added new value CanSignPrescriptionListProposals to table PermissionEntity
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSignPrescriptionListProposals.GetHashCode(), true);

                // change sort order
                MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET SortOrder = 24 WHERE PermissionEntityID = 74");
                // Both UPDATEs filter on PermissionEntityID 74 only, so they affect nothing if
                // that row is absent.
                MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Description='Tilgang til å skrive en resept eller ikke.' WHERE PermissionEntityID=74");
            }

            /// <summary>
            /// Sets Permission to 64 on every Permission row that refers to the entity, then sets
            /// DefaultPermission to 64 on the entity row itself. It uses the same GetHashCode ID
            /// that Update2292 registered.
            /// </summary>
            [OpusDB(2293, OpusAppVer.Opus71, 2293, OPUS.Main.OpusBuild.General)]
            public void Update2293()
            {
                // US #8956
                // set default value to true for entity 'Can sign prescriptionlist proposals'
                MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 64 WHERE PermissionEntity_ID = {0}",
                    Entity.CanSignPrescriptionListProposals.GetHashCode()));
                // Existing Permission rows were changed by the statement above; this one changes
                // the default stored on the PermissionEntity row.
                MSSQLDM.ExecuteSQL(string.Format("UPDATE PermissionEntity SET DefaultPermission = 64 WHERE PermissionEntityID = {0}",
                    Entity.CanSignPrescriptionListProposals.GetHashCode()));
            }

            /// <summary>
            /// Another empty step; no object or row is touched.
            /// </summary>
            [OpusDB(2294, OpusAppVer.Opus71, 2294, OPUS.Main.OpusBuild.General)]
            public void Update2294()
            {
            }

            // Hotfix


            [OpusDB(2301, OpusAppVer.Opus71, 2301, OPUS.Main.OpusBuild.General)]
            public void Update2301()
            {
                // US 11216: new function
                DM.CreateFunction("GetRefDateForHonRed");
            }

            /// <summary>
            /// Rebuilds three treatment views with no existence check, in the order given.
            /// </summary>
            [OpusDB(2302, OpusAppVer.Opus71, 2302, OPUS.Main.OpusBuild.General)]
            public void Update2302()
            {
                // US 10960: new/update views
                DM.CreateView("TreatmentView");
                DM.CreateView("TreatmentInsuranceView");
                DM.CreateView("TreatmentInsuranceView2");
            }

            /// <summary>
            /// Passes the same procedure name to CreateSP as Update2309, Update2310 and Update2415.
            /// None of these calls is preceded by an ObjectExist check.
            /// </summary>
            [OpusDB(2308, OpusAppVer.Opus71, 2308, OPUS.Main.OpusBuild.General)]
            public void Update2308()
            {
                // US 11349 (force)
                DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
            }

            [OpusDB(2309, OpusAppVer.Opus71, 2309, OPUS.Main.OpusBuild.General)]
            public void Update2309()
            {
                // US 11349 (force)
                DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
            }

            /// <summary>
            /// Third consecutive step with the identical CreateSP call.
            /// </summary>
            [OpusDB(2310, OpusAppVer.Opus71, 2310, OPUS.Main.OpusBuild.General)]
            public void Update2310()
            {
                // US 11349 (force2)
                DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
            }

            // New routine

            [OpusDB(2315, OpusAppVer.Opus71, 2315, OPUS.Main.OpusBuild.General)]
            public void Update2315()
            {
                // US 11362: new index
                if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
                {
                    // Created only when the index name is absent; Update2317 later drops this same
                    // index name.
                    DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
                }
            }

            /// <summary>
            /// Adds TotalVAT to CostEstimate only when the column is missing.
            /// </summary>
            [OpusDB(2316, OpusAppVer.Opus71, 2316, OPUS.Main.OpusBuild.General)]
            public void Update2316()
            {
                // US 11362: new field
                if (!DM.ObjectExist(ObjectType.Column, "CostEstimate", "TotalVAT"))
                {
                    DM.CreateField("CostEstimate", "TotalVAT");
                }
            }

            /// <summary>
            /// Replaces the index added by Update2315 with one whose name adds SchoolID. The work
            /// is split into three guarded parts.
            /// </summary>
            [OpusDB(2317, OpusAppVer.Opus71, 2317, OPUS.Main.OpusBuild.General)]
            public void Update2317()
            {
                // US 11332: remove index
                if (DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate"))
                {
                    // The old index is dropped only if present, so a database that never ran
                    // Update2315 goes straight to the new column and index.
                    DM.DeleteIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate");
                }

                // US 11262: new field and index
                if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "School_ID"))
                {
                    // The column is created before the index below, which is named after it.
                    DM.CreateField("CustomerHistory", "School_ID");
                }

                // Each guard checks its own object. If an earlier run stopped after creating the
                // column, a rerun skips the column and still creates the index.
                if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID"))
                {
                    DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_CustomerID_PostalCode_RegDate_SchoolID");
                }
            }

            /// <summary>
            /// Registers the predefined PermissionEntity value for this Entity member, keyed by
            /// GetHashCode as in Update2292.
            /// </summary>
            [OpusDB(2318, OpusAppVer.Opus71, 2318, OPUS.Main.OpusBuild.General)]
            public void Update2318()
            {
                // US 9069: New permission for opening booking to it's full extent
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanOpenBookingToItsFullExtent.GetHashCode(), true);
            }

            /// <summary>
            /// Copies School_ID from Patient into CustomerHistory through a LEFT JOIN on ActorID =
            /// Customer_ID. A history row with no matching patient gets NULL, while a row whose
            /// customer matches a patient with School_ID 5 gets 5. There is no WHERE clause, so
            /// every row is rewritten on each run.
            /// </summary>
            [OpusDB(2319, OpusAppVer.Opus71, 2319, OPUS.Main.OpusBuild.General)]
            public void Update2319()
            {
                // US 11262: fill new school_id field
                MSSQLDM.ExecuteSQL("Update CH SET CH.School_ID = P.School_ID From CustomerHistory CH LEFT JOIN Patient P on P.ActorID = CH.Customer_ID;");
            }

            #region ???

            /// <summary>
            /// Empty step with no database effect.
            /// </summary>
            [OpusDB(2324, OpusAppVer.Opus71, 2324, OPUS.Main.OpusBuild.General)]
            public void Update2324()
            {
            }

            //Update Users Alpha
            [OpusDB(2325, OpusAppVer.Opus71, 2325, OPUS.Main.OpusBuild.General)]
            public void Update2325()
            {
                // Rebuilds one procedure with no guard, unlike the column steps.
                DM.CreateSP("SelectUserPermissionList");
            }

            [OpusDB(2326, OpusAppVer.Opus71, 2326, OPUS.Main.OpusBuild.General)]
            public void Update2326()
            {
            }

            [OpusDB(2327, OpusAppVer.Opus71, 2327, OPUS.Main.OpusBuild.General)]
            public void Update2327()
            {
            }

            [OpusDB(2328, OpusAppVer.Opus71, 2328, OPUS.Main.OpusBuild.General)]
            public void Update2328()
            {
            }

            /// <summary>
            /// Adds AlternativeDescription, then writes the Norwegian text into it for
            /// PermissionEntityID 197 only. The statement is sent through the _objMSSQLDM field
            /// rather than the MSSQLDM member used by the other steps.
            /// </summary>
            [OpusDB(2329, OpusAppVer.Opus71, 2329, OPUS.Main.OpusBuild.General)]
            public void Update2329()
            {
                // US #9670
                if (!DM.ObjectExist(ObjectType.Column, "PermissionEntity", "AlternativeDescription"))
                {
                    // The column must exist before the UPDATE below writes to it, which is why
                    // creation comes first.
                    DM.CreateField("PermissionEntity", "AlternativeDescription");
                }

                string strDescriptionEN = "Create own or all prescription lists under «Tools|This provider|Prescription lists».";
                string strDescriptionNO = "Tilgang til egne eller alle reseptlister under «Verktøy|Oppsett denne behandler|Reseptlister».";

                _objMSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET AlternativeDescription = '" + strDescriptionNO + "' WHERE PermissionEntityID = 197");
            }

            /// <summary>
            /// Adds DeletedBooking to SMS only when the column is missing.
            /// </summary>
            [OpusDB(2330, OpusAppVer.Opus71, 2330, OPUS.Main.OpusBuild.General)]
            public void Update2330()
            {
                // US 12194
                if (!DM.ObjectExist(ObjectType.Column, "SMS", "DeletedBooking"))
                {
                    DM.CreateField("SMS", "DeletedBooking");
                }
            }

            /// <summary>
            /// The backfill sits inside the existence guard, so it runs only in the run that
            /// creates UseDailyCashRecord. If the column already exists, the step changes nothing.
            /// </summary>
            [OpusDB(2331, OpusAppVer.Opus71, 2331, OPUS.Main.OpusBuild.General)]
            public void Update2331()
            {
                // US 12122
                if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "UseDailyCashRecord"))
                {
                    DM.CreateField("AccountingSystem", "UseDailyCashRecord");

                    // The statement is assembled with AppendLine, so each fragment ends in a
                    // newline and the parts need no separating spaces.
                    StringBuilder sbSQL = new StringBuilder();
                    sbSQL.AppendLine("UPDATE AccountingSystem SET UseDailyCashRecord = ");
                    sbSQL.AppendLine("    CASE");
                    // The EXISTS subquery is correlated on AccountintSystemID. For each outer row,
                    // it looks for a TransReg row whose business's BusinessLicenseID equals the
                    // Accounting_ID of an AccountingSystem row with that AccountintSystemID. For
                    // example, an outer row with Accounting_ID 10 gets 1 if some TransReg row
                    // references a business with BusinessLicenseID 10.
                    sbSQL.AppendLine("       WHEN EXISTS (SELECT NULL FROM TransReg TR ");
                    sbSQL.AppendLine("	                INNER JOIN BusinessActor BA ON BA.ActorID = TR.Business_ID ");
                    sbSQL.AppendLine("	                INNER JOIN AccountingSystem A ON A.Accounting_ID = BA.BusinessLicenseID");
                    sbSQL.AppendLine("	                WHERE A.AccountintSystemID = AccountingSystem.AccountintSystemID) ");
                    sbSQL.AppendLine("       THEN 1");
                    // Rows with such transactions get UseDailyCashRecord = 1, all others get 0.
                    sbSQL.AppendLine("       ELSE 0");
                    // The UPDATE has no WHERE clause, so every AccountingSystem row receives
                    // either 0 or 1.
                    sbSQL.AppendLine("    END");
                    MSSQLDM.ExecuteSQL(sbSQL.ToString());
                }
            }

            /// <summary>
            /// Makes SettlementNumber a nullable int, but only when the column exists. The ALTER
            /// runs again each time the step runs on a database that has the column.
            /// </summary>
            [OpusDB(2332, OpusAppVer.Opus71, 2332, OPUS.Main.OpusBuild.General)]
            public void Update2332()
            {
                // US 12184
                if (DM.ObjectExist(ObjectType.Column, "FiClaimMessage", "SettlementNumber"))
                {
                    MSSQLDM.ExecuteSQL("Alter Table FiClaimMessage Alter Column SettlementNumber int NULL");
                }
            }

            [OpusDB(2337, OpusAppVer.Opus71, 2337, OPUS.Main.OpusBuild.General)]
            public void Update2337()
            {
                // US #12170
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanAddDayRecordsAfterSummation.GetHashCode(), true);
            }

            /// <summary>
            /// Sets Field_1_3 of NoNAV0807 to VARCHAR(30) with no existence check on either the
            /// table or the column.
            /// </summary>
            [OpusDB(2338, OpusAppVer.Opus71, 2338, OPUS.Main.OpusBuild.General)]
            public void Update2338()
            {
                MSSQLDM.ExecuteSQL("ALTER TABLE [NoNAV0807] ALTER COLUMN [Field_1_3] VARCHAR (30);");
            }

            [OpusDB(2339, OpusAppVer.Opus71, 2339, OPUS.Main.OpusBuild.General)]
            public void Update2339()
            {
                // US #10621
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSeeMedicationPrescriptionsOutsideClinic.GetHashCode(), true);
            }

            /// <summary>
            /// Matching on the old name means the row is renamed and revalued once. Afterwards no
            /// row is named 'Moms 14', so a rerun changes nothing.
            /// </summary>
            [OpusDB(2340, OpusAppVer.Opus71, 2340, OPUS.Main.OpusBuild.General)]
            public void Update2340()
            {
                MSSQLDM.ExecuteSQL("UPDATE VAT SET VATName = 'Moms 15', VATValue = 15 WHERE VATName = 'Moms 14';");
            }

            /// <summary>
            /// Sets EcoExport_ID to -1 on journal rows that have Status 'U', EcoExport_ID 0, a
            /// non-null TechnicanAmount, and Hon either NULL or 0. A row with Hon 0 or Hon NULL
            /// qualifies, but one with Hon 5 does not. Updated rows no longer have EcoExport_ID 0,
            /// so a rerun skips them.
            /// </summary>
            [OpusDB(2341, OpusAppVer.Opus71, 2341, OPUS.Main.OpusBuild.General)]
            public void Update2341()
            {
                MSSQLDM.ExecuteSQL("UPDATE Journal SET EcoExport_ID = -1 WHERE Status = 'U' AND EcoExport_ID = 0 AND (Hon IS NULL OR Hon = 0) AND TechnicanAmount IS NOT NULL; ");
            }

            /// <summary>
            /// Rebuilds one view with no existence check.
            /// </summary>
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

            /// <summary>
            /// Registers four predefined PermissionEntity values in sequence, each keyed by an
            /// Entity member's GetHashCode.
            /// </summary>
            [OpusDB(2348, OpusAppVer.Opus71, 2348, OPUS.Main.OpusBuild.General)]
            public void Update2348()
            {
                // US #13621
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.GeneralPagePatientAppointments.GetHashCode(), true);

                // US #12714
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSeeFullPicturePatient.GetHashCode(), true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSeeFullPicturePatientPrice.GetHashCode(), true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSeeFullPicturePatientStaff.GetHashCode(), true);
            }

            /// <summary>
            /// Update2351 passes the same GeneralPageBELSAVEL entity to UpdatePreDefValue again.
            /// </summary>
            [OpusDB(2349, OpusAppVer.Opus71, 2349, OPUS.Main.OpusBuild.General)]
            public void Update2349()
            {
                // US #13683
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.GeneralPageBELSAVEL.GetHashCode(), true);
            }

            /// <summary>
            /// Unlike the permission steps, these calls pass literal IDs straight into four
            /// predefined tables: one ItemCodeGroup value, two ItemCode values and two
            /// TreatmentCode values.
            /// </summary>
            [OpusDB(2350, OpusAppVer.Opus71, 2350, OPUS.Main.OpusBuild.General)]
            public void Update2350()
            {
                // US #13827
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"], 17, true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 115, true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 116, true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 119, true);
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 120, true);
            }

            [OpusDB(2351, OpusAppVer.Opus71, 2351, OPUS.Main.OpusBuild.General)]
            public void Update2351()
            {
                // US #14196
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.GeneralPageBELSAVEL.GetHashCode(), true);
            }


            [OpusDB(2353, OpusAppVer.Opus71, 2353, OPUS.Main.OpusBuild.General)]
            public void Update2353()
            {
            }

            /// <summary>
            /// Adds MunterClinicId under a guard, then rebuilds the Business insert and update
            /// procedures. Unlike Update2288, Update2389 and Update2418, this step does not rebuild
            /// the Business view.
            /// </summary>
            [OpusDB(2354, OpusAppVer.Opus71, 2354, OPUS.Main.OpusBuild.General)]
            public void Update2354()
            {
                // US #14081
                if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "MunterClinicId"))
                {
                    DM.CreateField("BusinessActor", "MunterClinicId");
                }

                DM.CreateSP("InsertBusiness");
                DM.CreateSP("UpdateBusiness");
            }

            [OpusDB(2355, OpusAppVer.Opus71, 2355, OPUS.Main.OpusBuild.General)]
            public void Update2355()
            {
            }

            [OpusDB(2356, OpusAppVer.Opus71, 2356, OPUS.Main.OpusBuild.General)]
            public void Update2356()
            {
            }

            /// <summary>
            /// Each CountyActor column has its own guard, so one may already exist while the other
            /// is created. The three customer procedures are rebuilt afterwards regardless.
            /// </summary>
            [OpusDB(2357, OpusAppVer.Opus71, 2357, OPUS.Main.OpusBuild.General)]
            public void Update2357()
            {
                // US #12282
                if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "AskIfFinalInvoice"))
                {
                    DM.CreateField("CountyActor", "AskIfFinalInvoice");
                }
                if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "MotivationCodes"))
                {
                    DM.CreateField("CountyActor", "MotivationCodes");
                }

                DM.CreateSP("InsertCustomer");
                DM.CreateSP("UpdateCustomer");
                DM.CreateSP("SelectCustomer");
            }

            [OpusDB(2358, OpusAppVer.Opus71, 2358, OPUS.Main.OpusBuild.General)]
            public void Update2358()
            {
            }


            //new routine

            [OpusDB(2359, OpusAppVer.Opus71, 2359, OPUS.Main.OpusBuild.General)]
            public void Update2359()
            {
            }

            /// <summary>
            /// Sets DisplayFields and the default URL on the ExternalService row identified by the
            /// GUID, then updates the RegExternalService rows that reference the same GUID. Each
            /// statement matches nothing if the GUID is absent.
            /// </summary>
            [OpusDB(2369, OpusAppVer.Opus71, 2369, OPUS.Main.OpusBuild.General)]
            public void Update2369()
            {
                // US #14684

                string strSQL;
                strSQL = "Update ExternalService Set DisplayFields = 7, DefaultURL = 'http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2014-05-02' Where ExternalServiceGUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
                MSSQLDM.ExecuteSQL(strSQL);

                strSQL = "UPDATE RegExternalService SET URL = 'http://www.kith.no/xmlstds/eresept/forskrivningsmodul/epjapi/2014-05-02' WHERE ExternalService_GUID = 'E76DE60D-73C1-44F5-942C-351C36BB7D09'";
                MSSQLDM.ExecuteSQL(strSQL);   
            }

            /// <summary>
            /// Creates six supplier-related columns across three tables, each guarded, before the
            /// three UPDATEs that fill SMS_SupplierId. The columns must exist first, or SQL Server
            /// would reject the UPDATEs for naming an unknown column.
            /// </summary>
            [OpusDB(2370, OpusAppVer.Opus71, 2370, OPUS.Main.OpusBuild.General)]
            public void Update2370()
            {
                //US #11111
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
                // These UPDATEs have no WHERE clause. Every row in SMSSettings, SMS and SMSReply
                // is set to 1, including existing rows, and a rerun resets any other supplier
                // value back to 1.
                MSSQLDM.ExecuteSQL("UPDATE SMSSettings SET SMS_SupplierId = 1;");
                MSSQLDM.ExecuteSQL("UPDATE SMS SET SMS_SupplierId = 1;");
                MSSQLDM.ExecuteSQL("UPDATE SMSReply SET SMS_SupplierId = 1;");
            }



            /// <summary>
            /// Turns an empty-string PersonalNo into NULL for ActorType 1 rows only; other actor
            /// types keep their empty strings.
            /// </summary>
            [OpusDB(2371, OpusAppVer.Opus71, 2371, OPUS.Main.OpusBuild.General)]
            public void Update2371()
            {
                MSSQLDM.ExecuteSQL("UPDATE MainActor SET PersonalNo = NULL WHERE PersonalNo = '' AND ActorType = 1;");
            }


            /// <summary>
            /// Moves treatments from one Insurance_Guid to another. Once it has run, no row holds
            /// the old GUID, so a rerun matches nothing.
            /// </summary>
            [OpusDB(2372, OpusAppVer.Opus71, 2372, OPUS.Main.OpusBuild.General)]
            public void Update2372()
            {
                // Fix(es) of changes.
                MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{F08A2C87-1DDE-443C-BFCA-2A0A042FEEBB}' Where Insurance_Guid='{DDEFAAC3-FE7B-4466-9DC7-8D870BA0B931}'");
            }



            /// <summary>
            /// Builds the file-description structures in dependency order: first the table, then
            /// five columns on SeClaimMessageFileItems, then the foreign key linking them.
            /// </summary>
            [OpusDB(2378, OpusAppVer.Opus71, 2378, OPUS.Main.OpusBuild.General)]
            public void Update2378()
            {
                // US #13661
                if (!DM.ObjectExist(ObjectType.Table, "SeFkFileDescription", "SeFkFileDescription"))
                {
                    DM.CreateTable("SeFkFileDescription");
                }

                if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescription_Id"))
                {
                    DM.CreateField("SeClaimMessageFileItems", "FileDescription_Id");
                    
                }
                if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionPeriodStart"))
                {
                    DM.CreateField("SeClaimMessageFileItems", "FileDescriptionPeriodStart");
                }
                if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionPeriodEnd"))
                {
                    DM.CreateField("SeClaimMessageFileItems", "FileDescriptionPeriodEnd");
                }
                if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileDescriptionDate"))
                {
                    DM.CreateField("SeClaimMessageFileItems", "FileDescriptionDate");
                }
                if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "FileName"))
                {
                    DM.CreateField("SeClaimMessageFileItems", "FileName");
                }

                // The key is created last, so the table and columns created above are already in
                // place when it is added.
                if (!DM.ObjectExist(ObjectType.ForeignKey, "SeClaimMessageFileItems", "FK_SeClaimMessageFileItems_SeFkFileDescription"))
                {
                    DM.CreateForeignKey("SeClaimMessageFileItems", "FK_SeClaimMessageFileItems_SeFkFileDescription");
                }
            }

            /// <summary>
            /// Adds the two EPrescription columns, then rebuilds two employee views and four
            /// employee procedures. Update2388 rebuilds the same six objects after adding
            /// BudgetedHourlyRevenue.
            /// </summary>
            [OpusDB(2379, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General)]
            public void Update2379()
            {
                // US #14626 - employee tab ePrescription info
                if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "EPrescriptionUsername"))
                {
                    DM.CreateField("EmployeeActor", "EPrescriptionUsername");
                }
                if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "EPrescriptionPassword"))
                {
                    DM.CreateField("EmployeeActor", "EPrescriptionPassword");
                }

                DM.CreateView("EmployeeSimple");
                DM.CreateView("Employee");
                DM.CreateSP("InsertEmployee");
                DM.CreateSP("UpdateEmployee");
                DM.CreateSP("SelectEmployeeList");
                DM.CreateSP("SelectEmployeeByID");
            }

            /// <summary>
            /// Registers one more predefined PermissionEntity value, keyed by the Entity member's
            /// GetHashCode.
            /// </summary>
            [OpusDB(2380, OpusAppVer.Opus71, 2380, OPUS.Main.OpusBuild.General)]
            public void Update2380()
            {
                // US #11359
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], Entity.CanSeeTotalESAmounts.GetHashCode(), true);
            }

            [OpusDB(2381, OpusAppVer.Opus71, 2381, OPUS.Main.OpusBuild.General)]
            public void Update2381()
            {

            }

            /// <summary>
            /// Adds two User columns under separate guards, then rebuilds five user procedures with
            /// no guard.
            /// </summary>
            [OpusDB(2387, OpusAppVer.Opus71, 2387, OPUS.Main.OpusBuild.General)]
            public void Update2387()
            {
                // US #14627 
                if (!DM.ObjectExist(ObjectType.Column, "User", "EprescriptionAssistant"))
                {
                    DM.CreateField("User", "EprescriptionAssistant");
                }
                if (!DM.ObjectExist(ObjectType.Column, "User", "EprescriptionPrescriber"))
                {
                    DM.CreateField("User", "EprescriptionPrescriber");
                }
                DM.CreateSP("InsertUser");
                DM.CreateSP("UpdateUser");
                DM.CreateSP("SelectUserList");
                DM.CreateSP("SelectUserByUsername");
                DM.CreateSP("SelectUserByID");
            }


            /// <summary>
            /// Adds ChildAllowance, then rebuilds the Business view followed by its insert and
            /// update procedures.
            /// </summary>
            [OpusDB(2389, OpusAppVer.Opus71, 2389, OPUS.Main.OpusBuild.General)]
            public void Update2389()
            {
                // US #15711
                if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ChildAllowance"))
                {
                    DM.CreateField("BusinessActor", "ChildAllowance");
                }

                DM.CreateView("Business");
                DM.CreateSP("InsertBusiness");
                DM.CreateSP("UpdateBusiness");
            }

            [OpusDB(2390, OpusAppVer.Opus71, 2390, OPUS.Main.OpusBuild.General)]
            public void Update2390()
            {
            }

            [OpusDB(2391, OpusAppVer.Opus71, 2391, OPUS.Main.OpusBuild.General)]
            public void Update2391()
            {
            }

            [OpusDB(2392, OpusAppVer.Opus71, 2392, OPUS.Main.OpusBuild.General)]
            public void Update2392()
            {

            }

            #endregion
            #region Fork

            /// <summary>
            /// Adds LibID to EprescriptionNorway only when the column is missing.
            /// </summary>
            [OpusDB(2396, OpusAppVer.Opus71, 2396, OPUS.Main.OpusBuild.General)]
            public void Update2396()
            {
                // US #14172
                if (!DM.ObjectExist(ObjectType.Column, "EprescriptionNorway", "LibID"))
                {
                    DM.CreateField("EprescriptionNorway", "LibID");
                }
            }

            /// <summary>
            /// Calls UpdateField on OptionalEmployeeNo without first checking that the column
            /// exists, then rebuilds the employee insert and update procedures.
            /// </summary>
            [OpusDB(2397, OpusAppVer.Opus71, 2397, OPUS.Main.OpusBuild.General)]
            public void Update2397()
            {
                // US #15751
                DM.UpdateField("EmployeeActor", "OptionalEmployeeNo");
                DM.CreateSP("InsertEmployee");
                DM.CreateSP("UpdateEmployee");
            }


            [OpusDB(2399, OpusAppVer.Opus71, 2399, OPUS.Main.OpusBuild.General)]
            public void Update2399()
            {
            }

            // US #15761
            [OpusDB(2400, OpusAppVer.Opus71, 2400, OPUS.Main.OpusBuild.General)]
            public void Update2400()
            {
                // Two procedures are rebuilt in sequence with no guard.
                DM.CreateSP("SelectMainDataControlFiller");
                DM.CreateSP("SelectEmployeeToActivate");
            }

            // US #15776
            [OpusDB(2405, OpusAppVer.Opus71, 2405, OPUS.Main.OpusBuild.General)]
            public void Update2405()
            {
                // The three ExportedInvoices columns are guarded separately, so any subset can be
                // created in a given run.
                if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CustomerPhoneMobile"))
                {
                    DM.CreateField("ExportedInvoices", "CustomerPhoneMobile");
                }
                if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "GuardianPhoneMobile"))
                {
                    DM.CreateField("ExportedInvoices", "GuardianPhoneMobile");
                }
                if (!DM.ObjectExist(ObjectType.Column, "ExportedInvoices", "CustomerPersonalNumber"))
                {
                    DM.CreateField("ExportedInvoices", "CustomerPersonalNumber");
                }
            }

            [OpusDB(2406, OpusAppVer.Opus71, 2406, OPUS.Main.OpusBuild.General)]
            public void Update2406()
            {
            }

            [OpusDB(2407, OpusAppVer.Opus71, 2407, OPUS.Main.OpusBuild.General)]
            public void Update2407()
            {
            }

            [OpusDB(2413, OpusAppVer.Opus71, 2413, OPUS.Main.OpusBuild.General)]
            public void Update2413()
            {
            }

            [OpusDB(2414, OpusAppVer.Opus71, 2414, OPUS.Main.OpusBuild.General)]
            public void Update2414()
            {
            }

            // US #15364
            [OpusDB(2415, OpusAppVer.Opus71, 2415, OPUS.Main.OpusBuild.General)]
            public void Update2415()
            {
                // Same procedure name as in Update2308 through Update2310, again with no guard.
                DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
            }

            [OpusDB(2416, OpusAppVer.Opus71, 2416, OPUS.Main.OpusBuild.General)]
            public void Update2416()
            {
            }

            // US #16027
            [OpusDB(2417, OpusAppVer.Opus71, 2417, OPUS.Main.OpusBuild.General)]
            public void Update2417()
            {
                // Here UpdateField runs only when the Health column exists, whereas Update2397
                // calls it unguarded.
                if (DM.ObjectExist(ObjectType.Column, "Health", "Employee_ID"))
                {
                    DM.UpdateField("Health", "Employee_ID");
                }
            }

            // US #16040
            [OpusDB(2418, OpusAppVer.Opus71, 2418, OPUS.Main.OpusBuild.General)]
            public void Update2418()
            {
                // Adds KelaId, then rebuilds the Business view and procedures in the same order as
                // Update2389.
                if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "KelaId"))
                {
                    DM.CreateField("BusinessActor", "KelaId");
                }
                DM.CreateView("Business");
                DM.CreateSP("InsertBusiness");
                DM.CreateSP("UpdateBusiness");
            }

            #endregion
            #region ZetaUpdate

            [OpusDB(2424, OpusAppVer.Opus71, 2424, OPUS.Main.OpusBuild.General)]
            public void Update2424()
            {
            }

            [OpusDB(2425, OpusAppVer.Opus71, 2425, OPUS.Main.OpusBuild.General)]
            public void Update2425()
            {
            }
            #endregion
            #endregion

            /// <summary>
            /// This step is declared after the regions and out of numeric order; its number comes
            /// from its attribute, not its position. It registers a Setting predefined value by
            /// casting the Setting member to int, calls UpdateExistingColumn on
            /// SMSText.SendHoursBeforeAppmt, then adds Url when it is missing.
            /// </summary>
            [OpusDB(2398, OpusAppVer.Opus71, 2398, OPUS.Main.OpusBuild.General)]
            public void Update2398()
            {
                //#15754
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.SMSHoursBeforeAppointment, true);
                // UpdateExistingColumn takes the table name and column name, and runs here with no
                // existence check.
                UpdateExistingColumn("SMSText", "SendHoursBeforeAppmt");
                if (!DM.ObjectExist(ObjectType.Column, "SMSText", "Url"))
                {
                    // Url is added only when missing, after the setting and the column update
                    // above.
                    DM.CreateField("SMSText", "Url");
                }
            }

            /// <summary>
            /// Registers the budget setting, adds BudgetedHourlyRevenue, then rebuilds the same two
            /// views and four procedures as Update2379.
            /// </summary>
            [OpusDB(2388, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General)]
            public void Update2388()
            {
                // US #14635
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.UseBudgetedHourlyRevenueForPlanTime, true);
                if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "BudgetedHourlyRevenue"))
                {
                    DM.CreateField("EmployeeActor", "BudgetedHourlyRevenue");
                }

                DM.CreateView("EmployeeSimple");
                DM.CreateView("Employee");
                DM.CreateSP("InsertEmployee");
                DM.CreateSP("UpdateEmployee");
                DM.CreateSP("SelectEmployeeList");
                DM.CreateSP("SelectEmployeeByID");
            }

            /// <summary>
            /// Registers one Setting predefined value, keyed by casting the Setting member to int
            /// rather than by GetHashCode as the PermissionEntity steps do.
            /// </summary>
            [OpusDB(2352, OpusAppVer.Opus71, 2352, OPUS.Main.OpusBuild.General)]
            public void Update2352()
            {
                // US #14315
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.SaveFullDataForEClaim, true);
            }

            /// <summary>
            /// Same pattern as Update2352, for a different Setting member.
            /// </summary>
            [OpusDB(2300, OpusAppVer.Opus71, 2300, OPUS.Main.OpusBuild.General)]
            public void Update2300()
            {
                // US 10975: new split preddefval
                DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PermissionToSeeMigratedData, true);
            }

            /// <summary>
            /// Adds repetisjoner_pa when missing, then runs two Supply routines, then reassigns a
            /// Treatment Insurance_Guid.
            /// </summary>
            [OpusDB(2285, OpusAppVer.Opus71, 2285, OPUS.Main.OpusBuild.General)]
            public void Update2285()
            {
                if (!DM.ObjectExist(ObjectType.Column, "InsuranceRatesNo", "repetisjoner_pa"))
                {
                    DM.CreateField("InsuranceRatesNo", "repetisjoner_pa");
                }
                // The object initializer sets LoginInfo after the constructor has run with
                // MSSQLDM's DBCulture, so both routines below see the same login as MSSQLDM.
                Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
                objSupply.SpecialFunctionUpdateSocialInsuranceOffices();

                // Runs after the social insurance offices update, on the single Supply instance
                // built above.
                objSupply.SpecialFunctionUpdateNoBehForm();

                // Fix(es) of changes.
                MSSQLDM.ExecuteSQL("Update Treatment Set Insurance_Guid='{9939F20E-0027-4386-921F-AB46BAA391E1}' Where Insurance_Guid='{1F458CAB-45FD-4BFA-B90A-1C722ACB1F20}'");
            }
        }
    }
