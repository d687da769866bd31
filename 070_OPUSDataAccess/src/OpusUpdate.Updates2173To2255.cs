/*
 * Database upgrade steps numbered from 2173 to 2255, with gaps and not in numeric order in this
 * file, each a public method tagged with an OpusDB attribute that repeats its number. A step does
 * one or more of these: adds a table, column, index or foreign key only after an ObjectExist check
 * finds it missing; recreates stored procedures and views by name with CreateSP and CreateView;
 * sets predefined values through UpdatePreDefValue; or sends raw T-SQL to MSSQLDM.ExecuteSQL. Many
 * steps have empty bodies. The methods keep no state of their own and call one another nowhere.
 */
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using OPUS.Main;

namespace OPUS.DataAccess {
	internal partial class OpusUpdate
	{
		#region IHP-medicinregister





		#endregion

		#region IHP-password strength


		#endregion

		#region GetRejected


		#endregion

		#region TreatmentMakroExpanded



		#endregion

		#region SelectSPApplication

		[OpusDB(2173, OpusAppVer.Opus71, 2173, OPUS.Main.OpusBuild.General)]
		public void Update2173()
		{
			// CreateSP has no existence guard, so this step recreates SelectApplication every time
			// it runs.
			DM.CreateSP("SelectApplication");
		}

		#endregion

		#region TreatmentMakroSE; ICD

		/// <summary>
		/// The body is empty, so applying step 2174 leaves the database as it was.
		/// </summary>
		[OpusDB(2174, OpusAppVer.Opus71, 2174, OPUS.Main.OpusBuild.General)]
		public void Update2174()
		{
		}

		#endregion

		#region CustomerHistoryActive

		[OpusDB(2175, OpusAppVer.Opus71, 2175, OPUS.Main.OpusBuild.General)]
		public void Update2175()
		{
			// The ObjectExist guard lets the step run on a database that already has
			// CustomerHistory.Active without a second attempt to add it.
			if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "Active")) {
				DM.CreateField("CustomerHistory", "Active");
			}
		}

		#endregion

		#region PKI-Login


		#endregion

		#region Resource

		#endregion

		#region FixSetting

		[OpusDB(2178, OpusAppVer.Opus71, 2178, OPUS.Main.OpusBuild.General)]
		public void Update2178()
		{
		}

		#endregion

		#region AuditTimeCompletedRestore

		[OpusDB(2179, OpusAppVer.Opus71, 2179, OPUS.Main.OpusBuild.General)]
		public void Update2179()
		{
		}

		#endregion

		#region SKV-StatisticalData

		[OpusDB(2180, OpusAppVer.Opus71, 2180, OPUS.Main.OpusBuild.General)]
		public void Update2180()
		{
		}

		#endregion           

		#region PermissionLog

		[OpusDB(2181, OpusAppVer.Opus71, 2181, OPUS.Main.OpusBuild.General)]
		public void Update2181()
		{
			// A missing PermissionHistoryBase is created whole. An existing one is patched column
			// by column instead, so both old and new layouts end in the same shape.
			if (!DM.ObjectExist(ObjectType.Table, "PermissionHistoryBase", "PermissionHistoryBase")) {
				DM.CreateTable("PermissionHistoryBase");
			} else {
				// On an existing table, User_ID is added only if it is absent.
				if (!DM.ObjectExist(ObjectType.Column, "PermissionHistoryBase", "User_ID")) {
					DM.CreateField("PermissionHistoryBase", "User_ID");
				}

				// The delete is guarded the other way round: UserGroup_GUID is removed only while
				// it is still there, so a second run skips it.
				if (DM.ObjectExist(ObjectType.Column, "PermissionHistoryBase", "UserGroup_GUID")) {
					DM.DeleteField("PermissionHistoryBase", "UserGroup_GUID");
				}
			}

			// PermissionHistory is handled after PermissionHistoryBase, so the base table is
			// already in place when the history table or its foreign key is created.
			if (!DM.ObjectExist(ObjectType.Table, "PermissionHistory", "PermissionHistory")) {
				DM.CreateTable("PermissionHistory");
			} else {
				// An existing PermissionHistory only gets its foreign key added when no key of
				// that name is found.
				if (!DM.ObjectExist(ObjectType.ForeignKey, "PermissionHistory", "FK_PermissionHistory_PermissionHistoryBase_ID")) {
					DM.CreateForeignKey("PermissionHistory", "FK_PermissionHistory_PermissionHistoryBase_ID");
				}
			}
		}

		[OpusDB(2182, OpusAppVer.Opus71, 2182, OPUS.Main.OpusBuild.General)]
		public void Update2182()
		{
		}

		#endregion

		#region SKV-StatisticalData2

		[OpusDB(2183, OpusAppVer.Opus71, 2183, OPUS.Main.OpusBuild.General)]
		public void Update2183()
		{
		}

		[OpusDB(2184, OpusAppVer.Opus71, 2184, OPUS.Main.OpusBuild.General)]
		public void Update2184()
		{
			// NewPermission is added to PermissionHistory only if the column is not there yet.
			if (!DM.ObjectExist(ObjectType.Column, "PermissionHistory", "NewPermission")) {
				DM.CreateField("PermissionHistory", "NewPermission");
			}
		}

		#endregion

		#region TreatmentMakroSipsGrid

		[OpusDB(2185, OpusAppVer.Opus71, 2185, OPUS.Main.OpusBuild.General)]
		public void Update2185()
		{
			// Number is added to lnkTreatmentMakroTreatment only when it is absent, so the step
			// can be repeated.
			if (!DM.ObjectExist(ObjectType.Column, "lnkTreatmentMakroTreatment", "Number")) {
				DM.CreateField("lnkTreatmentMakroTreatment", "Number");
			}
		}

		#endregion

		#region InvoiceExportID

		[OpusDB(2186, OpusAppVer.Opus71, 2186, OPUS.Main.OpusBuild.General)]
		public void Update2186()
		{
			// The InvoiceExportID column is added before the three customer procedures are
			// recreated, so any of them that reads it finds it in place.
			if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "InvoiceExportID")) {
				DM.CreateField("CountyActor", "InvoiceExportID");
			}

			// These three procedures are recreated again in step 2229, after another CountyActor
			// column is added.
			DM.CreateSP("SelectCustomer");
			DM.CreateSP("InsertCustomer");
			DM.CreateSP("UpdateCustomer");
		}

		#endregion

		#region SearchFreeWorkPeriodsBELSAVEL

		[OpusDB(2187, OpusAppVer.Opus71, 2187, OPUS.Main.OpusBuild.General)]
		public void Update2187()
		{
			// SearchFreeWorkPeriodsBELSAVEL is recreated without a guard, and step 2241 recreates
			// it once more.
			DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
		}

		#endregion

		#region GetStatusIS

		[OpusDB(2188, OpusAppVer.Opus71, 2188, OPUS.Main.OpusBuild.General)]
		public void Update2188()
		{
		}

		#endregion

		#region ClosestAvailableResource

		[OpusDB(2189, OpusAppVer.Opus71, 2189, OPUS.Main.OpusBuild.General)]
		public void Update2189()
		{
			// InsertRecord is recreated here and again in step 2217.
			DM.CreateSP("InsertRecord");
		}

		#endregion
		
		#region HasXrayImage

		[OpusDB(2190, OpusAppVer.Opus71, 2190, OPUS.Main.OpusBuild.General)]
		public void Update2190()
		{
		}

		#endregion
		
		#region KallelserSubColumn

		[OpusDB(2191, OpusAppVer.Opus71, 2191, OPUS.Main.OpusBuild.General)]
		public void Update2191()
		{
			
		}

		#endregion

		#region RecordTextTables

		[OpusDB(2192, OpusAppVer.Opus71, 2192, OPUS.Main.OpusBuild.General)]
		public void Update2192()
		{
			// SelectRecordTextTables is recreated unconditionally each time the step runs.
			DM.CreateSP("SelectRecordTextTables");
		}

		#endregion

		#region ClosestResource

		[OpusDB(2193, OpusAppVer.Opus71, 2193, OPUS.Main.OpusBuild.General)]
		public void Update2193()
		{
		}

		#endregion

		#region ProcessRunLog

		[OpusDB(2194, OpusAppVer.Opus71, 2194, OPUS.Main.OpusBuild.General)]
		public void Update2194()
		{
		}

		#endregion

		#region UpdateSPReffResTreat

		[OpusDB(2195, OpusAppVer.Opus71, 2195, OPUS.Main.OpusBuild.General)]
		public void Update2195()
		{
		}

		#endregion

		#region ProcessRunLog2      

		#endregion

		#region InsertRegExternalService

		#endregion

		#region RemoveStatusAllergy

		#endregion

		#region Futures patch

		#endregion

		#region RecordPreBlock

		#endregion

		#region KlinikPasientStatusFreetext

		[OpusDB(2200, OpusAppVer.Opus71, 2200, OPUS.Main.OpusBuild.General)]
		public void Update2200()
		{
			// StatusFreeText is added to lnkKlinikPasient only when the column is missing.
			if (!DM.ObjectExist(ObjectType.Column, "lnkKlinikPasient", "StatusFreeText")) {
				DM.CreateField("lnkKlinikPasient", "StatusFreeText");
			}
		}

		#endregion

		#region RecordPrisSpc2

		#endregion

		#region EkoPriceInPriceMatrix

		#endregion

		#region Invoice invoiceLabelPrice not updated

		#endregion

		#region HasresourceInTechOrders

		#endregion

		#region DB-4488-Actor

		#endregion

		#region NoEKPrisNorm

		#endregion

		#region RecordPrisGraphics

		#endregion

		#region CafeOverskott

		#endregion

		#region Kallelsetext

		#endregion

		#region EConomysettingsForEntity

		[OpusDB(2203, OpusAppVer.Opus71, 2203, OPUS.Main.OpusBuild.General)]
		public void Update2203()
		{
			// The EKelaFee column comes before the Business procedures and view are rebuilt, so
			// they can refer to it.
			if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "EKelaFee")) {
				DM.CreateField("EconomySettingActor", "EKelaFee");
			}

			// Step 2254 rebuilds InsertBusiness, UpdateBusiness and the Business view again after
			// adding two more EconomySettingActor columns.
			DM.CreateSP("InsertBusiness");
			DM.CreateSP("UpdateBusiness");
			DM.CreateView("Business");
		}

		#endregion

		#region PagingInPivotgridreporting

		[OpusDB(2204, OpusAppVer.Opus71, 2204, OPUS.Main.OpusBuild.General)]
		public void Update2204()
		{
		}

		#endregion

		#region ScheduleColumnClosestResource

		[OpusDB(2205, OpusAppVer.Opus71, 2205, OPUS.Main.OpusBuild.General)]
		public void Update2205()
		{
			// SearchFreeWorkPeriods is recreated with no existence check.
			DM.CreateSP("SearchFreeWorkPeriods");
		}

		#endregion

		#region PivotPatient&Tandvard

		[OpusDB(2206, OpusAppVer.Opus71, 2206, OPUS.Main.OpusBuild.General)]
		public void Update2206()
		{
			// Each statement replaces ColumnMappingXML on one report source row picked by a fixed
			// GUID. The XML text from Staticvalues is placed between single quotes inside the SQL
			// literal. If no row has that GUID, nothing changes.
			this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotPatient_SE() + "' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
			this.MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotDental_SE() + "' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
		}

		#endregion

		[OpusDB(2207, OpusAppVer.Opus71, 2207, OPUS.Main.OpusBuild.General)]
		public void Update2207()
		{
			// The statement is assembled line by line, each line ending in a newline, and sent to
			// the server as one command.
			StringBuilder cmd = new StringBuilder();

			cmd.Append("UPDATE RegExternalService \n");
			// NEWID() gives the one matching row a freshly generated GUID in place of the fixed
			// value named in the WHERE clause.
			cmd.Append("SET    RegExternalServiceGUID = Newid() \n");
			cmd.Append("WHERE  RegExternalServiceGUID = '74908D4C-1FF6-44AE-B9F1-E3358CD0F8B4' ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}


		[OpusDB(2209, OpusAppVer.Opus71, 2209, OPUS.Main.OpusBuild.General)]
		public void Update2209()
		{
			// TreatmentCode is copied from the Journal row whose ID equals the treatment's
			// Record_ID. Rows with an empty TakstIDRef are skipped, and so are rows where it is
			// NULL, because NULL <> '' does not evaluate to true.
			this.MSSQLDM.ExecuteSQL("UPDATE SeStatisticalVisitTreatments SET SeStatisticalVisitTreatments.TreatmentCode = Journal.TakstIDRef FROM SeStatisticalVisitTreatments INNER JOIN Journal ON SeStatisticalVisitTreatments.Record_ID = Journal.ID WHERE Journal.TakstIDRef <> ''");
		}

		[OpusDB(2210, OpusAppVer.Opus71, 2210, OPUS.Main.OpusBuild.General)]
		public void Update2210()
		{
		}

		#region InvoicePaymentFile

		[OpusDB(2211, OpusAppVer.Opus71, 2211, OPUS.Main.OpusBuild.General)]
		public void Update2211()
		{
			// The ALTER runs only when InvoicePaymentFile exists. It sets FileNo to nvarchar(20)
			// and allows NULL.
			if (DM.ObjectExist(ObjectType.Table, "InvoicePaymentFile", "InvoicePaymentFile")) {
				this.MSSQLDM.ExecuteSQL("Alter Table InvoicePaymentFile Alter Column FileNo nvarchar(20) NULL");
			}

			// md5Hash and the three indexes that follow are each added only when ObjectExist
			// reports them missing.
			if (!DM.ObjectExist(ObjectType.Column, "InvoicePaymentFile", "md5Hash")) {
				DM.CreateField("InvoicePaymentFile", "md5Hash");
			}

			if (!DM.ObjectExist(ObjectType.Index, "InvoicePaymentFile", "IX_InvoicePaymentFile_System")) {
				DM.CreateIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_System");
			}

			if (!DM.ObjectExist(ObjectType.Index, "InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo")) {
				DM.CreateIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileNo");
			}

			if (!DM.ObjectExist(ObjectType.Index, "InvoicePaymentFile", "IX_InvoicePaymentFile_FileCreatedDate")) {
				DM.CreateIndex("InvoicePaymentFile", "IX_InvoicePaymentFile_FileCreatedDate");
			}
		}

		#endregion

		#region XRayControls


		#endregion

		#region CapitationUpdates

		[OpusDB(2217, OpusAppVer.Opus71, 2217, OPUS.Main.OpusBuild.General)]
		public void Update2217()
		{
			// InsertRecord is recreated a second time after step 2189.
			DM.CreateSP("InsertRecord");
		}

		#endregion

		#region UpdateDarwino

		[OpusDB(2218, OpusAppVer.Opus71, 2218, OPUS.Main.OpusBuild.General)]
		public void Update2218()
		{
		}

		#endregion

		#region RebookIsTreatment


		#endregion

		#region ReCreateSPSelectUsers

		[OpusDB(2220, OpusAppVer.Opus71, 2220, OPUS.Main.OpusBuild.General)]
		public void Update2220()
		{
		}

		#endregion

		#region SelectScheduleSingleHeaderAP

		[OpusDB(2221, OpusAppVer.Opus71, 2221, OPUS.Main.OpusBuild.General)]
		public void Update2221()
		{
		}

		#endregion

		#region Version2

		[OpusDB(2222, OpusAppVer.Opus71, 2222, OPUS.Main.OpusBuild.General)]
		public void Update2222()
		{
			// The PermissionEntity predefined value for MainDataUser is updated with the flag
			// true.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.MainDataUser, true);
		}

		#endregion

		#region RemoveLanding

		[OpusDB(2223, OpusAppVer.Opus71, 2223, OPUS.Main.OpusBuild.General)]
		public void Update2223()
		{
		}

		#endregion
		#region RecordPrisAfterPatch

		#endregion

		#region
		#endregion

		#region CustomerHistory
		#endregion

		[OpusDB(2229, OpusAppVer.Opus71, 2229, OPUS.Main.OpusBuild.General)]
		public void Update2229()
		{
			// DemandSpecialCondition is added before the customer procedures are rebuilt, in the
			// same order step 2186 uses for InvoiceExportID.
			if (!DM.ObjectExist(ObjectType.Column, "CountyActor", "DemandSpecialCondition")) {
				DM.CreateField("CountyActor", "DemandSpecialCondition");
			}

			DM.CreateSP("SelectCustomer");
			DM.CreateSP("InsertCustomer");
			DM.CreateSP("UpdateCustomer");
		}

		#region users

		[OpusDB(2230, OpusAppVer.Opus71, 2230, OPUS.Main.OpusBuild.General)]
		public void Update2230()
		{
		}

		#endregion

		#region RecordSpc

		[OpusDB(2231, OpusAppVer.Opus71, 2231, OPUS.Main.OpusBuild.General)]
		public void Update2231()
		{
		}

		#endregion

		#region Reban


		#endregion

		#region doublefield

		[OpusDB(2233, OpusAppVer.Opus71, 2233, OPUS.Main.OpusBuild.General)]
		public void Update2233()
		{
			// Each index is created only if no index of that name is found on its table.
			if (!DM.ObjectExist(ObjectType.Index, "MainActor", "IX_MainActor_BirthDate_ActorID_FirstName_LastName_PersonalNo")) {
				DM.CreateIndex("MainActor", "IX_MainActor_BirthDate_ActorID_FirstName_LastName_PersonalNo");
			}

			if (!DM.ObjectExist(ObjectType.Index, "CustomerHistory", "IX_CustomerHistory_RegDate_CustomerHistoryID_CustomerID")) {
				DM.CreateIndex("CustomerHistory", "IX_CustomerHistory_RegDate_CustomerHistoryID_CustomerID");
			}
		}

		#endregion

		#region RefeelAction

		[OpusDB(2234, OpusAppVer.Opus71, 2234, OPUS.Main.OpusBuild.General)]
		public void Update2234()
		{
		}

		#endregion

		#region CaseNumber

		[OpusDB(2235, OpusAppVer.Opus71, 2235, OPUS.Main.OpusBuild.General)]
		public void Update2235()
		{
		}

		#endregion

		#region CreatedJournalDuringUpdateSetting

		#endregion

		#region SkaPa2

		[OpusDB(2240, OpusAppVer.Opus71, 2240, OPUS.Main.OpusBuild.General)]
		public void Update2240()
		{
			// NotSendToSkaPa is added first, so the Patient view and the two patient procedures
			// recreated next can include it.
			if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "NotSendToSkaPa")) {
				DM.CreateField("SePatientActor", "NotSendToSkaPa");
			}

			DM.CreateView("Patient"); //fixa vyer
			DM.CreateSP("InsertPatientSe");
			DM.CreateSP("UpdatePatientSe");
		}

		#endregion

		#region patches

		[OpusDB(2241, OpusAppVer.Opus71, 2241, OPUS.Main.OpusBuild.General)]
		public void Update2241()
		{
			// The procedure is recreated once more, and then two indexes are added, each only if
			// it is absent.
			DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");

			if (!DM.ObjectExist(ObjectType.Index, "BaseBookingObject", "IX_BaseBookingObject_TSBooking")) {
				DM.CreateIndex("BaseBookingObject", "IX_BaseBookingObject_TSBooking");
			}

			if (!DM.ObjectExist(ObjectType.Index, "Preblock", "IX_Preblock_TSPreblock")) {
				DM.CreateIndex("Preblock", "IX_Preblock_TSPreblock");
			}
		}

		[OpusDB(2242, OpusAppVer.Opus71, 2242, OPUS.Main.OpusBuild.General)]
		public void Update2242()
		{
			// InsertPatientSe and UpdatePatientSe are recreated again, as in step 2240, with no
			// guard.
			DM.CreateSP("InsertPatientSe");
			DM.CreateSP("UpdatePatientSe");
		}
		#endregion

		#region ShemaFixes

		#endregion

		#region Avvikelser

		[OpusDB(2243, OpusAppVer.Opus71, 2243, OPUS.Main.OpusBuild.General)]
		public void Update2243()
		{
			// Two INSERTs are sent in one batch: first an ExternalService row with a fixed GUID,
			// then a RegExternalService row pointing to it.
			StringBuilder cmd = new StringBuilder();

			cmd.Append("INSERT INTO ExternalService \n");
			cmd.Append("            (ExternalServiceGUID, \n");
			cmd.Append("             ServiceName, \n");
			cmd.Append("             ServiceID, \n");
			cmd.Append("             ValidFor, \n");
			cmd.Append("             DisplayFields, \n");
			cmd.Append("             DefaultURL, \n");
			cmd.Append("             Description) \n");
			// The fixed GUID here is reused in the second INSERT and in step 2245, which looks the
			// row up by it.
			cmd.Append("VALUES      ('90443717-D781-4E47-BE0C-BA77F8E0A547', \n");
			cmd.Append("             'Colosseum avvikelserapportering', \n");
			cmd.Append("             11, \n");
			cmd.Append("             0, \n");
			cmd.Append("             1, \n");
			cmd.Append("             '', \n");
			cmd.Append("             'Webtjänst för inrapportering av avvikelser för Colloseum')");
			cmd.Append(" \n");
			cmd.Append("INSERT INTO RegExternalService \n");
			cmd.Append("            (RegExternalServiceGUID, \n");
			cmd.Append("             ExternalService_GUID, \n");
			cmd.Append("             Business_ID, \n");
			cmd.Append("             Employee_ID, \n");
			cmd.Append("             User_ID, \n");
			cmd.Append("             URL, \n");
			cmd.Append("             UserName, \n");
			cmd.Append("             Password, \n");
			cmd.Append("             Active, \n");
			cmd.Append("             ButtonCaptions) \n");
			// NEWID() creates the registration row's own key, while ExternalService_GUID links it
			// to the service row inserted just before.
			cmd.Append("VALUES (NEWID(), \n");
			cmd.Append("       '90443717-D781-4E47-BE0C-BA77F8E0A547', \n");
			cmd.Append("       NULL, \n");
			cmd.Append("       NULL, \n");
			cmd.Append("       NULL, \n");
			cmd.Append("       '', \n");
			cmd.Append("       '', \n");
			cmd.Append("       '', \n");
			cmd.Append("       1, \n");
			cmd.Append("       '' )\n");

			// Nothing checks for existing rows first, so running this step again sends both
			// INSERTs again.
			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}

		[OpusDB(2244, OpusAppVer.Opus71, 2244, OPUS.Main.OpusBuild.General)]
		public void Update2244()
		{
		}

		[OpusDB(2245, OpusAppVer.Opus71, 2245, OPUS.Main.OpusBuild.General)]
		public void Update2245()
		{
			// This renames the ExternalService row added by step 2243, found by the same GUID, and
			// changes its description. Without that row, nothing is updated.
			this.MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'Avvikelser', Description = 'Avvikelser Webservice' WHERE  ExternalServiceGUID = '90443717-D781-4E47-BE0C-BA77F8E0A547'".ToString());
		}

		#endregion

		#region SP_SelectService

		[OpusDB(2246, OpusAppVer.Opus71, 2246, OPUS.Main.OpusBuild.General)]
		public void Update2246()
		{
		}

		#endregion

		#region ESSrelatedShemaFixes

		[OpusDB(2247, OpusAppVer.Opus71, 2247, OPUS.Main.OpusBuild.General)]
		public void Update2247()
		{
		}

		#endregion

		#region Virus

		[OpusDB(2248, OpusAppVer.Opus71, 2248, OPUS.Main.OpusBuild.General)]
		public void Update2248()
		{
			// The PermissionEntity predefined value for USR_PlannedCompleted is updated with the
			// flag true.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.USR_PlannedCompleted, true);
		}

		#endregion

		#region PivotGridMakro

		#endregion

		#region PivotGridMakro2

		#endregion

		#region PrisErsätts
		#endregion

		#region Labels+MakroFlow           
		#endregion

		#region SocForTreatment
		#endregion

		#region MainDistrict


		#endregion

		#region ExpenseReduction 

		[OpusDB(2254, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General)]
		public void Update2254()
		{
			// Both admin-fee columns are added, each only if missing, before the views and
			// procedures that follow are rebuilt.
			if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "UseAdminFee")) {
				DM.CreateField("EconomySettingActor", "UseAdminFee");
			}

			if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "StandardAdminFee")) {
				DM.CreateField("EconomySettingActor", "StandardAdminFee");
			}

			// The Enterprise and Business views are recreated before the procedures.
			// GetBusinessWithEcoSettings and the insert and update procedures for both entities
			// are then rebuilt with no guards.
			DM.CreateView("Enterprise");
			DM.CreateView("Business");

			DM.CreateSP("GetBusinessWithEcoSettings");

			DM.CreateSP("InsertBusiness");
			DM.CreateSP("UpdateBusiness");

			DM.CreateSP("InsertEnterprise");
			DM.CreateSP("UpdateEnterprise");
		}

		#endregion

		#region QuavoRoRegExternalService

		[OpusDB(2255, OpusAppVer.Opus71, 2255, OPUS.Main.OpusBuild.General)]
		public void Update2255()
		{
			StringBuilder cmd = new StringBuilder();

			// The IF NOT EXISTS wrapper makes the step repeatable: once the ExternalService row
			// with this GUID exists, neither INSERT runs again.
			cmd.Append("IF NOT EXISTS (SELECT * \n");
			cmd.Append("               FROM   ExternalService \n");
			cmd.Append("               WHERE  ExternalServiceGUID = '00F0723A-67BC-418B-A6D5-9AEB0B3A24A6') \n");
			cmd.Append("  BEGIN \n");
			cmd.Append("      INSERT INTO ExternalService \n");
			cmd.Append("                  (ExternalServiceGUID, \n");
			cmd.Append("                   ServiceName, \n");
			cmd.Append("                   ServiceID, \n");
			cmd.Append("                   ValidFor, \n");
			cmd.Append("                   DisplayFields, \n");
			cmd.Append("                   DefaultURL, \n");
			cmd.Append("                   Description) \n");
			cmd.Append("      VALUES      ('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6', \n");
			cmd.Append("                   'QuavoRo', \n");
			cmd.Append("                   2, \n");
			cmd.Append("                   0, \n");
			cmd.Append("                   273, \n");
			cmd.Append("                   'https://mss.quavoro.se/webservices/QuavoRoServices.asmx', \n");
			cmd.Append("                   'QuavoRo Web Service') \n");
			// The registration row lists no GUID column, unlike step 2243, so its key comes from
			// whatever the table supplies when a column is left out.
			cmd.Append("      INSERT INTO RegExternalService \n");
			cmd.Append("                  (ExternalService_GUID, \n");
			cmd.Append("                   URL, \n");
			cmd.Append("                   UserName, \n");
			cmd.Append("                   Password, \n");
			cmd.Append("                   Active, \n");
			cmd.Append("                   ButtonCaptions) \n");
			cmd.Append("      VALUES     ('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6', \n");
			cmd.Append("                  'https://mss.quavoro.se/webservices/QuavoRoServices.asmx', \n");
			cmd.Append("                  'SERVICE_USERNAME', \n");
			cmd.Append("                  'SERVICE_PASSWORD', \n");
			cmd.Append("                  1, \n");
			cmd.Append("                  'ButtonQuavoRo:Rapportera till QuavoRo') \n");
			cmd.Append("  END ");

			// The whole IF block is sent as one command, so both INSERTs run together or are both
			// skipped.
			this.MSSQLDM.ExecuteSQL(cmd.ToString());
		}

		#endregion

		[OpusDB(2176, OpusAppVer.Opus71, 2176, OPUS.Main.OpusBuild.General)]
		public void Update2176()
		{
			// The User_PKI_Support setting is updated before the PKI columns are added and the
			// user procedures are recreated.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.User_PKI_Support, true);

			// Add column to User table
			if (!DM.ObjectExist(ObjectType.Column, "User", "UsePKILogin")) {
				DM.CreateField("User", "UsePKILogin");
			}

			// Add column to ExternalUser table
			if (!DM.ObjectExist(ObjectType.Column, "ExternalUser", "PKIData")) {
				DM.CreateField("ExternalUser", "PKIData");
			}

			// Create procedures
			DM.CreateSP("SelectUserList");
			DM.CreateSP("SelectExternalUserByUserName");
			DM.CreateSP("SelectUserByUsername");
		}
		[OpusDB(2177, OpusAppVer.Opus71, 2177, OPUS.Main.OpusBuild.General)]
		public void Update2177()
		{
			// Resource.Active is added if missing, and then the Resource permission entity is
			// updated.
			if (!DM.ObjectExist(ObjectType.Column, "Resource", "Active")) {
				DM.CreateField("Resource", "Active");
			}

			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Resource, true);
		}
		[OpusDB(2208, OpusAppVer.Opus71, 2208, OPUS.Main.OpusBuild.General)]
		public void Update2208()
		{
			// Two grid settings are updated in turn, both with the flag true.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.Grid_AllowFiltering, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.Grid_AllowGroupSummaryEdit, true);
		}
		[OpusDB(2216, OpusAppVer.Opus71, 2216, OPUS.Main.OpusBuild.General)]
		public void Update2216()
		{
			// XRaySettings is created only when absent. The two XRay setting values are then
			// updated whether or not the table was just made.
			if (!DM.ObjectExist(ObjectType.Table, "XRaySettings", "XRaySettings")) {
				DM.CreateTable("XRaySettings");
			}

			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.XRayDentCamServerURL, true);            
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.XRayDentCamServerPath, true);                        
		}
		[OpusDB(2219, OpusAppVer.Opus71, 2219, OPUS.Main.OpusBuild.General)]
		public void Update2219()
		{
			// Administration is updated with true. Later in this step, Prisgrupp and Prismatris
			// are updated with false, the only false calls in this file.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Administration, true);

			// District and lnkDistrictBusiness are each created only when missing.
			if (!DM.ObjectExist(ObjectType.Table, "District", "District")) {
				DM.CreateTable("District");
			}

			if (!DM.ObjectExist(ObjectType.Table, "lnkDistrictBusiness", "lnkDistrictBusiness")) {
				DM.CreateTable("lnkDistrictBusiness");
			}

			// The Economy permission type value is updated before the Permission rows are changed
			// below.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionType"], (int)PermissionType.Economy, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Prisgrupp, false);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Prismatris, false);

			StringBuilder cmd = new StringBuilder();
			// For entity IDs 35 and 99, any Permission value with bit 128 set also gets bit 512
			// set. For example, 130 (128 + 2) becomes 642, while 2 has no 128 bit and stays 2.
			// Values that already have 512 are left as they are, because OR-ing it in again
			// changes nothing.
			cmd.Append("UPDATE Permission \n");
			cmd.Append("SET    Permission = ( Permission | 512 ) \n");
			cmd.Append("WHERE  ( Permission & 128 ) = 128 \n");
			cmd.Append("       AND PermissionEntity_ID IN ( 35, 99 ) ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());

			// The two procedures are recreated after the permission rows change.
			DM.CreateSP("SelectUserPermissionList");
			DM.CreateSP("SelectMainDataControlFiller");
		}
		[OpusDB(2232, OpusAppVer.Opus71, 2232, OPUS.Main.OpusBuild.General)]
		public void Update2232()
		{
			// One schedule setting is updated with the flag true.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ScheduleModulePallet_ReBookInsteadOfUnbook, true);
		}
		[OpusDB(2253, OpusAppVer.Opus71, 2253, OPUS.Main.OpusBuild.General)]
		public void Update2253()
		{
			// The Supply instance is built with the database culture from MSSQLDM.LoginInfo and is
			// given that same LoginInfo object. Both are set before the two special functions run.
			Supply supplyUpdater = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
			supplyUpdater.LoginInfo = this.MSSQLDM.LoginInfo;

			// Both special functions run with the redundantUpdate option, social insurance first
			// and planned-completed second.
			supplyUpdater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.redundantUpdate);
			supplyUpdater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.redundantUpdate);
		}
	}
}
