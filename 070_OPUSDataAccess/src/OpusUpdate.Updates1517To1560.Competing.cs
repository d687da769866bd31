/*
 * Schema and data upgrade steps for the application database, each a public method tagged with an
 * OpusDB attribute whose first argument equals the number in the method name. Column, login, user
 * and foreign-key additions, and most table creations, first check that the object is missing, so
 * a repeated run skips them. View and stored-procedure refreshes, predefined values and plain SQL
 * updates run every time. DM handles object checks, creation and predefined values, and MSSQLDM
 * runs raw SQL and supplies the current LoginInfo. Two steps read a registry setting and the
 * database's main application type to decide whether to insert a linked ExternalService and
 * RegExternalService row pair.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections; // Needed for ArrayList

using OPUS.UtilCommon;
using OPUS.UtilMail;
using OPUS.UtilXmlDoc;
using Opus.DataAccess;
using Opus.DataAccess.Util;
using OPUS.Main;
using OPUS.General;
using OPUS.General.CompView;
using OPUS.General.SystemInfo;
using OPUS.General.Recurrence;
using OPUS.General.Component;
using OPUS.General.Constant;
using Opus.DataAccess.General;
using Opus.DataAccess.General.Fields;
using Opus.DataAccess.General.Events;
using Opus.DataAccess.Sql;

using OPUS.DataAccess;
using OPUS.DataAccess.Main;
using Rallavik.BusinessLogic.OPUSWSiteLogic;
using System.Windows.Forms;
using OPUS.Eko;
using OPUS.Main.DM;

namespace OPUS.DataAccess
{
	internal partial class OpusUpdate
	{
		[OpusDB(1517, OpusAppVer.Opus62, 1517, OpusBuild.None)]
		public void Update1517()
		{
			// The new LoginInfo is used only for its DbPassword, which becomes the password of a
			// login created here.
			LoginInfo login = new LoginInfo();
			// userID is passed by ref to both existence checks and is not read afterwards in this
			// method.
			int userID = 0;

			//Login
			if (DM.LoginExists("OPUS60", ref userID) == DBManager.LoginExistsResult.LoginDoesNotExist)
			{
				// Runs only when the login is reported missing, so a second run of this step
				// leaves an existing login and its password unchanged.
				DM.CreateSQLLogin("OPUS60", login.DbPassword);
			}

			//User
			if (DM.UserExists("OPUS60", MSSQLDM.LoginInfo.DatabaseName, ref userID) == DBManager.UserExistsResult.UserDoesNotExist)
			{
				// Checked separately from the login, so a database whose login exists but whose
				// user is missing in the current database still gets the user with the db_owner
				// role.
				DM.CreateSQLUser("OPUS60", "OPUS60", MSSQLDM.LoginInfo.DatabaseName, DBManager.SQLDatabaseRole.db_owner);
			}
		}

        [OpusDB(1518, OpusAppVer.Opus62, 1518, OpusBuild.None)]
        public void Update1518()
        {
            // Each call names a predefined table by key and a numeric value within it; the same
            // true flag is passed for all five values.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"], 15, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 106, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 107, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 111, true);
        }

        [OpusDB(1519, OpusAppVer.Opus62, 1519, OpusBuild.None)]
        public void Update1519()
        {
            // Guarded on the column, so databases without DeliveryMessageType skip the copy
            // entirely.
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "DeliveryMessageType"))
            {
                // The filter restricts the copy to rows whose Called is 1, so each updated row
                // ends with DeliveryMessageType 1; rows with any other Called value keep their
                // current DeliveryMessageType.
                string sqlExec = @"UPDATE BookingObject SET DeliveryMessageType = Called WHERE Called = 1";
                MSSQLDM.ExecuteSQL(sqlExec);
            }
        }

        [OpusDB(1520, OpusAppVer.Opus62, 1520, OpusBuild.None)]
        public void Update1520()
        {
            // Add fields
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "CertificateNr"))
            {
                // Columns are created only when missing, so this step can be rerun without an
                // error from adding an existing column.
                DM.CreateField("SePatientActor", "CertificateNr");
            }
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "PreliminaryAssessmentNr"))
            {
                DM.CreateField("SePatientActor", "PreliminaryAssessmentNr");
            }

            // Refresh view
            DM.CreateView("Patient");

            // Refresh SP
            DM.CreateSP("InsertPatientSe");
            // The view and both procedures are regenerated after the new columns exist, so their
            // definitions are rebuilt against the table as it now stands.
            DM.CreateSP("UpdatePatientSe");

            // Set defaults
            MSSQLDM.ExecuteSQL("UPDATE SePatientActor SET CertificateNr = GreenCard");
		}

		/// <summary>
		/// Adds one permission entity, removes four others together with their permission rows,
		/// then adds a permission type and two more entities.
		/// </summary>
		[OpusDB(1521, OpusAppVer.Opus62, 1521, OpusBuild.None)]
		public void Update1521()
		{
			// PermissionEntity
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PermissionEntityProviderElectronicBilling, true);

			//Remove PermissionType for Entity Receivables, Receivable, PAAccount and PASocInsBill
			string sqlExec = "DELETE FROM Permission WHERE PermissionEntity_ID IN (";
			// The four entity values, cast to int, are joined with ", " and the last is followed
			// by ")", so the statement ends as a four-item IN list.
			sqlExec += ((int)Entity.Receivables).ToString() + ", ";
			sqlExec += ((int)Entity.Receivable).ToString() + ", ";
			sqlExec += ((int)Entity.PAAccount).ToString() + ", ";
			sqlExec += ((int)Entity.PASocInsBill).ToString() + ")";
			// Permission rows are deleted before their PermissionEntity values, so no Permission
			// row is left pointing at an entity removed just below.
			MSSQLDM.ExecuteSQL(sqlExec);

			//Remove entitys
			DM.DeletePreDefValue("PermissionEntity", (int)Entity.Receivables);
			// Each of the four entities deleted from the IN list above is removed from the
			// predefined PermissionEntity table by the same int value.
			DM.DeletePreDefValue("PermissionEntity", (int)Entity.Receivable);
			DM.DeletePreDefValue("PermissionEntity", (int)Entity.PAAccount);
			DM.DeletePreDefValue("PermissionEntity", (int)Entity.PASocInsBill);

			//PermissionType
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionType"], (int)PermissionType.EHMedMessage, true);

			// Two further entities are registered after the removals; they are not among the four
			// deleted above.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.FmiSFSSRemindMailer1, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.FmiSFSSRemindMailer2, true);
		}

        [OpusDB(1522, OpusAppVer.Opus62, 1522, OpusBuild.None)]
		public void Update1522()
		{
            // Add StartTime and EndTime to Planner table if not exists
            if (!DM.ObjectExist(ObjectType.Column, "Planner", "StartTime"))
            {
                // StartTime and EndTime are checked and added independently, so a database that
                // already has one of them still gets the other.
                DM.CreateField("Planner", "StartTime");
            }
            if (!DM.ObjectExist(ObjectType.Column, "Planner", "EndTime"))
            {
                DM.CreateField("Planner", "EndTime");
            }

            //Refresh SP
            DM.CreateSP("SelectPlannerByID");
            // All four Planner procedures are refreshed every run, after the column checks, so
            // they are rebuilt with StartTime and EndTime present.
            DM.CreateSP("InsertPlanner");
            DM.CreateSP("UpdatePlanner");
            DM.CreateSP("SelectPlannerList");
		}

		/// <summary>
		/// Regenerates one view only; no column or table is created here.
		/// </summary>
		[OpusDB(1523, OpusAppVer.Opus62, 1523, OpusBuild.None)]
		public void Update1523()
		{
			// Add a view to Supply that gets RecordText from all items
			DM.CreateView("RecordTextView");
		}

		/// <summary>
		/// Makes no schema or data change.
		/// </summary>
		[OpusDB(1524, OpusAppVer.Opus62, 1524, OpusBuild.None)]
		public void Update1524()
		{
        }

		//HD OPUS6-3862
		[OpusDB(1525, OpusAppVer.Opus62, 1525, OPUS.Main.OpusBuild.General)]
		public void Update1525()
		{
			// Add ATBAmount to SeClaimMessage
			if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "ATBAmount"))
			{
				// Guarded by the column check, so a rerun leaves an existing ATBAmount column as
				// it is.
				DM.CreateField("SeClaimMessage", "ATBAmount");
			}
		}

		/// <summary>
		/// Adds parallel columns to BookingObject and Preblock, keys their Deleted_ID columns, adds
		/// Business_ID to Preblock and WorkPeriod, then rebuilds the booking view and procedures.
		/// </summary>
		[OpusDB(1526, OpusAppVer.Opus62, 1526, OpusBuild.None)]
		public void Update1526()
		{
			// Add CreatedInWorkScheduleMode to BookingObject
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "CreatedInWorkScheduleMode"))
			{
				// Each of the eight column additions in this method has its own existence check,
				// so a partly upgraded database only gets what it lacks.
				DM.CreateField("BookingObject", "CreatedInWorkScheduleMode");
			}

			// Add CreatedInWorkScheduleMode to Preblock
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "CreatedInWorkScheduleMode"))
			{
				DM.CreateField("Preblock", "CreatedInWorkScheduleMode");
			}

			// Add Deleted_ID to BookingObject
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "Deleted_ID"))
			{
				DM.CreateField("BookingObject", "Deleted_ID");
			}

			// Add Deleted_ID to Preblock
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Deleted_ID"))
			{
				DM.CreateField("Preblock", "Deleted_ID");
			}

			// Add FK to BookingObject
			if (!DM.ObjectExist(ObjectType.ForeignKey, "BookingObject", "FK_BookingObject_Deleted_ID"))
			{
				// The foreign keys are created after both Deleted_ID columns have been ensured,
				// since each key is defined on its table's Deleted_ID column.
				DM.CreateForeignKey("BookingObject", "FK_BookingObject_Deleted_ID");
			}
			// Add FK to Preblock
			if (!DM.ObjectExist(ObjectType.ForeignKey, "Preblock", "FK_Preblock_Deleted_ID"))
			{
				DM.CreateForeignKey("Preblock", "FK_Preblock_Deleted_ID");
			}

			// OpusWeek is added to the same two tables as the columns above, again only when
			// missing.
			if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "OpusWeek"))
			{
				DM.CreateField("BookingObject", "OpusWeek");
			}

			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "OpusWeek"))
			{
				DM.CreateField("Preblock", "OpusWeek");
			}

			// Business_ID goes to Preblock and WorkPeriod only; BookingObject is not given this
			// column here.
			if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Business_ID"))
			{
				DM.CreateField("Preblock", "Business_ID");
			}

			if (!DM.ObjectExist(ObjectType.Column, "WorkPeriod", "Business_ID"))
			{
				DM.CreateField("WorkPeriod", "Business_ID");
			}

			//Refresh view
			DM.CreateView("Booking");

			// Refresh SP
			DM.CreateSP("InsertBooking");
			// The six procedures are refreshed after every column addition above, covering inserts
			// and updates for bookings, preblocks and work periods.
			DM.CreateSP("UpdateBooking");
			DM.CreateSP("InsertPreblock");
			DM.CreateSP("UpdatePreblock");
			DM.CreateSP("InsertWorkPeriod");
			DM.CreateSP("UpdateWorkPeriod");
		}

		/// <summary>
		/// Follows the same order as the CertificateNr step: add the column if missing, then
		/// rebuild the Patient view and both Se patient procedures.
		/// </summary>
		[OpusDB(1527, OpusAppVer.Opus62, 1527, OPUS.Main.OpusBuild.General)]
		public void Update1527()
		{
			// Add SpecialCondition to SePatientActor
			if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "SpecialCondition"))
			{
				// Only SpecialCondition is checked here; the view and procedures below are rebuilt
				// whether or not the column was just created.
				DM.CreateField("SePatientActor", "SpecialCondition");
			}

			// Refresh view
			DM.CreateView("Patient");

			// Refresh SP
			DM.CreateSP("InsertPatientSe");
			DM.CreateSP("UpdatePatientSe");
		}

		/// <summary>
		/// Both tables are created without an existence check, ExternalService first;
		/// RegExternalService rows later refer to ExternalService rows through
		/// ExternalService_GUID.
		/// </summary>
		[OpusDB(1528, OpusAppVer.Opus62, 1528, OpusBuild.None)]
		public void Update1528()
		{
			DM.CreateTable("ExternalService");
			DM.CreateTable("RegExternalService");
		}
		
		//HD OPUS6-3623
		[OpusDB(1529, OpusAppVer.Opus62, 1529, OPUS.Main.OpusBuild.General)]
		public void Update1529()
		{
			// The Supply object is built with the database culture and given the current LoginInfo
			// before the special function runs on it.
			Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
			sup.LoginInfo = MSSQLDM.LoginInfo;
			// Runs the social-insurance special function with the option that adds missing patient
			// social insurances.
			sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AddMissingPatientSocialInsurances);
		}

		/// <summary>
		/// Marks notifications that belong to batches of one notification type as actually sent and
		/// not in error.
		/// </summary>
		[OpusDB(1531, OpusAppVer.Opus62, 1531, OpusBuild.None)]
		public void Update1531()
		{
			//Update existing records
			MSSQLDM.ExecuteSQL(@"UPDATE lbn SET lbn.ActualNotification = (ActualNotification | 1), lbn.CallingCardError = 'OK' FROM dbo.lnkBookingNotification lbn INNER JOIN dbo.AppointmentNotificationBatch anb ON lbn.AppointmentNotificationBatch_ID = anb.AppointmentNotificationBatchID WHERE (NotificationType & 8 = 8);");
		}

		//HD OPUS6-3621
		[OpusDB(1532, OpusAppVer.Opus62, 1532, OpusBuild.None)]
		public void Update1532()
		{
			// Same special-function call as the earlier social-insurance step, with the same
			// option, run again as a separate update number.
			Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
			sup.LoginInfo = MSSQLDM.LoginInfo;
			sup.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.AddMissingPatientSocialInsurances);
		}

		#region Added empty update after merging Opus62HD into Opus62.
		/// <summary>
		/// Makes no schema or data change.
		/// </summary>
		[OpusDB(1533, OpusAppVer.Opus62, 1533, OpusBuild.None)]
		public void Update1533()
		{

		}
		#endregion Added empty update after merging Opus62HD into Opus62.

		//HD OPUS6-4655
		[OpusDB(1534, OpusAppVer.Opus62, 1534, OpusBuild.None)]
		public void Update1534()
		{
			// Internal setting for e-mail error recipient
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.GeneralEmailErrorAddress, true);
		}

		/// <summary>
		/// Registers one more predefined permission entity by its enum value.
		/// </summary>
		[OpusDB(1535, OpusAppVer.Opus62, 1535, OpusBuild.None)]
		public void Update1535()
		{
			// Like every UpdatePreDefValue call in this file, the predefined table is looked up by
			// name and the value passed as the enum cast to int.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PermissionEntityFmiMedSkadeAnmalanOmtvistad, true);
		}

        //HD OPUS6-3859
        [OpusDB(1536, OpusAppVer.Opus62, 1536, OpusBuild.None)]
        public void Update1536()
        {
            // Change to varchar(6)
            MSSQLDM.ExecuteSQL(@"ALTER TABLE PatientActor ALTER COLUMN BoxNo VARCHAR(6) ");

            // Refresh SP
            DM.CreateSP("UpdatePatient");
            // Both patient procedures are rebuilt after the column type change above, so they are
            // regenerated against the VARCHAR(6) BoxNo column.
            DM.CreateSP("InsertPatient");

        }
        
        //HD OPUS6-3748
        [OpusDB(1537, OpusAppVer.Opus62, 1537, OpusBuild.None)]
        public void Update1537()
        {
            // Runs the price special function first, then overwrites four reference prices in one
            // price list.
            Supply sup = new Supply(MSSQLDM.LoginInfo.DBCulture);
            sup.LoginInfo = MSSQLDM.LoginInfo;
            // Passes the same option value as the social-insurance steps above, here to the price
            // function.
            sup.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.AddMissingPatientSocialInsurances);
            // Compensation for New PriceDate
            MSSQLDM.ExecuteSQL(@"UPDATE SeReferencePriceList SET ReferencePrice = 1675 WHERE PriceList_GUID= '{48665F5F-F523-4C03-8AAD-D69267151F61}' AND TreatmentCode = 834");
            // Each statement targets one treatment code in the same price list; running these
            // after the special function means these values replace anything it wrote to those
            // four rows.
            MSSQLDM.ExecuteSQL(@"UPDATE SeReferencePriceList SET ReferencePrice = 19755 WHERE PriceList_GUID= '{48665F5F-F523-4C03-8AAD-D69267151F61}' AND TreatmentCode = 873");
            MSSQLDM.ExecuteSQL(@"UPDATE SeReferencePriceList SET ReferencePrice = 6170 WHERE PriceList_GUID= '{48665F5F-F523-4C03-8AAD-D69267151F61}' AND TreatmentCode = 890");
            MSSQLDM.ExecuteSQL(@"UPDATE SeReferencePriceList SET ReferencePrice = 50190 WHERE PriceList_GUID= '{48665F5F-F523-4C03-8AAD-D69267151F61}' AND TreatmentCode = 963");
        }


        /// <summary>
        /// Rebuilds two price views; no table or column is created here.
        /// </summary>
        [OpusDB(1538, OpusAppVer.Opus62, 1538, OpusBuild.None)]
        public void Update1538()
        {
            DM.CreateView("PriceListWithPriceView");
            DM.CreateView("ViewPrices");
        }

        /// <summary>
        /// Registers fifteen consecutive Setting values, 219 through 233, each with the same true
        /// flag.
        /// </summary>
        [OpusDB(1539, OpusAppVer.Opus62, 1539, OpusBuild.None)]
        public void Update1539()
        {
            // ECO125 specific settings
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 219, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 220, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 221, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 222, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 223, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 224, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 225, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 226, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 227, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 228, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 229, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 230, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 231, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 232, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 233, true);
        }

        /// <summary>
        /// Registers one predefined permission entity by its enum value.
        /// </summary>
        [OpusDB(1540, OpusAppVer.Opus62, 1540, OpusBuild.None)]
        public void Update1540()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AppointmentNotificationProcess, true);
        }

        /// <summary>
        /// Adds two columns to RegExternalService, which the service registration steps below fill
        /// in when they insert rows.
        /// </summary>
        [OpusDB(1541, OpusAppVer.Opus62, 1541, OpusBuild.None)]
        public void Update1541()
        {
            //Add field Active if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "Active"))
            {
                // Active and ButtonCaptions are checked separately, so either can be added alone
                // on a partly upgraded database.
                DM.CreateField("RegExternalService", "Active");
            }
            //Add field ButtonCaptions if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "RegExternalService", "ButtonCaptions"))
            {
                DM.CreateField("RegExternalService", "ButtonCaptions");
            }
        }

        /// <summary>
        /// Inserts one ExternalService row and its RegExternalService row only when the stored
        /// economy type and the main application type both match the values checked below.
        /// </summary>
        [OpusDB(1542, OpusAppVer.Opus62, 1542, OPUS.Main.OpusBuild.General)]
        public void Update1542()
        {
            // The fetcher takes its LoginInfo from DBFetcher and is used only to read the main
            // application type.
            OPUS.DataAccess.Main.MainFetcher fetcher = new MainFetcher();
            fetcher.LoginInfo = DBFetcher.LoginInfo;
            // Without GetRegSetting nothing is read or inserted, and this step changes nothing.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "GetRegSetting", "GetRegSetting"))
            {
                // The batch looks up the SettingID for group 1000 and code 5, calls GetRegSetting
                // for owner 0 and setting type 1, and returns the output value as one column named
                // SettingValue.
                System.Text.StringBuilder sql = new System.Text.StringBuilder();
                sql.AppendLine("DECLARE @setting_id int ");
                sql.AppendLine("DECLARE @SettingValue varchar(500) ");
                sql.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
                sql.AppendLine("EXEC GetRegSetting ");
                sql.AppendLine("@OwnerID = 0, ");
                sql.AppendLine("@SettingID = @setting_id, ");
                sql.AppendLine("@SettingType = 1, ");
                sql.AppendLine("@SettingValue = @SettingValue OUTPUT;");
                sql.AppendLine("SELECT @SettingValue AS SettingValue;");

                int rowsAffected = 0;
                string actionResult = "";
                // The result is an ArrayList of rows, each itself an ArrayList of column values;
                // only column 0 is read below.
                ArrayList arrList = MSSQLDM.ExecuteSQLColumnReader(sql.ToString(), ref rowsAffected, ref actionResult);
                // Normal is kept when no row is returned or every returned value is null.
                EconomyType economyType = EconomyType.Normal;
                int value = 0;
                string serviceName = "Drataren";
                // Each row with a non-null value overwrites economyType, so the last such row
                // decides.
                foreach (ArrayList alRow in arrList)
                {
                    if (alRow[0] != null)
                    {
                        // A value that does not parse leaves value at 0, so economyType becomes
                        // the enum member whose value is 0 rather than staying Normal.
                        Int32.TryParse(alRow[0].ToString(), out value);
                        economyType = (EconomyType)value;
                    }
                }
                MajorApplicationType majorAppType = fetcher.GetDBMainApplicationType();

                // Three Name:Caption pairs separated by #, stored as one string in the
                // ButtonCaptions column.
                string buttonTexts = "ButtonRiskReport:Riskrapportering#ButtonPatientReport:Rapportera patienter till Drataren#ButtonDeflectionReport:Rapportera avvikelse";


                // The risk-report service is registered only for a QuavoRo economy on a
                // ClinicAdmin database. Every other configuration leaves both tables untouched.
                if (economyType == EconomyType.QuavoRo && majorAppType == MajorApplicationType.ClinicAdmin)
                {
                    // Inserted as the fifth value of the column list, which lines up with
                    // DisplayFields; ValidFor is given 0.
                    int validFor = 31;

                    // A new builder replaces the settings query, so the batch below holds only the
                    // two INSERT statements.
                    sql = new System.Text.StringBuilder();
                    sql.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
                    // serviceName and the validFor number are concatenated straight into the
                    // VALUES clause; serviceName is enclosed in single quotes there.
                    sql.AppendLine("VALUES ('FD5CF748-5E5D-4C30-870E-D7AC6CCCB592','" + serviceName + "',0,0," + validFor.ToString() + ",'http://risk.quavoro.example/webservices/rgws.asmx','Drataren Web Service')");
                    // The second row's ExternalService_GUID repeats the GUID inserted as
                    // ExternalServiceGUID just above, linking the two rows.
                    sql.AppendLine("INSERT INTO RegExternalService (RegExternalServiceGUID,ExternalService_GUID,Business_ID,Employee_ID,User_ID,URL,UserName, Password, Active, ButtonCaptions)");
                    sql.AppendLine("VALUES ('C3D47ED8-839C-42FB-AC42-75525089F72D','FD5CF748-5E5D-4C30-870E-D7AC6CCCB592',NULL,NULL,NULL,'http://risk.quavoro.example/webservices/rgws.asmx','SERVICE_USERNAME','SERVICE_PASSWORD',1, '" + buttonTexts + "')");
                    // Both inserts go to the server in one ExecuteSQL call, with no existence
                    // check before them.
                    MSSQLDM.ExecuteSQL(sql.ToString());
                }
            }
        }

        /// <summary>
        /// Refreshes one stored procedure.
        /// </summary>
        [OpusDB(1543, OpusAppVer.Opus62, 1543, OpusBuild.None)]
        public void Update1543()
        {
            //Refresh SP
            DM.CreateSP("SelectTodayList");
        }

        /// <summary>
        /// The column and the new table are checked independently of each other.
        /// </summary>
        [OpusDB(1544, OpusAppVer.Opus62, 1544, OpusBuild.None)]
        public void Update1544()
        {
            if (!DM.ObjectExist(ObjectType.Column, "EcoExport", "IsExternal"))
            {
                // IsExternal is added to EcoExport only when the column is missing.
                DM.CreateField("EcoExport", "IsExternal");
            }
            if (!DM.ObjectExist(ObjectType.Table, "FileEcoExport", "FileEcoExport"))
            {
                // FileEcoExport gets RequestID and ResponseMessage columns in a later step, which
                // depends on this table existing.
                DM.CreateTable("FileEcoExport");
            }
        }

        /// <summary>
        /// Reverses part of the earlier notification update: rows still marked as not actually sent
        /// get their OK text cleared.
        /// </summary>
        [OpusDB(1545, OpusAppVer.Opus62, 1545, OpusBuild.None)]
        public void Update1545()
        {
            // Rows with CallingCardError 'OK' and ActualNotification exactly 0 become an empty
            // string; a row with ActualNotification 1 keeps 'OK'.
            MSSQLDM.ExecuteSQL("UPDATE lnkBookingNotification SET CallingCardError = '' WHERE CallingCardError = 'OK' AND ActualNotification = 0;");

        }

        /// <summary>
        /// Refreshes one stored procedure.
        /// </summary>
        [OpusDB(1546, OpusAppVer.Opus62, 1546, OpusBuild.None)]
        public void Update1546()
        {
            //Refresh SP
            DM.CreateSP("SelectBusinessPermissionList");
        }

        /// <summary>
        /// IBANNr and BICCode are checked and added independently before the Business view and its
        /// procedures are rebuilt.
        /// </summary>
        [OpusDB(1547, OpusAppVer.Opus62, 1547, OpusBuild.None)]
        public void Update1547()
        {
            //Add BICCode and IBANNr fields if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "IBANNr"))
            {
                // Guarded by the column check, so a rerun leaves an existing IBANNr column as it
                // is.
                DM.CreateField("BusinessActor", "IBANNr");
            }
            if (!DM.ObjectExist(ObjectType.Column, "BusinessActor", "BICCode"))
            {
                DM.CreateField("BusinessActor", "BICCode");
            }


            // The view and the three procedures run every time, after the column checks.
            DM.CreateView("Business");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("GetBusinessWithEcoSettings");
        }

        /// <summary>
        /// Adds one column to AccountingSystem when it is missing.
        /// </summary>
        [OpusDB(1548, OpusAppVer.Opus62, 1548, OpusBuild.None)]
        public void Update1548()
        {
            //Add field if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "SieXML"))
            {
                // Only SieXML is touched; no view or procedure is rebuilt afterwards.
                DM.CreateField("AccountingSystem", "SieXML");
            }
        }

        /// <summary>
        /// Registers one predefined Setting value by its enum value.
        /// </summary>
        [OpusDB(1549, OpusAppVer.Opus62, 1549, OpusBuild.None)]
        public void Update1549()
        {
            // The Setting table is looked up by name in PreDefinedDataTables and the enum is cast
            // to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.BookingObjectsMayAddMustAddDone, true);
        }

        /// <summary>
        /// Registers two predefined Setting values for booking connect pages.
        /// </summary>
        [OpusDB(1550, OpusAppVer.Opus62, 1550, OpusBuild.None)]
        public void Update1550()
        {
            // Both values are registered with the same true flag, one after the other.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.BookingConnectPageManagementBookingObjektsWithOutsiderRelations, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.BookingConnectPageBookingGeneralBookingObjektsWithOutsiderRelations, true);
        }

        /// <summary>
        /// Repeats the settings read of the earlier registration step and adds a further
        /// primary-key check before inserting a different service row pair.
        /// </summary>
        [OpusDB(1552, OpusAppVer.Opus62, 1552, OPUS.Main.OpusBuild.General)]
        public void Update1552()
        {
            // The fetcher takes its LoginInfo from DBFetcher and is used only for the application
            // type check below.
            OPUS.DataAccess.Main.MainFetcher fetcher = new MainFetcher();
            fetcher.LoginInfo = DBFetcher.LoginInfo;

            // Add service information when the system DB was upgraded to Opus 6.2 SP8, but not direct on Opus 6.2 or 6.2 SP2-SP7
            if (DM.ObjectExist(ObjectType.StoredProcedure, "GetRegSetting", "GetRegSetting"))
            {
                // Same batch as the earlier settings read: find the SettingID, call GetRegSetting
                // with an output parameter, and return that value as one column.
                System.Text.StringBuilder sqlRegSetting = new System.Text.StringBuilder();
                sqlRegSetting.AppendLine("DECLARE @setting_id int ");
                sqlRegSetting.AppendLine("DECLARE @SettingValue varchar(500) ");
                sqlRegSetting.AppendLine("SELECT @setting_id = SettingID FROM Setting WHERE SettingGroupCode = 1000 AND SettingCode = 5 ;");
                sqlRegSetting.AppendLine("EXEC GetRegSetting ");
                sqlRegSetting.AppendLine("@OwnerID = 0, ");
                sqlRegSetting.AppendLine("@SettingID = @setting_id, ");
                sqlRegSetting.AppendLine("@SettingType = 1, ");
                sqlRegSetting.AppendLine("@SettingValue = @SettingValue OUTPUT;");
                sqlRegSetting.AppendLine("SELECT @SettingValue AS SettingValue;");

                int rowsAffected = 0;
                string actionResult = "";
                ArrayList arrList = MSSQLDM.ExecuteSQLColumnReader(sqlRegSetting.ToString(), ref rowsAffected, ref actionResult);
                EconomyType economyType = EconomyType.Normal;
                int value = 0;
                // As before, the last row with a non-null first column decides, and a non-parsing
                // value yields the enum member for 0.
                foreach (ArrayList alRow in arrList)
                {
                    if (alRow[0] != null)
                    {
                        Int32.TryParse(alRow[0].ToString(), out value);
                        economyType = (EconomyType)value;
                    }
                }
                MajorApplicationType majorAppType = fetcher.GetDBMainApplicationType();

                // All three conditions must hold; the primary-key check on ExternalService must
                // return false for the insert to run.
                if ((economyType == EconomyType.QuavoRo) && (majorAppType == MajorApplicationType.ClinicAdmin) && !DM.ObjectExist(ObjectType.PrimaryKey, "ExternalService", "ExternalServiceGUID"))
                {
                    // The ExternalService row is inserted first, so the RegExternalService row
                    // that refers to its GUID is inserted after it.
                    System.Text.StringBuilder sql = new System.Text.StringBuilder();
                    sql.AppendLine("INSERT INTO ExternalService (ExternalServiceGUID,ServiceName,ServiceID,ValidFor,DisplayFields,DefaultURL,Description)");
                    sql.AppendLine("values ('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','QuavoRo',2,0,273,'https://mss.quavoro.example/webservices/QuavoRoServices.asmx','QuavoRo Drataren Web Service');");
                    // RegExternalServiceGUID, Business_ID, Employee_ID and User_ID are not in the
                    // column list, so each takes its column default or NULL.
                    sql.AppendLine("INSERT INTO RegExternalService (ExternalService_GUID,URL,UserName, Password, Active, ButtonCaptions)");
                    sql.AppendLine("VALUES('00F0723A-67BC-418B-A6D5-9AEB0B3A24A6','https://mss.quavoro.example/webservices/QuavoRoServices.asmx','SERVICE_USERNAME','SERVICE_PASSWORD',1,'ButtonQuavoRo:Rapportera till QuavoRo')");
                    // Both inserts are sent in one batch.
                    MSSQLDM.ExecuteSQL(sql.ToString());
                }
            }

        }

        /// <summary>
        /// Four tables and one Account column are each created only when the matching existence
        /// check fails.
        /// </summary>
        [OpusDB(1553, OpusAppVer.Opus62, 1553, OPUS.Main.OpusBuild.General)]
        public void Update1553()
        {
            //Add table for SE121 if table does not exists
            if (!DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar"))
            {
                // Each table has its own existence check, so only the missing ones are created.
                DM.CreateTable("Ansvar");
            }
            if (!DM.ObjectExist(ObjectType.Table, "CashBalance", "CashBalance"))
            {
                DM.CreateTable("CashBalance");
            }
            if (!DM.ObjectExist(ObjectType.Table, "Saldo", "Saldo"))
            {
                DM.CreateTable("Saldo");
            }
            if (!DM.ObjectExist(ObjectType.Table, "TransReg", "TransReg"))
            {
                DM.CreateTable("TransReg");
            }

            //Add field if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "Account", "AccountOwner"))
            {
                // The account update step below writes AccountOwner and needs this column.
                DM.CreateField("Account", "AccountOwner");
            }
        }

        /// <summary>
        /// Adds Active to Account only when the column is missing.
        /// </summary>
        [OpusDB(1554, OpusAppVer.Opus62, 1554, OpusBuild.None)]
        public void Update1554()
        {
            //Add field if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "Account", "Active"))
            {
                // Only this column is added; no view or procedure is rebuilt afterwards.
                DM.CreateField("Account", "Active");
            }
        }

        /// <summary>
        /// Assigns AccountOwner and AccountType to fixed InternNo values; an InternNo with no row
        /// updates nothing, and a rerun writes the same values again.
        /// </summary>
        [OpusDB(1555, OpusAppVer.Opus62, 1555, OpusBuild.None)]
        public void Update1555()
        {
            //Set AccountOwner and AccountType
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 300 ");
            // Each statement fixes one InternNo, so 200 ends with owner 1 and type 2, and 100 ends
            // with owner 3 and type 1.
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 2 WHERE InternNo = 200 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 2 WHERE InternNo = 201 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 1 WHERE InternNo = 107 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 302 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 305 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 303 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 4 WHERE InternNo = 400 ");
            // InternNo 100, 101, 102, 105 and 106 get owner 3 here; every other listed InternNo
            // gets owner 1.
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 3, AccountType = 1 WHERE InternNo = 100 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 3, AccountType = 1 WHERE InternNo = 101 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 3, AccountType = 1 WHERE InternNo = 102 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 3, AccountType = 1 WHERE InternNo = 106 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 3, AccountType = 1 WHERE InternNo = 105 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 1 WHERE InternNo = 103 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 1 WHERE InternNo = 301 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 1 WHERE InternNo = 104 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 1 WHERE InternNo = 108 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 306 ");
            MSSQLDM.ExecuteSQL(@"UPDATE dbo.Account SET AccountOwner = 1, AccountType = 3 WHERE InternNo = 307 ");
        }

        /// <summary>
        /// Makes no schema or data change; its attribute names Opus70 where its neighbours name
        /// Opus62.
        /// </summary>
        [OpusDB(1556, OpusAppVer.Opus70, 1556, OpusBuild.None)]
        public void Update1556()
        {
        }
        #region Avgränsningar för Opus 6.2
        /// <summary>
        /// Ensures the Ansvar table exists, then sets two of its fields to opBigInt.
        /// </summary>
        [OpusDB(1558, OpusAppVer.Opus62, 1558, OPUS.Main.OpusBuild.General)]
        public void Update1558()
        {
            //Kolla om dessa tabeller finns (Ansvar i sådant fall bör tas bort i Opus 7.0)
            if (!DM.ObjectExist(ObjectType.Table, "Ansvar", "Ansvar"))
            {
                // Created only when missing, so an Ansvar table from the earlier step is kept.
                DM.CreateTable("Ansvar");
            }

            // Both field updates run on every execution of this step, whether the table was just
            // created or already existed.
            DM.UpdateField("Ansvar", "AnsvarID", FieldType.opBigInt);
            DM.UpdateField("Ansvar", "RakenskapsID", FieldType.opBigInt);
        }
        #endregion
        /// <summary>
        /// Adds two columns to FileEcoExport, the table created in an earlier step.
        /// </summary>
        [OpusDB(1559, OpusAppVer.Opus62, 1559, OpusBuild.None)]
        public void Update1559()
        {
            // RequestID and ResponseMessage are checked independently, so either can be added
            // alone.
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "RequestID"))
            {
                DM.CreateField("FileEcoExport", "RequestID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "ResponseMessage"))
            {
                DM.CreateField("FileEcoExport", "ResponseMessage");
            }
        }

        /// <summary>
        /// Repeats the guarded AccountOwner addition; where an earlier step already added the
        /// column, the check skips creation.
        /// </summary>
        [OpusDB(1557, OpusAppVer.Opus62, 1557, OpusBuild.None)]
        public void Update1557()
        {
            //Add field if it does not exists
            if (!DM.ObjectExist(ObjectType.Column, "Account", "AccountOwner"))
            {
                DM.CreateField("Account", "AccountOwner");
            }
        }

        /// <summary>
        /// Makes no schema or data change.
        /// </summary>
        [OpusDB(1560, OpusAppVer.Opus62, 1560, OPUS.Main.OpusBuild.General)]
        public void Update1560()
        {

        }

    }
}
