/*
 * Builds the SQL text of CREATE PROCEDURE statements for a patient table that is written through
 * an insert-or-update procedure, and for two license profile tables: one holds profiles per
 * patient, and one holds XML snapshots linked to a profile by LicenseProfileInt_ID. Each method
 * clears the shared _commandLine field, appends the statement piece by piece, copies the text into
 * a new SP and returns it, so two calls must not overlap on the same instance. The OpusDB
 * attribute and the SP constructor of each method carry the same procedure name and the same start
 * and end version and build pairs. Where a procedure has more than one definition, each definition
 * starts at the version and build where the previous one ends. Most insert and update procedures
 * finish by calling a select procedure from this file to return the affected row.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;
namespace OPUS.DataAccess
{
	/// <summary>
	/// Stored procedures for opus
	/// Support for generating DataBase Procedure
	/// </summary>
	
	partial class OpusSP
	{
		/// <summary>
		/// First of three definitions of InsertSeFKPatient, with Opus60 build 1364 as its start
		/// pair and Opus60 build 1405 as its end pair; the next method starts at exactly that end
		/// pair.
		/// </summary>
		[OpusDB("InsertSeFKPatient", 2681, OpusAppVer.Opus60, 1364, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1405)]
		public SP InsertSeFKPatient1405()
		{
			// The constructor repeats the procedure name and both version and build pairs given in
			// the attribute above.
			SP newProc = new SP("InsertSeFKPatient", OpusAppVer.Opus60, 1364, "", OpusAppVer.Opus60, 1405);
        
			// _commandLine is a field shared by every method of the class, so it is reset first;
			// without this the text of the previously built procedure would be left at the front.
			_commandLine  = "";
			// CREATE PROCEDURE fails when a procedure of that name already exists in the database,
			// so any earlier definition has to be gone before this text is run.
			_commandLine += "CREATE PROCEDURE dbo.InsertSeFKPatient(   \n";
			_commandLine += "	@PatientActorID int,   \n";
			_commandLine += "	@LastCheckedDate DateTime,   \n";
			_commandLine += "	@EligibilityStatus bit,\n";
			// Decimal with no precision or scale takes SQL Server's default of decimal(18,0), so
			// the amount parameters keep no fractional part; the SmallDateTime parameters keep
			// minutes but not seconds and cover only 1900 to 2079.
			_commandLine += "	@HighCostAmount Decimal,\n";
			_commandLine += "	@HighCostStartDate SmallDateTime,\n";
			_commandLine += "	@HighCostEndDate SmallDateTime,\n";
			_commandLine += "	@LastTreatmentDate DateTime,\n";
			_commandLine += "	@Amount1 Decimal,\n";
			_commandLine += "	@StartDate1 SmallDateTime,  \n";
			_commandLine += "	@EndDate1 SmallDateTime,\n";
			_commandLine += "	@Used1 bit,\n";
			_commandLine += "	@Amount2 Decimal,\n";
			_commandLine += "	@StartDate2 SmallDateTime,  \n";
			_commandLine += "	@EndDate2 SmallDateTime,\n";
			_commandLine += "	@Used2 bit,\n";
			_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
			_commandLine += "	@RecordMessageHighCost tinyint\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS    \n";
			_commandLine += "\n";
			_commandLine += "\n";
			// Insert-or-update: if the patient already has a row, the values go to
			// UpdateSeFKPatient; otherwise a new row is inserted, and in both cases the final
			// SELECT returns the stored row.
			_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
			_commandLine += "\n";
			// Arguments are passed by position, so their order must match the parameter order of
			// UpdateSeFKPatient; this call passes the same 17 values in the same order as the
			// parameter block above.
			_commandLine += "		Exec UpdateSeFKPatient @PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost\n";
			_commandLine += "	end\n";
			_commandLine += "	else\n";
			_commandLine += "	begin\n";
			_commandLine += "\n";
			// Columns and VALUES line up one to one in parameter order, so adding a column means
			// adding it to the parameter block, the Exec call and both lists here.
			_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
			_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighCost)   \n";
			_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost)   \n";
			_commandLine += "\n";
			_commandLine += "	end\n";
			_commandLine += "\n";       
			// SELECT * returns every column of the table, so the shape of this result follows the
			// table, not the parameter list.
			_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
			_commandLine += "RETURN\n";
 
			// The finished text is stored on the SP before returning; strings are immutable, so
			// the next method's reset of _commandLine does not alter it.
			newProc.CommandLine  = _commandLine;
			return newProc;
		}

		[OpusDB("InsertSeFKPatient", 2681, OpusAppVer.Opus60, 1405, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2048)]
		public SP InsertSeFKPatient2048()
		{
			SP newProc = new SP("InsertSeFKPatient", OpusAppVer.Opus60, 1405, "", OpusAppVer.Opus71, 2048);
        
			_commandLine  = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertSeFKPatient(   \n";
			_commandLine += "	@PatientActorID int,   \n";
			_commandLine += "	@LastCheckedDate DateTime,   \n";
			_commandLine += "	@EligibilityStatus bit,\n";
			_commandLine += "	@HighCostAmount Decimal,\n";
			_commandLine += "	@HighCostStartDate SmallDateTime,\n";
			_commandLine += "	@HighCostEndDate SmallDateTime,\n";
			_commandLine += "	@LastTreatmentDate DateTime,\n";
			_commandLine += "	@Amount1 Decimal,\n";
			_commandLine += "	@StartDate1 SmallDateTime,  \n";
			_commandLine += "	@EndDate1 SmallDateTime,\n";
			_commandLine += "	@Used1 bit,\n";
			_commandLine += "	@Amount2 Decimal,\n";
			_commandLine += "	@StartDate2 SmallDateTime,  \n";
			_commandLine += "	@EndDate2 SmallDateTime,\n";
			_commandLine += "	@Used2 bit,\n";
			_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
			_commandLine += "	@RecordMessageHighCost tinyint,\n";
			// @FKRegistered is added last, so it is also the last of the 18 positional arguments
			// in the Exec call, and UpdateSeFKPatient has to take it as its 18th parameter.
			_commandLine += "	@FKRegistered bit\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS    \n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
			_commandLine += "\n";
			_commandLine += "		Exec UpdateSeFKPatient @PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered\n";
			_commandLine += "	end\n";
			_commandLine += "	else\n";
			_commandLine += "	begin\n";
			_commandLine += "\n";
			_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
			_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighCost, FKRegistered)   \n";
			_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered)   \n";
			_commandLine += "\n";
			_commandLine += "	end\n";
			_commandLine += "\n";       
			_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
			_commandLine += "RETURN\n";
 
			newProc.CommandLine  = _commandLine;
			return newProc;
		}

		[OpusDB("InsertSeFKPatient", 2681, OpusAppVer.Opus71, 2048, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2563)]
		public SP InsertSeFKPatient2563()
		{
			SP newProc = new SP("InsertSeFKPatient", OpusAppVer.Opus71, 2048, "", OpusAppVer.Opus71, 2563);
        
			_commandLine  = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertSeFKPatient(   \n";
			_commandLine += "	@PatientActorID int,   \n";
			_commandLine += "	@LastCheckedDate DateTime,   \n";
			_commandLine += "	@EligibilityStatus bit,\n";
			_commandLine += "	@HighCostAmount Decimal,\n";
			_commandLine += "	@HighCostStartDate SmallDateTime,\n";
			_commandLine += "	@HighCostEndDate SmallDateTime,\n";
			_commandLine += "	@LastTreatmentDate DateTime,\n";
			_commandLine += "	@Amount1 Decimal,\n";
			_commandLine += "	@StartDate1 SmallDateTime,  \n";
			_commandLine += "	@EndDate1 SmallDateTime,\n";
			_commandLine += "	@Used1 bit,\n";
			_commandLine += "	@Amount2 Decimal,\n";
			_commandLine += "	@StartDate2 SmallDateTime,  \n";
			_commandLine += "	@EndDate2 SmallDateTime,\n";
			_commandLine += "	@Used2 bit,\n";
			_commandLine += "	@RecordMessageStartTreatment tinyint,\n";
			_commandLine += "	@RecordMessageHighCost tinyint,\n";
			_commandLine += "	@FKRegistered bit,\n";
			_commandLine += "	@StbAmountAvailable Decimal,\n";
			_commandLine += "	@StbValidFrom SmallDateTime,\n";
			// @StbValidTo is DateTime while @StbValidFrom is SmallDateTime, so the end value keeps
			// seconds and the start value is rounded to the minute.
			_commandLine += "	@StbValidTo DateTime,\n";
			// A value longer than 10 characters passed to this varchar(10) parameter is cut to its
			// first 10 characters, with no error.
			_commandLine += "	@PatientStbId varchar(10)\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += ")  AS    \n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
			_commandLine += "\n";
			_commandLine += "		Exec UpdateSeFKPatient @PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			// The positional Exec list keeps the parameter order: the first 18 values as in the
			// previous definition, then the four Stb values.
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered,\n";
			_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId\n";
			_commandLine += "	end\n";
			_commandLine += "	else\n";
			_commandLine += "	begin\n";
			_commandLine += "\n";
			_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
			_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighCost, FKRegistered,   \n";
			_commandLine += "			StbAmountAvailable, StbValidFrom, StbValidTo, PatientStbId)   \n";
			_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
			_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered,   \n";
			_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId)   \n";
			_commandLine += "\n";
			_commandLine += "	end\n";
			_commandLine += "\n";       
			_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
			_commandLine += "RETURN\n";
 
			newProc.CommandLine  = _commandLine;
			return newProc;
		}

		/// <summary>
		/// All LicenseProfileInt and LicenseProfileXMLInt procedures below use the pair Opus60
		/// build 0 to Opus60 build 1231, except the later definition of
		/// SelectLicenseProfileXmlIntByLicenseProfileID.
		/// </summary>
		[OpusDB("InsertLicenseProfileInt", 5140, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP InsertLicenseProfileInt1231()
		{
			SP newProc = new SP("InsertLicenseProfileInt", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertLicenseProfileInt\n";
			_commandLine += "(\n";
			_commandLine += "	@Patient_ID int,\n";
			_commandLine += "	@RegDate smalldatetime,\n";
			_commandLine += "	@ModDate smalldatetime,\n";
			_commandLine += "	@LicenseCode uniqueidentifier\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			// The caller's @RegDate and @ModDate are replaced by the server time before the
			// insert, so the values passed in are never stored; they must still be supplied,
			// because the parameters have no defaults.
			_commandLine += "	SET @RegDate = GETDATE()\n";
			_commandLine += "	SET @ModDate = GETDATE()\n";
			_commandLine += " INSERT INTO LicenseProfileInt\n";
			_commandLine += "(\n";
			_commandLine += "	Patient_ID,\n";
			_commandLine += "	RegDate,\n";
			_commandLine += "	ModDate, LicenseCode\n";
			_commandLine += ") \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@Patient_ID,\n";
			_commandLine += "	@RegDate,\n";
			_commandLine += "	@ModDate, @LicenseCode\n";
			_commandLine += ")\n";
			// @@Identity holds the last identity value generated in the session, and it is passed
			// as the key to SelectLicenseProfileIntByID to return the inserted row; that procedure
			// has to exist when this one runs.
			_commandLine += "exec SelectLicenseProfileIntByID @@Identity\n";
 
			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Returns every profile row of one patient, which may be none or several, in no set order.
		/// </summary>
		[OpusDB("SelectLicenseProfileIntByPatientID", 5150, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileIntByPatientID1231()
		{
			SP newProc = new SP("SelectLicenseProfileIntByPatientID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntByPatientID] \n";
			_commandLine += "(\n";
			// @User_ID has to be supplied but is not used in the WHERE clause, so rows are
			// filtered by @Patient_ID alone.
			_commandLine += "	@User_ID [int],\n";
			_commandLine += "	@Patient_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[LicenseProfileIntID],\n";
			// This is the only LicenseProfileInt select in this file that reads User_ID, so the
			// table must have that column for this procedure to run.
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[Patient_ID],\n";
			_commandLine += "	[RegDate],\n";
			_commandLine += "	[ModDate], LicenseCode \n";
			_commandLine += "FROM [LicenseProfileInt]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[Patient_ID] = @Patient_ID\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Returns one row by its key; an unknown ID gives an empty result, not an error. The
		/// LicenseProfileInt insert and update procedures call it to return their row.
		/// </summary>
		[OpusDB("SelectLicenseProfileIntByID", 5160, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileIntByID1231()
		{
			SP newProc = new SP("SelectLicenseProfileIntByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntByID] \n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileIntID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[LicenseProfileIntID],\n";
			_commandLine += "	[Patient_ID],\n";
			_commandLine += "	[RegDate],\n";
			_commandLine += "	[ModDate], LicenseCode \n";
			_commandLine += "FROM [LicenseProfileInt]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[LicenseProfileIntID] = @LicenseProfileIntID\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// The select has no WHERE and no ORDER BY, so it returns the whole table in whatever order
		/// the server produces.
		/// </summary>
		[OpusDB("SelectLicenseProfileIntList", 5170, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileIntList1231()
		{
			SP newProc = new SP("SelectLicenseProfileIntList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntList] \n";
			_commandLine += "AS\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[LicenseProfileIntID],\n";
			_commandLine += "	[Patient_ID],\n";
			_commandLine += "	[RegDate],\n";
			_commandLine += "	[ModDate], LicenseCode \n";
			_commandLine += "FROM [LicenseProfileInt]\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Rewrites Patient_ID, ModDate and LicenseCode of one row; RegDate and User_ID are not
		/// touched.
		/// </summary>
		[OpusDB("UpdateLicenseProfileInt", 5180, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP UpdateLicenseProfileInt1231()
		{
			SP newProc = new SP("UpdateLicenseProfileInt", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "\n";
			_commandLine += "CREATE PROCEDURE dbo.UpdateLicenseProfileInt\n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileIntID int,\n";
			_commandLine += "	@Patient_ID int,\n";
			_commandLine += "	@ModDate smalldatetime,\n";
			_commandLine += "	@LicenseCode uniqueidentifier\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			// As in the insert, the passed @ModDate is overwritten with the server time, so a
			// caller cannot choose the stored value.
			_commandLine += "	SET @ModDate = GETDATE()\n";
			_commandLine += "\n";
			_commandLine += "UPDATE LicenseProfileInt\n";
			_commandLine += "SET  	\n";
			_commandLine += "	Patient_ID = @Patient_ID,\n";
			_commandLine += "	ModDate = @ModDate, LicenseCode = @LicenseCode\n";
			_commandLine += "\n";
			_commandLine += "WHERE \n";
			_commandLine += "(\n";
			// When no row has this ID, the update changes nothing and the closing call returns an
			// empty result.
			_commandLine += "	LicenseProfileIntID = @LicenseProfileIntID\n";
			_commandLine += ")\n";
			// The closing call is keyed by the ID passed in, not by @@Identity, because an update
			// generates no identity value.
			_commandLine += "exec SelectLicenseProfileIntByID @LicenseProfileIntID\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Stores one XML snapshot for a license profile; unlike the LicenseProfileInt insert,
		/// CreationDate is taken from the caller, not from GETDATE.
		/// </summary>
		[OpusDB("InsertLicenseProfileXmlInt", 5200, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP InsertLicenseProfileXmlInt1231()
		{
			SP newProc = new SP("InsertLicenseProfileXmlInt", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[InsertLicenseProfileXmlInt]\n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileInt_ID [int],\n";
			_commandLine += "	@CreationDate [smalldatetime],\n";
			// The text type holds up to 2,147,483,647 bytes, so whole XML documents fit where a
			// varchar of at most 8,000 characters might not.
			_commandLine += "	@XMLLicenseProfile [text]\n";
			_commandLine += ")\n";
			_commandLine += "AS INSERT INTO [LicenseProfileXMLInt] \n";
			_commandLine += "(\n";
			_commandLine += "	[LicenseProfileInt_ID],\n";
			_commandLine += "	[CreationDate],\n";
			_commandLine += "	[XMLLicenseProfile]\n";
			_commandLine += ") \n";
			_commandLine += "VALUES \n";
			_commandLine += "( \n";
			_commandLine += "	@LicenseProfileInt_ID,\n";
			_commandLine += "	@CreationDate,\n";
			_commandLine += "	@XMLLicenseProfile\n";
			_commandLine += ")\n";
			// Same pattern as InsertLicenseProfileInt: @@Identity is passed as the key to
			// SelectLicenseProfileXmlIntByID, which returns the stored snapshot.
			_commandLine += "exec SelectLicenseProfileXmlIntByID @@Identity\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Returns one snapshot by its key, or an empty result; the XML insert and update
		/// procedures call it to return their row.
		/// </summary>
		[OpusDB("SelectLicenseProfileXmlIntByID", 5210, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileXmlIntByID1231()
		{
			SP newProc = new SP("SelectLicenseProfileXmlIntByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntByID] \n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileXMLIntID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[LicenseProfileXMLIntID],\n";
			_commandLine += "	[LicenseProfileInt_ID],\n";
			_commandLine += "	[CreationDate],\n";
			_commandLine += "	[XMLLicenseProfile] \n";
			_commandLine += "FROM [LicenseProfileXMLInt]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[LicenseProfileXMLIntID] = @LicenseProfileXMLIntID\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Returns all snapshots of one profile, newest first; because CreationDate is
		/// smalldatetime, two snapshots made at 10:15:05 and 10:15:20 both store 10:15, and their
		/// order relative to each other is not fixed.
		/// </summary>
		[OpusDB("SelectLicenseProfileXmlIntByLicenseProfileID", 5220, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileXmlIntByLicenseProfileID1231()
		{
			SP newProc = new SP("SelectLicenseProfileXmlIntByLicenseProfileID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntByLicenseProfileID] \n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileInt_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[LicenseProfileXMLIntID],\n";
			_commandLine += "	[LicenseProfileInt_ID],\n";
			_commandLine += "	[CreationDate],\n";
			_commandLine += "	[XMLLicenseProfile] \n";
			_commandLine += "FROM [LicenseProfileXMLInt]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID\n";
			_commandLine += "ORDER BY CreationDate DESC\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Later definition of the same procedure, from Opus60 build 1231 to Opus71 build 2626; it
		/// also returns User_ID and Notes, so LicenseProfileXMLInt must have both columns from that
		/// point on.
		/// </summary>
		[OpusDB("SelectLicenseProfileXmlIntByLicenseProfileID", 5220, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2626)]
		public SP SelectLicenseProfileXmlIntByLicenseProfileID2621()
		{
			SP newProc = new SP("SelectLicenseProfileXmlIntByLicenseProfileID", OpusAppVer.Opus60, 1231, "", OpusAppVer.Opus71, 2626);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntByLicenseProfileID] \n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileInt_ID [int]\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT \n";
			_commandLine += "	[LicenseProfileXMLIntID],\n";
			_commandLine += "	[LicenseProfileInt_ID],\n";
			_commandLine += "	[User_ID],\n";
			_commandLine += "	[CreationDate], Notes, \n";
			_commandLine += "	[XMLLicenseProfile] \n";
			_commandLine += "FROM [LicenseProfileXMLInt]\n";
			_commandLine += "WHERE \n";
			_commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID\n";
			_commandLine += "ORDER BY CreationDate DESC\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// The select has no WHERE and no ORDER BY and reads neither User_ID nor Notes.
		/// </summary>
		[OpusDB("SelectLicenseProfileXmlIntList",5230, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP SelectLicenseProfileXmlIntList1231()
		{
			SP newProc = new SP("SelectLicenseProfileXmlIntList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntList] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[LicenseProfileXMLIntID],\n";
			_commandLine += "	[LicenseProfileInt_ID],\n";
			_commandLine += "	[CreationDate],\n";
			_commandLine += "	[XMLLicenseProfile] \n";
			_commandLine += "FROM [LicenseProfileXMLInt]\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}

		/// <summary>
		/// Overwrites all three data columns of one snapshot with the caller's values, CreationDate
		/// included, then returns the row.
		/// </summary>
		[OpusDB("UpdateLicenseProfileXmlInt",5240, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1231)]
		public SP UpdateLicenseProfileXmlInt1231()
		{
			SP newProc = new SP("UpdateLicenseProfileXmlInt", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1231);
        
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[UpdateLicenseProfileXmlInt]\n";
			_commandLine += "(\n";
			_commandLine += "	@LicenseProfileXMLIntID [int],\n";
			_commandLine += "	@LicenseProfileInt_ID [int],\n";
			_commandLine += "	@CreationDate [smalldatetime],\n";
			_commandLine += "	@XMLLicenseProfile [text]\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "UPDATE [LicenseProfileXMLInt] \n";
			_commandLine += "SET  	\n";
			_commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID,\n";
			_commandLine += "	[CreationDate] = @CreationDate,\n";
			_commandLine += "	[XMLLicenseProfile] = @XMLLicenseProfile\n";
			_commandLine += "WHERE \n";
			_commandLine += "(\n";
			_commandLine += "	[LicenseProfileXMLIntID] = @LicenseProfileXMLIntID\n";
			_commandLine += ")\n";
			_commandLine += "\n";
			// The closing call is keyed by the ID passed in; an unknown ID updates nothing and
			// returns an empty result.
			_commandLine += "exec SelectLicenseProfileXmlIntByID @LicenseProfileXMLIntID\n";

			newProc.CommandLine = _commandLine;
			return newProc;
		}
	}
}
