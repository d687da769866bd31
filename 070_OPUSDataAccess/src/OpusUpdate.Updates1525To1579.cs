/*
 * Applies a series of numbered database upgrades, each a public method tagged with an OpusDB
 * attribute that carries its number. Many steps check with DM.ObjectExist before adding a column,
 * table or foreign key. Views and stored procedures that read a changed table are recreated
 * afterwards. A few steps run raw T-SQL through MSSQLDM to rewrite notification flags, seed audit
 * rows, backfill Business_ID keys or remap treatment codes. Several steps build on earlier ones:
 * the external-service tables from Update1528 and Update1541 are filled in Update1542 and
 * Update1552, and the ledger tables from Update1553 are retyped in Update1558 and Update1566
 * before Update1570 joins on AnsvarID.
 */
using System;
using System.Collections;
using System.Data;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.DataAccess {
	/// <summary>
	/// Summary description for OpusUpdate.
	/// </summary>
	internal partial class OpusUpdate {

		/// <summary>
		/// Adds ATBAmount to SeClaimMessage only when ObjectExist reports it absent, so a second
		/// run leaves the table as it is.
		/// </summary>
		[OpusDB(1525, OpusAppVer.Opus62, 1525, OPUS.Main.OpusBuild.General)] 
		public void Update1525() {
			if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ATBAmount")) {
				DM.CreateField("SeClaimMessage", "ATBAmount");
			}
		}
        
		/// <summary>
		/// Adds CreatedInWorkScheduleMode, Deleted_ID and OpusWeek to both BookingObject and
		/// Preblock, and Business_ID to Preblock and WorkPeriod. Each column has its own existence
		/// check, so a partly applied earlier run only gets the columns it still lacks.
		/// </summary>
		[OpusDB(1526, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General)] 
		public void Update1526() {
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "CreatedInWorkScheduleMode")) {
				DM.CreateField("BookingObject", "CreatedInWorkScheduleMode");
			}
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "CreatedInWorkScheduleMode")) {
				DM.CreateField("Preblock", "CreatedInWorkScheduleMode");
			}
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "Deleted_ID")) {
				DM.CreateField("BookingObject", "Deleted_ID");
			}
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Deleted_ID")) {
				DM.CreateField("Preblock", "Deleted_ID");
			}
			// The Deleted_ID foreign keys come after the Deleted_ID columns are ensured, because a
			// key cannot be built over a column that does not exist yet.
			if (!DM.ObjectExist(ObjectType.ForeignKey, "BookingObject", "FK_BookingObject_Deleted_ID")) {
				DM.CreateForeignKey("BookingObject", "FK_BookingObject_Deleted_ID");
			}
			if (!DM.ObjectExist(ObjectType.ForeignKey, "Preblock", "FK_Preblock_Deleted_ID")) {
				DM.CreateForeignKey("Preblock", "FK_Preblock_Deleted_ID");
			}
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "OpusWeek")) {
				DM.CreateField("BookingObject", "OpusWeek");
			}
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "OpusWeek")) {
				DM.CreateField("Preblock", "OpusWeek");
			}
			if (!DM.ObjectExist(ObjectType.Column,"Preblock","Business_ID")) {
				DM.CreateField("Preblock","Business_ID");
			}
			if (!DM.ObjectExist(ObjectType.Column,"WorkPeriod","Business_ID")) {
				DM.CreateField("WorkPeriod","Business_ID");
			}
			// The view and the six procedures are recreated unconditionally, and only after every
			// column and key step, so they are defined against the finished tables.
			DM.CreateView("Booking");
			DM.CreateSP("InsertBooking");
			DM.CreateSP("UpdateBooking");
			DM.CreateSP("InsertPreblock");
			DM.CreateSP("UpdatePreblock");
			DM.CreateSP("InsertWorkPeriod");
			DM.CreateSP("UpdateWorkPeriod");
		}


		/// <summary>
		/// Uses the same column-then-rebuild order as Update1526: SpecialCondition is ensured on
		/// SePatientActor before the Patient view and the two patient procedures are recreated.
		/// </summary>
		[OpusDB(1527, OpusAppVer.Opus62, 1527, OPUS.Main.OpusBuild.General)]
		public void Update1527() {
			if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "SpecialCondition")) {
				DM.CreateField("SePatientActor", "SpecialCondition");
			}
			DM.CreateView("Patient");
			DM.CreateSP("InsertPatientSe");
			DM.CreateSP("UpdatePatientSe");
		}


		/// <summary>
		/// Creates both external-service tables with no existence check. Update1541 then adds
		/// columns to RegExternalService, and Update1542 and Update1552 insert rows into both
		/// tables.
		/// </summary>
		[OpusDB(1528, OpusAppVer.Opus62, 1528, OPUS.Main.OpusBuild.General)]
		public void Update1528() {
			DM.CreateTable("ExternalService");
			DM.CreateTable("RegExternalService");
		}




		/// <summary>
		/// Targets links whose batch has bit value 8 set in NotificationType. It ORs bit value 1
		/// into ActualNotification and sets CallingCardError to 'OK'. For example,
		/// ActualNotification 4 becomes 5, and 5 stays 5, so running the statement again changes no
		/// flag value.
		/// </summary>
		[OpusDB(1531, OpusAppVer.Opus62, 1531, OPUS.Main.OpusBuild.General)]
		public void Update1531() {
			MSSQLDM.ExecuteSQL(
				"UPDATE lbn " +
				"SET lbn.ActualNotification = (ActualNotification | 1), lbn.CallingCardError = 'OK' " +
				"FROM dbo.lnkBookingNotification lbn " +
				"INNER JOIN dbo.AppointmentNotificationBatch anb " +
				"ON lbn.AppointmentNotificationBatch_ID = anb.AppointmentNotificationBatchID " +
				"WHERE (NotificationType & 8 = 8);");
		}


		[OpusDB(1532, OpusAppVer.Opus62, 1532, OPUS.Main.OpusBuild.General)]
		public void Update1532() {
		}


		/// <summary>
		/// Creates the CustomerNo index on CustomerActor without a prior ObjectExist check, unlike
		/// the column steps.
		/// </summary>
		[OpusDB(1533, OpusAppVer.Opus62, 1533, OPUS.Main.OpusBuild.General)]
		public void Update1533() {
			DM.CreateIndex("CustomerActor", "IX_CustomerActor_CustomerNo");
		}


        
		/// <summary>
		/// Passes the ClaimXMLSE entity, cast to int, to UpdatePreDefValue for the predefined
		/// PermissionEntity table. Update1540 and Update1565 repeat this call shape for other
		/// entities.
		/// </summary>
		[OpusDB(1535, OpusAppVer.Opus62, 1535, OPUS.Main.OpusBuild.General)]
		public void Update1535() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.ClaimXMLSE, true);
		}


		[OpusDB(1536, OpusAppVer.Opus62, 1536, OPUS.Main.OpusBuild.General)]
		public void Update1536() {
			// SQL Server rejects this ALTER if any existing BoxNo value is longer than six
			// characters. The two patient procedures are recreated only after the column change.
			MSSQLDM.ExecuteSQL("ALTER TABLE PatientActor ALTER COLUMN BoxNo VARCHAR(6) ");
			DM.CreateSP("UpdatePatient");
			DM.CreateSP("InsertPatient");
            
		}


		[OpusDB(1537, OpusAppVer.Opus62, 1537, OPUS.Main.OpusBuild.General)]
		public void Update1537() {
		}


		[OpusDB(1538, OpusAppVer.Opus62, 1538, OPUS.Main.OpusBuild.General)]
		public void Update1538() {
			DM.CreateView("PriceListWithPriceView");
			DM.CreateView("ViewPrices");
		}




		[OpusDB(1540, OpusAppVer.Opus62, 1540, OPUS.Main.OpusBuild.General)]
		public void Update1540() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Opus_patientsok, true);
		}


		/// <summary>
		/// Adds Active and ButtonCaptions to the table Update1528 creates. The RegExternalService
		/// inserts in Update1542 and Update1552 write both columns, so this step has to precede
		/// them.
		/// </summary>
		[OpusDB(1541, OpusAppVer.Opus62, 1541, OPUS.Main.OpusBuild.General)]
		public void Update1541() {
			if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "Active")) {
				DM.CreateField("RegExternalService", "Active");
			}
			if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ButtonCaptions")) {
				DM.CreateField("RegExternalService", "ButtonCaptions");
			}
		}


		[OpusDB(1542, OpusAppVer.Opus62, 1542, OPUS.Main.OpusBuild.General)]
		public void Update1542() {
			// Used both as ExternalService.DefaultURL and as RegExternalService.URL in the inserts
			// below.
			const string CReportURL = "http://risk.reporting.example/webservices/rgws.asmx";
			MainFetcher sMainFetcher = new MainFetcher();
			// Gives the fetcher DBFetcher's login information before GetDBMainApplicationType is
			// called on it further down.
			sMainFetcher.LoginInfo = DBFetcher.LoginInfo;
			// Everything below is skipped when the GetRegSetting procedure is absent, because the
			// query batch calls it.
			if (DM.ObjectExist(ObjectType.StoredProcedure, "GetRegSetting", "GetRegSetting")) {

				// Builds one batch that looks up the SettingID for group 1000, code 5, calls
				// GetRegSetting with owner 0 and type 1 to fill the OUTPUT variable, and then
				// selects that value as a one-column result.
				StringBuilder sbEndUserQuery = new StringBuilder();
				sbEndUserQuery.AppendLine("DECLARE @setting_id int ");
				sbEndUserQuery.AppendLine("DECLARE @SettingValue varchar(500) ");
				sbEndUserQuery.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
				sbEndUserQuery.AppendLine("EXEC GetRegSetting ");
				sbEndUserQuery.AppendLine("@OwnerID = 0, ");
				sbEndUserQuery.AppendLine("@SettingID = @setting_id, ");
				sbEndUserQuery.AppendLine("@SettingType = 1, ");
				sbEndUserQuery.AppendLine("@SettingValue = @SettingValue OUTPUT;");
				sbEndUserQuery.AppendLine("SELECT @SettingValue AS SettingValue;");

				int tempColumnCount = 0;
				string tempErrNumMess = "";
				// Each returned row is an ArrayList of column values. The column count and error
				// text come back through the ref arguments but are not read afterwards here.
				ArrayList alEndUserEcoSetting = MSSQLDM.ExecuteSQLColumnReader(sbEndUserQuery.ToString(), ref tempColumnCount, ref tempErrNumMess);
				int i = 0;

				OPUS.Main.EconomyType eTemp_EconomyType = EconomyType.Unknown;

				i = 0;
				// The last row with a non-null first column decides the type. Int32.TryParse
				// leaves i at 0 for non-numeric text, so "abc" casts to EconomyType value 0, while
				// "3" becomes (EconomyType)3. With no rows the type stays Unknown.
				foreach(ArrayList tempRow in alEndUserEcoSetting) {
					if (tempRow[0] != null) {
						Int32.TryParse(tempRow[0].ToString(), out i);
						eTemp_EconomyType = (OPUS.Main.EconomyType)i;
					}
				}
				OPUS.Main.MajorApplicationType eTemp_MajorApplicationType = sMainFetcher.GetDBMainApplicationType();
				// Holds three captions, each written as ButtonName:Caption and separated by '#'.
				// The string is stored in RegExternalService.ButtonCaptions.
				string sButtonCaptions = "ButtonRiskReport:Riskrapportering#ButtonPatientReport:Rapportera patienter till Drataren#ButtonDeflectionReport:Rapportera avvikelse";
				// Rows are inserted only when both the economy type and the main application type
				// match the pair tested here. Any other database gets no service rows from this
				// step.
				if (eTemp_EconomyType == EconomyType.Drataren && eTemp_MajorApplicationType == MajorApplicationType.UAD) {
					// Written into ExternalService.DisplayFields.
					int iRisk_PatientReport_AvvReport = 31;
					StringBuilder sbInsert = new StringBuilder();
					// Both INSERTs go to the server as one batch. The RegExternalService row
					// points at the ExternalService row through the same GUID in
					// ExternalService_GUID, so the service row is written first.
					sbInsert.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
					sbInsert.AppendLine("VALUES ('" + "FD5CF748-5E5D-4C30-870E-D7AC6CCCB592" + "','" + "Drataren" + "',0,0," + iRisk_PatientReport_AvvReport.ToString() + ",'" + CReportURL + "','Drataren Web Service')");
					sbInsert.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
					sbInsert.AppendLine("VALUES ('" + "C3D47ED8-839C-42FB-AC42-75525089F72D" + "','" + "FD5CF748-5E5D-4C30-870E-D7AC6CCCB592" + "',NULL,NULL,NULL,'" + CReportURL + "','" + "SERVICE_USERNAME" + "','" + "SERVICE_PASSWORD" + "',1, '" + sButtonCaptions + "')");
					MSSQLDM.ExecuteSQL(sbInsert.ToString());
				}
			}
		}


		[OpusDB(1543, OpusAppVer.Opus62, 1543, OPUS.Main.OpusBuild.General)]
		public void Update1543() {
			DM.CreateSP("SelectTodayList");
		}


		[OpusDB(1544, OpusAppVer.Opus62, 1544, OPUS.Main.OpusBuild.General)]
		public void Update1544() {
			if (!DM.ObjectExist(ObjectType.Column, "EcoExport", "IsExternal")) {
				DM.CreateField("EcoExport", "IsExternal");
			}
			if (!DM.ObjectExist(ObjectType.Table, "FileEcoExport", "FileEcoExport")) {
				DM.CreateTable("FileEcoExport");
			}
		}

		/// <summary>
		/// Clears the 'OK' text on links whose ActualNotification is 0. Rows changed by Update1531
		/// are untouched here, because OR-ing bit value 1 makes their ActualNotification at least
		/// 1.
		/// </summary>
		[OpusDB(1545, OpusAppVer.Opus62, 1545, OPUS.Main.OpusBuild.General)]
		public void Update1545() {
			MSSQLDM.ExecuteSQL(
				"UPDATE lnkBookingNotification " +
				"SET CallingCardError = '' " +
				"WHERE CallingCardError = 'OK' AND ActualNotification = 0;");
		}


		[OpusDB(1546, OpusAppVer.Opus62, 1546, OPUS.Main.OpusBuild.General)]
		public void Update1546() {
			DM.CreateSP("SelectBusinessPermissionList");
		}


		/// <summary>
		/// Adds IBANNr and BICCode to BusinessActor, then recreates the Business view and three
		/// procedures after both columns exist.
		/// </summary>
		[OpusDB(1547, OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.General)]
		public void Update1547() {
			if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "IBANNr")) {
				DM.CreateField("BusinessActor", "IBANNr");
			}
			if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "BICCode")) {
				DM.CreateField("BusinessActor", "BICCode");
			}
			DM.CreateView("Business");
			DM.CreateSP("InsertBusiness");
			DM.CreateSP("UpdateBusiness");
			DM.CreateSP("GetBusinessWithEcoSettings");
		}


		[OpusDB(1548, OpusAppVer.Opus62, 1548, OPUS.Main.OpusBuild.General)]
		public void Update1548() {
			if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "SieXML")) {
				DM.CreateField("AccountingSystem", "SieXML");
			}
		}






		[OpusDB(1552, OpusAppVer.Opus62, 1552, OPUS.Main.OpusBuild.General)]
		public void Update1552() {
			// Used as both DefaultURL and URL in the inserts below.
			const string CReportURL = "https://services.reporting.example/webservices/QuavoRoServices.asmx";
			MainFetcher sMainFetcher = new MainFetcher();
			sMainFetcher.LoginInfo = DBFetcher.LoginInfo;
			// Reads the setting value exactly as Update1542 does and applies the same economy type
			// and application type test; only the inserted service differs.
			if (DM.ObjectExist(ObjectType.StoredProcedure, "GetRegSetting", "GetRegSetting")) {

				StringBuilder sbEndUserQuery = new StringBuilder();
				sbEndUserQuery.AppendLine("DECLARE @setting_id int ");
				sbEndUserQuery.AppendLine("DECLARE @SettingValue varchar(500) ");
				sbEndUserQuery.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
				sbEndUserQuery.AppendLine("EXEC GetRegSetting ");
				sbEndUserQuery.AppendLine("@OwnerID = 0, ");
				sbEndUserQuery.AppendLine("@SettingID = @setting_id, ");
				sbEndUserQuery.AppendLine("@SettingType = 1, ");
				sbEndUserQuery.AppendLine("@SettingValue = @SettingValue OUTPUT;");
				sbEndUserQuery.AppendLine("SELECT @SettingValue AS SettingValue;");

				int tempColumnCount = 0;
				string tempErrNumMess = "";
				ArrayList alEndUserEcoSetting = MSSQLDM.ExecuteSQLColumnReader(sbEndUserQuery.ToString(), ref tempColumnCount, ref tempErrNumMess);
				int i = 0;

				OPUS.Main.EconomyType eTemp_EconomyType = EconomyType.Unknown;
				i = 0;
				foreach (ArrayList tempRow in alEndUserEcoSetting) {
					if (tempRow[0] != null) {
						Int32.TryParse(tempRow[0].ToString(), out i);
						eTemp_EconomyType = (OPUS.Main.EconomyType)i;
					}
				}
				OPUS.Main.MajorApplicationType eTemp_MajorApplicationType = sMainFetcher.GetDBMainApplicationType();

				if (eTemp_EconomyType == EconomyType.Drataren && eTemp_MajorApplicationType == MajorApplicationType.UAD) {
					// The rows are written only when ObjectExist reports no primary key named
					// ExternalServiceGUID on ExternalService.
					if (!DM.ObjectExist(ObjectType.PrimaryKey,"ExternalService","ExternalServiceGUID")) {
						StringBuilder sbInsert = new StringBuilder();
						sbInsert.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
						sbInsert.AppendLine("values ('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','QuavoRo',2,0,273,'" + CReportURL + "','QuavoRo Drataren Web Service');");
						// This insert sets only the service GUID, URL, login fields, Active and
						// ButtonCaptions. Its caption string holds a single ButtonName:Caption
						// entry.
						sbInsert.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID,URL,UserName, Password, Active, ButtonCaptions)");
						sbInsert.AppendLine("VALUES('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','" + CReportURL + "','" + "SERVICE_USERNAME" + "','" + "SERVICE_PASSWORD" + "',1,'ButtonQuavoRo:Rapportera till QuavoRo')");
						MSSQLDM.ExecuteSQL(sbInsert.ToString());
					}
				}
			}
		}


		/// <summary>
		/// Creates four ledger tables and Account.AccountOwner, each only when absent. Update1558,
		/// Update1566 and Update1570 later retype or fill these tables.
		/// </summary>
		[OpusDB(1553, OpusAppVer.Opus62, 1553, OPUS.Main.OpusBuild.General)]
		public void Update1553() {
			//Sie
			if (!DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar")) {
				DM.CreateTable("Ansvar");
			}
			if (!DM.ObjectExist(ObjectType.Table, "CashBalance", "CashBalance")) {
				DM.CreateTable("CashBalance");
			}
			if (!DM.ObjectExist(ObjectType.Table, "Saldo", "Saldo")) {
				DM.CreateTable("Saldo");
			}
			if (!DM.ObjectExist(ObjectType.Table, "TransReg", "TransReg")) {
				DM.CreateTable("TransReg");
			}
			if (!DM.ObjectExist(ObjectType.Column, "Account", "AccountOwner")) {
				DM.CreateField("Account", "AccountOwner");
			}
		}


		[OpusDB(1554, OpusAppVer.Opus62, 1554, OPUS.Main.OpusBuild.General)]
		public void Update1554() {
			if (!DM.ObjectExist(ObjectType.Column, "Account", "Active")) {
				DM.CreateField("Account", "Active");
			}
		}

		[OpusDB(1555, OpusAppVer.Opus62, 1555, OPUS.Main.OpusBuild.General)]
		public void Update1555() {
		}


		/// <summary>
		/// Creates NoNAVResponseMessage when absent. This is the only method in the class tagged
		/// OpusAppVer.Opus70.
		/// </summary>
		[OpusDB(1556, OpusAppVer.Opus70, 1556, OPUS.Main.OpusBuild.General)]
		public void Update1556() {
			if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage")) {
				DM.CreateTable("NoNAVResponseMessage");
			}
		}


		/// <summary>
		/// Repeats the AccountOwner step of Update1553. The existence check makes it do nothing
		/// where that column is already present.
		/// </summary>
		[OpusDB(1557, OpusAppVer.Opus62, 1557, OPUS.Main.OpusBuild.General)]
		public void Update1557() {
			if (!DM.ObjectExist(ObjectType.Column, "Account", "AccountOwner")) {
				DM.CreateField("Account", "AccountOwner");
			}
		}


		/// <summary>
		/// Ensures Ansvar exists before its AnsvarID and RakenskapsID columns are set to opBigInt.
		/// Update1570 reads AnsvarID as a long, which matches this type.
		/// </summary>
		[OpusDB(1558, OpusAppVer.Opus62, 1558, OPUS.Main.OpusBuild.General)]
		public void Update1558() {
			//Sie
			if (!DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar")) {
				DM.CreateTable("Ansvar");
			}
			DM.UpdateField("Ansvar", "AnsvarID", FieldType.opBigInt);
			DM.UpdateField("Ansvar", "RakenskapsID", FieldType.opBigInt);
		}


		/// <summary>
		/// Adds RequestID and ResponseMessage to FileEcoExport, the table Update1544 creates when
		/// absent.
		/// </summary>
		[OpusDB(1559, OpusAppVer.Opus62, 1559, OPUS.Main.OpusBuild.General)]
		public void Update1559() {
			if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "RequestID")) {
				DM.CreateField("FileEcoExport", "RequestID");
			}
			if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "ResponseMessage")) {
				DM.CreateField("FileEcoExport", "ResponseMessage");
			}
		}


		[OpusDB(1560, OpusAppVer.Opus62, 1560, OPUS.Main.OpusBuild.General)]
		public void Update1560() {
		}




		/// <summary>
		/// Same column-then-rebuild sequence as Update1547, here for ResponsibilityNo. The Business
		/// view and its procedures are recreated after the new column exists.
		/// </summary>
		[OpusDB(1563, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.General)]
		public void Update1563() {
			if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "ResponsibilityNo")) {
				DM.CreateField("BusinessActor", "ResponsibilityNo");
			}
			DM.CreateView("Business");
			DM.CreateSP("InsertBusiness");
			DM.CreateSP("UpdateBusiness");
			DM.CreateSP("GetBusinessWithEcoSettings");
		}


		/// <summary>
		/// Each call passes one Entity value, cast to int, to the predefined PermissionEntity
		/// table, in the same form as Update1535.
		/// </summary>
		[OpusDB(1565, OpusAppVer.Opus62, 1565, OPUS.Main.OpusBuild.General)]
		public void Update1565() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.SieXML, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Ledger, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AccountPlan, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.ReconsiliationControl, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Finansed, true);
		}


		/// <summary>
		/// Gives TransReg.AnsvarID and Saldo.AnsvarID the opBigInt type that Update1558 gives
		/// Ansvar.AnsvarID. The AnsvarID filters in Update1570 therefore compare like types.
		/// </summary>
		[OpusDB(1566, OpusAppVer.Opus62, 1566, OPUS.Main.OpusBuild.General)]
		public void Update1566() {
			DM.UpdateField("TransReg", "AnsvarID", FieldType.opBigInt);
			DM.UpdateField("Saldo", "AnsvarID", FieldType.opBigInt);
		}


		[OpusDB(1568, OpusAppVer.Opus62, 1568, OPUS.Main.OpusBuild.General)]
		public void Update1568() {
			DM.CreateSP("CreateNewPriceList");
		}


		/// <summary>
		/// Ensures INI exists, then seeds INI and Audit with one row each. Each insert is guarded
		/// by a count, so a rerun adds nothing.
		/// </summary>
		[OpusDB(1569, OpusAppVer.Opus62, 1569, OPUS.Main.OpusBuild.General)]
		public void Update1569() {
			if (!DM.ObjectExist(ObjectType.Table, "INI", "INI")) {
				DM.CreateTable("INI");
			}
			// COUNT(Audit) counts only non-null values, so the row is added when INI is empty or
			// every Audit value is NULL. IN (0) is the same test as = 0.
			MSSQLDM.ExecuteSQL("IF ((SELECT Count(Audit) FROM INI) IN (0)) INSERT INTO INI (Audit) VALUES (1)");
			// Adds the 'Started Audit' row, stamped with GETDATE(), only while Audit has no row
			// with a non-null ID.
			MSSQLDM.ExecuteSQL(
				"IF ((SELECT Count(ID) FROM Audit) IN (0)) INSERT INTO Audit (TimeStamp, ClientId, SessionID, LoginID, TypeID, EventID, SeverityID, Comment, WorkerID, CompanyID, PatientID, TableID, RecordID, CodeID) VALUES (GETDATE(), 0,1,1,1,0,0,'Started Audit',0,0,0,0,0,0)");
		}


		/// <summary>
		/// Adds Business_ID to Ansvar, Saldo and TransReg, fills it from BusinessActor, and only
		/// then adds the foreign keys to BusinessActor.
		/// </summary>
		[OpusDB(1570, OpusAppVer.Opus62, 1570, OPUS.Main.OpusBuild.General)]
		public void Update1570() {
			//Sie
			if (!DM.ObjectExist(ObjectType.Column, "Ansvar", "Business_ID")) {
				DM.CreateField("Ansvar", "Business_ID");
			}
			if (!DM.ObjectExist(ObjectType.Column, "Saldo", "Business_ID")) {
				DM.CreateField("Saldo", "Business_ID");
			}
			if (!DM.ObjectExist(ObjectType.Column, "TransReg", "Business_ID")) {
				DM.CreateField("TransReg", "Business_ID");
			}
			string tempErrNumMess = "";
			int tempColumnCount = 0;
			// Pairs each BusinessActor with the Ansvar rows whose RakenskapsID equals its
			// businesslicenseid. DataRow lookup by column name falls back to a case-insensitive
			// match, so the selected ansvarid column is found as AnsvarID below.
			DataSet tempdataSet = MSSQLDM.ExecuteSQLAdapter("select ActorID, businesslicenseid , ansvarid " + "from businessactor inner join Ansvar on businessactor.businesslicenseid = Ansvar.RakenskapsID", ref tempColumnCount, ref tempErrNumMess);
			// An empty result runs the loop zero times. Each row read issues three updates keyed
			// on its AnsvarID.
			if (tempdataSet.Tables.Count > 0) {
				for (int i = 0; i < tempdataSet.Tables[0].Rows.Count; i++) {
					// The casts require ActorID to come back as int and AnsvarID as bigint.
					// Example: ActorID 12 with AnsvarID 7 sends UPDATE Saldo SET Business_ID = 12
					// WHERE AnsvarID = 7, and the same for TransReg and Ansvar. If one Ansvar row
					// matches several businesses, the last row read wins.
					MSSQLDM.ExecuteSQL("UPDATE Saldo SET Business_ID = " + ((int)tempdataSet.Tables[0].Rows[i]["ActorID"]).ToString() + " WHERE AnsvarID = " + ((long)tempdataSet.Tables[0].Rows[i]["AnsvarID"]).ToString());
					MSSQLDM.ExecuteSQL("UPDATE TransReg SET Business_ID = " + ((int)tempdataSet.Tables[0].Rows[i]["ActorID"]).ToString() + " WHERE AnsvarID = " + ((long)tempdataSet.Tables[0].Rows[i]["AnsvarID"]).ToString());
					MSSQLDM.ExecuteSQL("UPDATE Ansvar SET Business_ID = " + ((int)tempdataSet.Tables[0].Rows[i]["ActorID"]).ToString() + " WHERE AnsvarID = " + ((long)tempdataSet.Tables[0].Rows[i]["AnsvarID"]).ToString());
				}
			}

			// The keys are added after the backfill, so the Business_ID values they cover were
			// copied from BusinessActor.ActorID by the join above.
			if (!DM.ObjectExist(ObjectType.ForeignKey, "Ansvar", "FK_Ansvar_BusinessActor_Actor_ID")) {
				DM.CreateForeignKey("Ansvar", "FK_Ansvar_BusinessActor_Actor_ID");
			}
			if (!DM.ObjectExist(ObjectType.ForeignKey, "Saldo", "FK_Saldo_BusinessActor_Actor_ID")) {
				DM.CreateForeignKey("Saldo", "FK_Saldo_BusinessActor_Actor_ID");
			}
			if (!DM.ObjectExist(ObjectType.ForeignKey, "TransReg", "FK_TransReg_BusinessActor_Actor_ID")) {
				DM.CreateForeignKey("TransReg", "FK_TransReg_BusinessActor_Actor_ID");
			}
		}


		/// <summary>
		/// Adds Amount and Measurement to MaterialItem, each only when absent.
		/// </summary>
		[OpusDB(1572, OpusAppVer.Opus62, 1572, OPUS.Main.OpusBuild.General)]
		public void Update1572() {
			if (!DM.ObjectExist(ObjectType.Column, "MaterialItem", "Amount")) {
				DM.CreateField("MaterialItem", "Amount");
			}
			if (!DM.ObjectExist(ObjectType.Column, "MaterialItem", "Measurement")) {
				DM.CreateField("MaterialItem", "Measurement");
			}
		}


		[OpusDB(1573, OpusAppVer.Opus62, 1573, OPUS.Main.OpusBuild.General)]
		public void Update1573() {
		}


		[OpusDB(1574, OpusAppVer.Opus62, 1574, OPUS.Main.OpusBuild.General)]
		public void Update1574() {
			if (!DM.ObjectExist(ObjectType.Table, "NoNAV0807", "NoNAV0807")) {
				DM.CreateTable("NoNAV0807");
			}
		}
		

		[OpusDB(1576, OpusAppVer.Opus62, 1576, OPUS.Main.OpusBuild.General)]
		public void Update1576() {
			DM.CreateSP("SelectCustomer");
		}

		
		[OpusDB(1577, OpusAppVer.Opus62, 1577, OPUS.Main.OpusBuild.General)]
		public void Update1577() {
		}


		/// <summary>
		/// Sets Treatment.InternalCode to opVarchar with length 12, then recreates the two record
		/// text procedures after the column change.
		/// </summary>
		[OpusDB(1578, OpusAppVer.Opus62, 1578, OPUS.Main.OpusBuild.General)]
		public void Update1578() {
			DM.UpdateField("Treatment", "InternalCode", FieldType.opVarchar, 12);
			DM.CreateSP("UpdateRecordTextView");
			DM.CreateSP("InsertRecordTextView");
		}


		/// <summary>
		/// Recreates one procedure, then edits material-treatment links. Rows for four codes are
		/// deleted first, then two other codes are remapped. Neither remap target is in the deleted
		/// list, so the remapped rows are kept.
		/// </summary>
		[OpusDB(1579, OpusAppVer.Opus62, 1579, OPUS.Main.OpusBuild.General)]
		public void Update1579() {
			DM.CreateSP("SelectMaterialBondingColor");
			MSSQLDM.ExecuteSQL("delete from lnkMaterialTreatmentCode where TreatmentCode_ID in (29300,29310,29320,29396)");
			MSSQLDM.ExecuteSQL("update lnkMaterialTreatmentCode set TreatmentCode_ID = 26200 where TreatmentCode_ID = 20800");
			MSSQLDM.ExecuteSQL("update lnkMaterialTreatmentCode set TreatmentCode_ID = 29400 where TreatmentCode_ID = 20900");
		}

		/// <summary>
		/// Sends each listed Setting value, cast to int, to UpdatePreDefValue for the predefined
		/// Setting table, in the groups the inline comments mark. GetRegSettingGroup is recreated
		/// after all of these settings are written.
		/// </summary>
		[OpusDB(1562, OpusAppVer.Opus62, 1562, OPUS.Main.OpusBuild.General)]
		public void Update1562() {
			//01 RegPhone	
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneClinic, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneReception, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneAfternoon, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneEvening, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneMornings, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneCleaning, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneDentistSR, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneTimeDesk, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneDentist, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneCallBack, true);
			//02 RegAppointment
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancels, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentMissedDeadline, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelList, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelComment, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelDaySave, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelledList, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentWarnNoAutoAtCancel, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentPatientEdit, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentPatientNotes, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentBackgroundDays, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelLabel, true);

			DM.CreateSP("GetRegSettingGroup");

		}

		/// <summary>
		/// Uses the same Setting call shape as Update1562 for two visibility limit settings.
		/// </summary>
		[OpusDB(1550, OpusAppVer.Opus62, 1550, OPUS.Main.OpusBuild.General)]
		public void Update1550() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ECGVisibilityLimit, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HPIVisibilityLimit, true);
		}

		[OpusDB(1549, OpusAppVer.Opus62, 1549, OPUS.Main.OpusBuild.General)]
		public void Update1549() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ThursdaysCloseTime, true);
		}

		/// <summary>
		/// Applies the same Setting call once for each listed setting, in the order written.
		/// </summary>
		[OpusDB(1539, OpusAppVer.Opus62, 1539, OPUS.Main.OpusBuild.General)]
		public void Update1539() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaOrganizationNumber, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaPaymentNumber, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaProduktionsEnhet, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaTestFarm, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansSkyddsorgNummer, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansVardenhetsID, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansPatienthandlareID, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansEgenuppdrag, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaVersion, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanOrgNr, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanLevId, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanLevNamn, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanIT_LevId, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanIT_LevNamn, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanFelHanterare, true);
		}

		[OpusDB(1534, OpusAppVer.Opus62, 1534, OPUS.Main.OpusBuild.General)]
		public void Update1534() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PaymentNr, true);
		}

		/// <summary>
		/// Builds Supply with the database culture and copies MSSQLDM's login information into it.
		/// It then runs the special function that updates existing social insurance information.
		/// </summary>
		[OpusDB(1529, OpusAppVer.Opus62, 1529, OPUS.Main.OpusBuild.General)]
		public void Update1529() {
			Supply sSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
			sSupply.LoginInfo = MSSQLDM.LoginInfo;
			sSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateExistingSocialInsuranceInformation);            
		}
	}
}
