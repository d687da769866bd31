/*
 * Builds the CREATE PROCEDURE text for the Preblock, WorkPeriod and UpdatePatientNo stored
 * procedures, with one method per version range of each procedure. Every method clears the shared
 * _commandLine field, appends the T-SQL one line at a time, copies the finished string into a new
 * SP and returns it. Because all methods write the same field, two of them must not run at once on
 * one instance, or their text would interleave. The OpusDB attribute and the SP constructor carry
 * the same procedure name and the same start and end version and build. For each procedure,
 * consecutive methods chain their ranges, each one starting at the build where the previous one
 * ends.
 */
#region Using directives

using OPUS.BusinessLogic;
using OPUS.Main;
using Microsoft.SqlServer.Management.Smo;


#endregion

namespace OPUS.DataAccess {
	/// <summary>
	/// Samlar alla stored procedures, och versionerar dem
	/// </summary>
	internal partial class OpusSP {

		/// <summary>
		/// Covers InsertPreblock from Opus62 build 1526 up to Opus62 build 1631. The attribute also
		/// carries a number and the General build flavour, which the SP constructor below does not
		/// take.
		/// </summary>
		[OpusDB("InsertPreblock", 2656, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1631)]
		public SP InsertPreblock1631() {
			// Repeats the attribute's name and range. The empty fourth argument is passed the same
			// way by every method in this file.
			SP retVal = new SP("InsertPreblock", OpusAppVer.Opus62, 1526, "", OpusAppVer.Opus62, 1631);
			// Clears text left in the shared field by whichever method ran before, so this
			// procedure's text does not start with another procedure's SQL.
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.InsertPreblock\n";
			_commandLine += "( \n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@RegByUser_ID int,\n";
			_commandLine += "@Start datetime,\n";
			_commandLine += "@End datetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@Name varchar(20), \n";
			_commandLine += "@Description varchar(1000), \n";
			_commandLine += "@Code varchar(5),\n";
			_commandLine += "@ValidFor tinyint,\n";
			_commandLine += "@PreblockType tinyint,\n";
			_commandLine += "@Expires smallint,\n";
			// Declared without precision or scale, so SQL Server treats it as decimal(18,0): a
			// value such as 12.5 arrives as a whole number.
			_commandLine += "@AmountEachHour decimal,\n";
			_commandLine += "@UseAccumulatedAmount bit,\n";
			_commandLine += "@IsBlocking bit,\n";
			_commandLine += "@PatientHealthGroup tinyint,\n";
			_commandLine += "@PatientHealthGroupNone tinyint,\n";
			_commandLine += "@ExpireDate datetime,\n";
			_commandLine += "@Colour int,\n";
			_commandLine += "@Expired bit,\n";
			_commandLine += "@CreatedInWorkScheduleMode bit,\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Deleted_ID int \n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			// With NOCOUNT off, the server sends the "rows affected" count for the INSERT before
			// the result set of the final SELECT.
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			// RegDate is in the column list but has no parameter. The server fills it from
			// GetDate(), so callers cannot set the registration time.
			_commandLine += "	INSERT INTO Preblock (Employee_ID, Resource_ID, RegByUser_ID, Start, [End], Duration, [Name],  [Description], Code, ValidFor, PreblockType, \n";
			_commandLine += "	Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, [ExpireDate], Colour, Expired, RegDate, CreatedInWorkScheduleMode, Deleted_ID, Business_ID)\n";
			_commandLine += "	VALUES(@Employee_ID, @Resource_ID, @RegByUser_ID, @Start, @End, @Duration, @Name,  @Description, @Code, @ValidFor, @PreblockType, \n";
			// The values follow the column list, not the parameter list: Deleted_ID comes before
			// Business_ID here, while the parameters declare them the other way round. Any new
			// column must be added at the same position in both lists.
			_commandLine += "	@Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @ExpireDate, @Colour, @Expired, GetDate(), @CreatedInWorkScheduleMode, @Deleted_ID, @Business_ID)\n";
			_commandLine += "\n";
			// Returns the whole new row, including the identity key and the server-set RegDate, so
			// the caller gets generated values without a second query. @@Identity holds the last
			// identity value created in this session.
			_commandLine += "	SELECT * FROM Preblock WHERE PreblockID = @@Identity\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		}


		/// <summary>
		/// Takes over where InsertPreblock1631 ends, at Opus62 build 1631, and runs to Opus71 build
		/// 2468. The only change is the added Parent_PreblockID parameter and column.
		/// </summary>
		[OpusDB("InsertPreblock", 2656, OpusAppVer.Opus62, 1631, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
		 public SP InsertPreblock2468() {
			SP retVal = new SP("InsertPreblock", OpusAppVer.Opus62, 1631, "", OpusAppVer.Opus71, 2468);
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.InsertPreblock\n";
			_commandLine += "( \n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@RegByUser_ID int,\n";
			_commandLine += "@Start datetime,\n";
			_commandLine += "@End datetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@Name varchar(20), \n";
			_commandLine += "@Description varchar(1000), \n";
			_commandLine += "@Code varchar(5),\n";
			_commandLine += "@ValidFor tinyint,\n";
			_commandLine += "@PreblockType tinyint,\n";
			_commandLine += "@Expires smallint,\n";
			_commandLine += "@AmountEachHour decimal,\n";
			_commandLine += "@UseAccumulatedAmount bit,\n";
			_commandLine += "@IsBlocking bit,\n";
			_commandLine += "@PatientHealthGroup tinyint,\n";
			_commandLine += "@PatientHealthGroupNone tinyint,\n";
			_commandLine += "@ExpireDate datetime,\n";
			_commandLine += "@Colour int,\n";
			_commandLine += "@Expired bit,\n";
			_commandLine += "@CreatedInWorkScheduleMode bit,\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Deleted_ID int, \n";
			// Has no default value, so every call to the created procedure must pass it, even if
			// the value is NULL.
			_commandLine += "@Parent_PreblockID int \n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "	INSERT INTO Preblock (Employee_ID, Resource_ID, RegByUser_ID, Start, [End], Duration, [Name],  [Description], Code, ValidFor, PreblockType, \n";
			// Parent_PreblockID is appended last in both the column list and the VALUES list,
			// which keeps the two lists aligned.
			_commandLine += "	Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone, [ExpireDate], Colour, Expired, RegDate, CreatedInWorkScheduleMode, Deleted_ID, Business_ID, Parent_PreblockID)\n";
			_commandLine += "	VALUES(@Employee_ID, @Resource_ID, @RegByUser_ID, @Start, @End, @Duration, @Name,  @Description, @Code, @ValidFor, @PreblockType, \n";
			_commandLine += "	@Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone, @ExpireDate, @Colour, @Expired, GetDate(), @CreatedInWorkScheduleMode, @Deleted_ID, @Business_ID, @Parent_PreblockID)\n";
			_commandLine += "\n";
			_commandLine += "	SELECT * FROM Preblock WHERE PreblockID = @@Identity\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		}

		/// <summary>
		/// The first UpdatePreblock range, running from Opus60 build 0 to Opus62 build 1526, for
		/// the General build.
		/// </summary>
		[OpusDB("UpdatePreblock", 2657, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1526)]
		public SP UpdatePreblock1526() {
			SP retVal = new SP("UpdatePreblock", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1526);
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdatePreblock\n";
			_commandLine += "(\n";
			_commandLine += "@PreblockID int,\n";
			// Takes the row's timestamp (rowversion) as the caller last read it. The WHERE clause
			// below uses it to detect changes made by others in the meantime.
			_commandLine += "@TS_Preblock timestamp,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@Start datetime,\n";
			_commandLine += "@End datetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@Name varchar(20), \n";
			_commandLine += "@Description varchar(1000), \n";
			_commandLine += "@Code varchar(5),\n";
			_commandLine += "@ValidFor tinyint,\n";
			_commandLine += "@PreblockType tinyint,\n";
			_commandLine += "@Expires smallint,\n";
			_commandLine += "@AmountEachHour decimal,\n";
			_commandLine += "@UseAccumulatedAmount bit,\n";
			_commandLine += "@IsBlocking bit,\n";
			_commandLine += "@PatientHealthGroup tinyint,\n";
			_commandLine += "@PatientHealthGroupNone tinyint,\n";
			_commandLine += "@ExpireDate datetime,\n";
			_commandLine += "@Colour int,\n";
			_commandLine += "@Expired bit\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			// Employee_ID, RegByUser_ID and RegDate are never written by this update, so they keep
			// the values set at insert. This version also leaves CreatedInWorkScheduleMode,
			// Deleted_ID and Business_ID untouched.
			_commandLine += "UPDATE Preblock\n";
			_commandLine += "	SET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
			_commandLine += "	Colour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
			_commandLine += "	AmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone,\n";
			// RevDate is always set from the server clock on each update and is never taken from a
			// parameter.
			_commandLine += "	Resource_ID = @Resource_ID, Start = @Start, [End] = @End, Duration = @Duration, [ExpireDate] = @ExpireDate, Expired = @Expired, RevDate = GetDate()\n";
			// If another writer saved the row after the caller read it, TS_Preblock has moved on.
			// The WHERE clause then matches zero rows and nothing changes. For example, the caller
			// holds timestamp A, the row now has B, and the update is skipped.
			_commandLine += "	WHERE PreblockID = @PreblockID AND TS_Preblock = @TS_Preblock\n";
			_commandLine += "\n";
			_commandLine += "\n";
			// Runs whether or not the update matched, so the caller always gets the row as it is
			// stored. If the timestamp is unchanged from what the caller sent, the update did not
			// apply.
			_commandLine += " SELECT * FROM Preblock WHERE PreblockID = @PreblockID\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		}
		/// <summary>
		/// Covers Opus62 builds 1526 to 1631. It adds CreatedInWorkScheduleMode, Deleted_ID and
		/// Business_ID to both the parameters and the SET list.
		/// </summary>
		[OpusDB("UpdatePreblock", 2657, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1631)]
		public SP UpdatePreblock1631() {
			SP retVal = new SP("UpdatePreblock", OpusAppVer.Opus62, 1526, "", OpusAppVer.Opus62, 1631);
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdatePreblock\n";
			_commandLine += "(\n";
			_commandLine += "@PreblockID int,\n";
			_commandLine += "@TS_Preblock timestamp,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@Start datetime,\n";
			_commandLine += "@End datetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@Name varchar(20), \n";
			_commandLine += "@Description varchar(1000), \n";
			_commandLine += "@Code varchar(5),\n";
			_commandLine += "@ValidFor tinyint,\n";
			_commandLine += "@PreblockType tinyint,\n";
			_commandLine += "@Expires smallint,\n";
			_commandLine += "@AmountEachHour decimal,\n";
			_commandLine += "@UseAccumulatedAmount bit,\n";
			_commandLine += "@IsBlocking bit,\n";
			_commandLine += "@PatientHealthGroup tinyint,\n";
			_commandLine += "@PatientHealthGroupNone tinyint,\n";
			_commandLine += "@ExpireDate datetime,\n";
			_commandLine += "@Colour int,\n";
			_commandLine += "@Expired bit,\n";
			_commandLine += "@CreatedInWorkScheduleMode bit,\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Deleted_ID int \n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "UPDATE Preblock\n";
			_commandLine += "	SET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
			_commandLine += "	Colour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
			_commandLine += "	AmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone,\n";
			// The three columns added in this range are written at the end of the SET list, after
			// RevDate.
			_commandLine += "	Resource_ID = @Resource_ID, Start = @Start, [End] = @End, Duration = @Duration, [ExpireDate] = @ExpireDate, Expired = @Expired, RevDate = GetDate(), CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, Business_ID = @Business_ID\n";
			_commandLine += "	WHERE PreblockID = @PreblockID AND TS_Preblock = @TS_Preblock\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += " SELECT * FROM Preblock WHERE PreblockID = @PreblockID\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		}
		/// <summary>
		/// Covers Opus62 build 1631 up to Opus71 build 2468. The only change from the previous
		/// range is Parent_PreblockID.
		/// </summary>
		[OpusDB("UpdatePreblock", 2657, OpusAppVer.Opus62, 1631, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
		public SP UpdatePreblock2468() {
			SP retVal = new SP("UpdatePreblock", OpusAppVer.Opus62, 1631, "", OpusAppVer.Opus71, 2468);
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdatePreblock\n";
			_commandLine += "(\n";
			_commandLine += "@PreblockID int,\n";
			_commandLine += "@TS_Preblock timestamp,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@Start datetime,\n";
			_commandLine += "@End datetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@Name varchar(20), \n";
			_commandLine += "@Description varchar(1000), \n";
			_commandLine += "@Code varchar(5),\n";
			_commandLine += "@ValidFor tinyint,\n";
			_commandLine += "@PreblockType tinyint,\n";
			_commandLine += "@Expires smallint,\n";
			_commandLine += "@AmountEachHour decimal,\n";
			_commandLine += "@UseAccumulatedAmount bit,\n";
			_commandLine += "@IsBlocking bit,\n";
			_commandLine += "@PatientHealthGroup tinyint,\n";
			_commandLine += "@PatientHealthGroupNone tinyint,\n";
			_commandLine += "@ExpireDate datetime,\n";
			_commandLine += "@Colour int,\n";
			_commandLine += "@Expired bit,\n";
			_commandLine += "@CreatedInWorkScheduleMode bit,\n";
			_commandLine += "@Business_ID int,\n";
			_commandLine += "@Deleted_ID int, \n";
			// A required parameter, like every other parameter of this procedure, so callers of
			// this version must supply it.
			_commandLine += "@Parent_PreblockID int \n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "UPDATE Preblock\n";
			_commandLine += "	SET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
			_commandLine += "	Colour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
			_commandLine += "	AmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone,\n";
			// Parent_PreblockID can be reassigned on update, not only set at insert.
			_commandLine += "	Resource_ID = @Resource_ID, Start = @Start, [End] = @End, Duration = @Duration, [ExpireDate] = @ExpireDate, Expired = @Expired, RevDate = GetDate(), CreatedInWorkScheduleMode = @CreatedInWorkScheduleMode, Deleted_ID = @Deleted_ID, Business_ID = @Business_ID, Parent_PreblockID = @Parent_PreblockID\n";
			_commandLine += "	WHERE PreblockID = @PreblockID AND TS_Preblock = @TS_Preblock\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += " SELECT * FROM Preblock WHERE PreblockID = @PreblockID\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		}

		/// <summary>
		/// The only InsertWorkPeriod range in this document, running from Opus60 build 0 to Opus62
		/// build 1526.
		/// </summary>
		[OpusDB("InsertWorkPeriod", 2285, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1526)]
		 public SP InsertWorkPeriod1526 () {
			SP retVal = new SP("InsertWorkPeriod", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1526);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertWorkPeriod\n";
			_commandLine += "( \n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Resource_ID int,\n";
			// The only parameter in this file with a default, so callers may leave it out.
			_commandLine += "@Created smalldatetime = null,\n";
			_commandLine += "@Locked bit,\n";
			_commandLine += "@PeriodStart smalldatetime,\n";
			_commandLine += "@PeriodEnd smalldatetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@AcceptRecall bit,\n";
			_commandLine += "@Status smallint, \n";
			_commandLine += "@Generated_ID int, \n";
			_commandLine += "@Deleted_ID int\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "DECLARE @ID as int\n";
			_commandLine += "\n";
			// An omitted or NULL @Created becomes the server's current time. A value the caller
			// passes is kept as given.
			_commandLine += "if (@Created is null)  set @Created = getDate()\n";
			_commandLine += "\n";
			// The transaction wraps the insert and the capture of its identity value. The row is
			// read back only after COMMIT.
			_commandLine += "BEGIN TRAN\n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO WorkPeriod\n";
			_commandLine += "	(Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status, Generated_ID, Deleted_ID)\n";
			_commandLine += "VALUES(@Employee_ID, @Resource_ID, @Created, @Locked, @PeriodStart, @PeriodEnd, @Duration, @AcceptRecall, @Status, @Generated_ID, @Deleted_ID)\n";
			_commandLine += "\n";
			// Stores the new key in @ID so the SELECT after COMMIT can find the row by it.
			_commandLine += "SET @ID = @@Identity\n";
			_commandLine += "\n";
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			// Returns the inserted row, with the generated WorkPeriodID and the resolved Created
			// value, as the procedure's result set.
			_commandLine += "SELECT * FROM WorkPeriod WHERE WorkPeriodID = @ID\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		 }

		/// <summary>
		/// The only UpdateWorkPeriod range in this document, running from Opus60 build 0 to Opus62
		/// build 1526.
		/// </summary>
		[OpusDB("UpdateWorkPeriod", 2286, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1526)]
		 public SP UpdateWorkPeriod1526() {
			SP retVal = new SP("UpdateWorkPeriod", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1526);
			_commandLine = "";
			_commandLine += " CREATE PROCEDURE dbo.UpdateWorkPeriod\n";
			_commandLine += "(\n";
			_commandLine += "@WorkPeriodID int,\n";
			// The caller's copy of the row timestamp, used in the WHERE clause to detect
			// concurrent changes.
			_commandLine += "@TS_WorkPeriod timestamp,\n";
			_commandLine += "@Employee_ID int,\n";
			_commandLine += "@Resource_ID int,\n";
			_commandLine += "@Locked bit,\n";
			_commandLine += "@PeriodStart smalldatetime,\n";
			_commandLine += "@PeriodEnd smalldatetime,\n";
			_commandLine += "@Duration int,\n";
			_commandLine += "@AcceptRecall bit,\n";
			_commandLine += "@Status smallint, \n";
			_commandLine += "@Generated_ID int, \n";
			_commandLine += "@Deleted_ID int\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "\n";
			_commandLine += "BEGIN TRAN\n";
			_commandLine += "\n";
			_commandLine += "UPDATE WorkPeriod\n";
			// Created is not in the SET list, so the creation time stays as it was inserted.
			_commandLine += "	SET Employee_ID = @Employee_ID, Resource_ID = @Resource_ID, Locked = @Locked, PeriodStart = @PeriodStart, PeriodEnd = @PeriodEnd, Duration = @Duration, AcceptRecall = @AcceptRecall, Status = @Status, Generated_ID = @Generated_ID, Deleted_ID = @Deleted_ID\n";
			// If TS_WorkPeriod has changed since the caller read it, zero rows match and the
			// transaction commits without any change.
			_commandLine += "	WHERE WorkPeriodID = @WorkPeriodID AND TS_WorkPeriod = @TS_WorkPeriod\n";
			_commandLine += "\n";
			_commandLine += "COMMIT TRAN\n";
			_commandLine += "\n";
			// Runs after the commit in both cases, so the caller always receives the stored row
			// and can tell from its timestamp whether the update applied.
			_commandLine += "SELECT * FROM WorkPeriod WHERE WorkPeriodID = @WorkPeriodID\n";
			retVal.CommandLine = _commandLine;
			return retVal;
		 }

		 	/// <summary>
		 	/// Registered for the Norway build flavour instead of General. Covers Opus60 build 0 to
		 	/// Opus62 build 1668.
		 	/// </summary>
		 	[OpusDB("UpdatePatientNo",489,OpusAppVer.Opus60,0,OpusBuild.Norway,OpusAppVer.Opus62,1668)]
			public SP UpdatePatientNo1668()
			{
			SP retVal = new SP("UpdatePatientNo",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1668);
			_commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n" ;
			_commandLine += "\n" ;
			_commandLine += "(\n" ;
			_commandLine += "	@PatientID int,\n" ;
			_commandLine += "	@NSBStatus tinyint,\n" ;
			_commandLine += "	@NSBRullenr varchar(6),\n" ;
			_commandLine += "	@MarriedTo varchar(30),\n" ;
			_commandLine += "	@MarriedDate DateTime,\n" ;
			_commandLine += "	@NTH bit,\n" ;
			// The parameter is spelled @SpecialDecease. Both branches below map it to the
			// SpecialDisease column.
			_commandLine += "	@SpecialDecease bit,\n" ;
			_commandLine += "	@FreePrescriptionCardDate DateTime,\n" ;
			_commandLine += "	@HandleInsurance bit,\n" ;
			_commandLine += "	@MunicipalityName varchar(50),\n" ;
			_commandLine += "	@HealthGroup varchar(2),\n" ;
			_commandLine += "	@NoThanksToTreatment bit,\n" ;
			_commandLine += "	@Fylke varchar(50),\n" ;
			_commandLine += "	@OrthoRefund tinyint, \n" ;
			_commandLine += "	@School_ID int,\n" ;
			_commandLine += "	@Class varchar(3),\n" ;
			_commandLine += "	@ClassDate DateTime\n" ;
			_commandLine += ")\n" ;
			_commandLine += "AS\n" ;
			// SET NOCOUNT ON sits inside a SQL comment, so it never runs and row-count messages
			// are still returned.
			_commandLine += "	/* SET NOCOUNT ON */\n" ;
			_commandLine += "	\n" ;
			// Chooses update or insert by checking whether a NoPatientActor row already exists for
			// the patient. For example, patient 42 with no row gets an INSERT; on the next call
			// the same patient gets an UPDATE.
			_commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n" ;
			_commandLine += "	\n" ;
			_commandLine += "	UPDATE NoPatientActor\n" ;
			_commandLine += "	SET\n" ;
			_commandLine += "	NSBStatus = @NSBStatus,\n" ;
			_commandLine += "	NSBRullenr = @NSBRullenr,\n" ;
			_commandLine += "	MarriedTo = @MarriedTo,\n" ;
			_commandLine += "	MarriedDate = @MarriedDate,\n" ;
			_commandLine += "	NTH = @NTH,\n" ;
			_commandLine += "	SpecialDisease = @SpecialDecease,\n" ;
			_commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n" ;
			_commandLine += "   	HandleInsurance = @HandleInsurance,\n" ;
			_commandLine += "	MunicipalityName = @MunicipalityName,\n" ;
			_commandLine += "	HealthGroup = @HealthGroup,\n" ;
			_commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n" ;
			_commandLine += "	Fylke = @Fylke,\n" ;
			_commandLine += "	OrthoRefund = @OrthoRefund,\n" ;
			_commandLine += "	School_ID = @School_ID,\n" ;
			_commandLine += "	Class = @Class,\n" ;
			_commandLine += "	ClassDate = @ClassDate\n" ;
			_commandLine += "\n" ;
			// The update is keyed on ActorID, which the insert branch fills with @PatientID.
			_commandLine += "	WHERE ActorID = @PatientID\n" ;
			_commandLine += "	end\n" ;
			_commandLine += "	\n" ;
			_commandLine += "	else begin\n" ;
			// ActorID is written explicitly as @PatientID, so each NoPatientActor row carries the
			// key of the patient it belongs to.
			_commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n" ;
			_commandLine += "			 [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n" ;
			_commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate) \n" ;
			_commandLine += "	VALUES(@PatientID,\n" ;
			_commandLine += "		@NSBStatus,\n" ;
			_commandLine += "		@NSBRullenr,\n" ;
			_commandLine += "		@MarriedTo,\n" ;
			_commandLine += "		@MarriedDate,\n" ;
			_commandLine += "		@NTH,\n" ;
			_commandLine += "		@SpecialDecease,		\n" ;
			_commandLine += "		@FreePrescriptionCardDate,\n" ;
			_commandLine += "		@HandleInsurance,\n" ;
			_commandLine += "		@MunicipalityName,\n" ;
			_commandLine += "		@HealthGroup,\n" ;
			_commandLine += "		@NoThanksToTreatment,\n" ;
			_commandLine += "		@Fylke,\n" ;
			// The last four values sit on one line but still follow the column order OrthoRefund,
			// School_ID, Class, ClassDate.
			_commandLine += "		@OrthoRefund, @School_ID, @Class,@ClassDate)\n" ;
			_commandLine += "	end\n" ;
			// Runs after either branch, so the procedure's result set is whatever
			// SelectPatientByID returns for this patient.
			_commandLine += "	Exec SelectPatientByID @PatientID\n" ;
			_commandLine += "	RETURN\n" ;
			retVal.CommandLine = _commandLine;
			return retVal;
		 }
		 	/// <summary>
		 	/// Continues the chain from Opus62 build 1668 to Opus70 build 1782, still for Norway.
		 	/// The SQL text matches UpdatePatientNo1668; only the range differs.
		 	/// </summary>
		 	[OpusDB("UpdatePatientNo",489,OpusAppVer.Opus62,1668,OpusBuild.Norway,OpusAppVer.Opus70,1782)]
			public SP UpdatePatientNo1782()
			{
			// The range here must match the attribute above: it starts at Opus62 build 1668, where
			// the previous method's range ends.
			SP retVal = new SP("UpdatePatientNo",OpusAppVer.Opus62,1668,"",OpusAppVer.Opus70,1782);
			_commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.UpdatePatientNo\n" ;
			_commandLine += "\n" ;
			_commandLine += "(\n" ;
			_commandLine += "	@PatientID int,\n" ;
			_commandLine += "	@NSBStatus tinyint,\n" ;
			_commandLine += "	@NSBRullenr varchar(6),\n" ;
			_commandLine += "	@MarriedTo varchar(30),\n" ;
			_commandLine += "	@MarriedDate DateTime,\n" ;
			_commandLine += "	@NTH bit,\n" ;
			_commandLine += "	@SpecialDecease bit,\n" ;
			_commandLine += "	@FreePrescriptionCardDate DateTime,\n" ;
			_commandLine += "	@HandleInsurance bit,\n" ;
			_commandLine += "	@MunicipalityName varchar(50),\n" ;
			_commandLine += "	@HealthGroup varchar(2),\n" ;
			_commandLine += "	@NoThanksToTreatment bit,\n" ;
			_commandLine += "	@Fylke varchar(50),\n" ;
			_commandLine += "	@OrthoRefund tinyint, \n" ;
			_commandLine += "	@School_ID int,\n" ;
			_commandLine += "	@Class varchar(3),\n" ;
			_commandLine += "	@ClassDate DateTime\n" ;
			_commandLine += ")\n" ;
			_commandLine += "AS\n" ;
			_commandLine += "	/* SET NOCOUNT ON */\n" ;
			_commandLine += "	\n" ;
			// Uses the same exists check as the earlier range, so the procedure still updates an
			// existing row or inserts a new one.
			_commandLine += "	if exists (select ActorID from NOPatientActor where  ActorID = @PatientID) begin\n" ;
			_commandLine += "	\n" ;
			_commandLine += "	UPDATE NoPatientActor\n" ;
			_commandLine += "	SET\n" ;
			_commandLine += "	NSBStatus = @NSBStatus,\n" ;
			_commandLine += "	NSBRullenr = @NSBRullenr,\n" ;
			_commandLine += "	MarriedTo = @MarriedTo,\n" ;
			_commandLine += "	MarriedDate = @MarriedDate,\n" ;
			_commandLine += "	NTH = @NTH,\n" ;
			_commandLine += "	SpecialDisease = @SpecialDecease,\n" ;
			_commandLine += " 	FreePrescriptionCardDate = @FreePrescriptionCardDate,\n" ;
			_commandLine += "   	HandleInsurance = @HandleInsurance,\n" ;
			_commandLine += "	MunicipalityName = @MunicipalityName,\n" ;
			_commandLine += "	HealthGroup = @HealthGroup,\n" ;
			_commandLine += "	NoThanksToTreatment = @NoThanksToTreatment,\n" ;
			_commandLine += "	Fylke = @Fylke,\n" ;
			_commandLine += "	OrthoRefund = @OrthoRefund,\n" ;
			_commandLine += "	School_ID = @School_ID,\n" ;
			_commandLine += "	Class = @Class,\n" ;
			_commandLine += "	ClassDate = @ClassDate\n" ;
			_commandLine += "\n" ;
			_commandLine += "	WHERE ActorID = @PatientID\n" ;
			_commandLine += "	end\n" ;
			_commandLine += "	\n" ;
			_commandLine += "	else begin\n" ;
			_commandLine += "	INSERT INTO NoPatientActor ([ActorID], [NSBStatus], [NSBRullenr], [MarriedTo], [MarriedDate], [NTH], [SpecialDisease],  \n" ;
			_commandLine += "			 [FreePrescriptionCardDate], [HandleInsurance], [MunicipalityName], [HealthGroup],\n" ;
			_commandLine += "			 [NoThanksTotreatment], [Fylke], OrthoRefund, School_ID, Class,ClassDate) \n" ;
			_commandLine += "	VALUES(@PatientID,\n" ;
			_commandLine += "		@NSBStatus,\n" ;
			_commandLine += "		@NSBRullenr,\n" ;
			_commandLine += "		@MarriedTo,\n" ;
			_commandLine += "		@MarriedDate,\n" ;
			_commandLine += "		@NTH,\n" ;
			_commandLine += "		@SpecialDecease,		\n" ;
			_commandLine += "		@FreePrescriptionCardDate,\n" ;
			_commandLine += "		@HandleInsurance,\n" ;
			_commandLine += "		@MunicipalityName,\n" ;
			_commandLine += "		@HealthGroup,\n" ;
			_commandLine += "		@NoThanksToTreatment,\n" ;
			_commandLine += "		@Fylke,\n" ;
			_commandLine += "		@OrthoRefund, @School_ID, @Class,@ClassDate)\n" ;
			_commandLine += "	end\n" ;
			// As in the earlier range, the patient is read back through SelectPatientByID after
			// the write.
			_commandLine += "	Exec SelectPatientByID @PatientID\n" ;
			_commandLine += "	RETURN\n" ;
			retVal.CommandLine = _commandLine;
			return retVal;
		 }
	}
}
