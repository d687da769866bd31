/*
 * Builds the text of T-SQL CREATE PROCEDURE scripts for guardians, adult guardianships, actor
 * groups, permissions, settings, health records and ID in-use flags; no method here runs any SQL
 * itself. Each method creates an SP with the same name and version values as its OpusDB attribute,
 * stores the script in its CommandLine property and returns it. Most methods first write the
 * script into the shared _commandLine field and then copy it, so that field holds whichever script
 * was built last. InsertGuardian and UpdateGuardian assemble their scripts from local fragments.
 * The procedures they create finish by running SelectGuardianByID, so that procedure must also
 * exist in the database.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
		#region UpdateBusinessOPUSID
		[OpusDB("UpdateBusinessOPUSID", 5006, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateBusinessOPUSID()
  		{
  			SP UpdateBusinessOPUSIDSP = new SP("UpdateBusinessOPUSID", OpusAppVer.Opus60 , 0, "");

	// The script goes into the shared _commandLine field and is copied onto the SP object two
	// statements later. Any later method that writes the field replaces this text, so the SP
	// object's copy is the one that counts.
	_commandLine = "CREATE PROCEDURE dbo.UpdateBusinessOPUSID\n" +
"(\n" +
"\t@BusinessOPUSID int,\n" +
"\t@InUse bit\n" +
")\n" +
"AS \n" +
"\n" +
"\tUPDATE OPUSID SET BusinessIDInUse = @InUse WHERE OPUSID = @BusinessOPUSID\n";
	UpdateBusinessOPUSIDSP.CommandLine = _commandLine;

  			return UpdateBusinessOPUSIDSP;
  			
  		}
		#endregion
		#region UpdateEmployeeOPUSID
		/// <summary>
		/// This mirrors UpdateBusinessOPUSID but writes EmployeeIDInUse on the same OPUSID table,
		/// so one row carries separate business and employee flags that are set independently.
		/// </summary>
		[OpusDB("UpdateEmployeeOPUSID", 5007, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateEmployeeOPUSID()
  		{
  			SP UpdateEmployeeOPUSIDSP = new SP("UpdateEmployeeOPUSID", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.UpdateEmployeeOPUSID\n" +
"(\n" +
"\t@EmployeeOPUSID int,\n" +
"\t@InUse bit\n" +
")\n" +
"AS \n" +
"\n" +
"\tUPDATE OPUSID SET EmployeeIDInUse = @InUse WHERE OPUSID = @EmployeeOPUSID\n";
	UpdateEmployeeOPUSIDSP.CommandLine = _commandLine;

  			return UpdateEmployeeOPUSIDSP;
  			
  		}
		#endregion
		#region SelectPermissionIntViewList
		/// <summary>
		/// The procedure returns every row of PermissionIntView with its seven listed columns, with
		/// no filter and no ORDER BY, so row order is left to the server.
		/// </summary>
		[OpusDB("SelectPermissionIntViewList", 5445, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectPermissionIntViewList()
  		{
  			SP SelectPermissionIntViewListSP = new SP("SelectPermissionIntViewList", OpusAppVer.Opus60 , 0, "");

	// The script starts with a newline before CREATE PROCEDURE; SQL Server ignores leading
	// whitespace in the batch.
	_commandLine = "\n" +
"CREATE PROCEDURE dbo.SelectPermissionIntViewList\n" +
"AS\n" +
"\tSELECT PermissionEntityID, PermissionEntityGroup_ID, [Name], PermissionOwnerType, PermissionCode, SortOrder, DefaultPermission\n" +
"\tFROM PermissionIntView\n";
	SelectPermissionIntViewListSP.CommandLine = _commandLine;

  			return SelectPermissionIntViewListSP;
  			
  		}
		#endregion
		#region SelectSettingDynamicBySettingGroup
		[OpusDB("SelectSettingDynamicBySettingGroup", 2390, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectSettingDynamicBySettingGroup()
  		{
  			SP SelectSettingDynamicBySettingGroupSP = new SP("SelectSettingDynamicBySettingGroup", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectSettingDynamicBySettingGroup\n" +
"@SettingGroup int = 0\n" +
"AS\n" +
"\n" +
"\tSELECT SettingID, SettingGroupCode, SettingCode, SettingType, SettingDataType, DefaultValue, Description\n" +
"\tFROM Setting \n" +
"\tWHERE SettingGroupCode = @SettingGroup\n";
	SelectSettingDynamicBySettingGroupSP.CommandLine = _commandLine;

  			return SelectSettingDynamicBySettingGroupSP;
  			
  		}
		#endregion
		#region SelectApplicationPermissionList
		/// <summary>
		/// The procedure returns permission rows that belong to an application, sorted by
		/// PermissionEntity_ID. The filter NOT Application_ID IS NULL is equivalent to
		/// Application_ID IS NOT NULL.
		/// </summary>
		[OpusDB("SelectApplicationPermissionList", 1375, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectApplicationPermissionList()
  		{
  			SP SelectApplicationPermissionListSP = new SP("SelectApplicationPermissionList", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectApplicationPermissionList\n" +
"\n" +
" AS\n" +
"\n" +
"SELECT PermissionEntity_ID, Permission \n" +
"FROM Permission \n" +
"WHERE NOT  Application_ID IS NULL\n" +
"ORDER BY PermissionEntity_ID\n";
	SelectApplicationPermissionListSP.CommandLine = _commandLine;

  			return SelectApplicationPermissionListSP;
  			
  		}
		#endregion
		#region SelectEmployeePermissionList
		[OpusDB("SelectEmployeePermissionList", 1376, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectEmployeePermissionList()
  		{
  			SP SelectEmployeePermissionListSP = new SP("SelectEmployeePermissionList", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectEmployeePermissionList\n" +
"(\n" +
"\t@Employee_ID int\n" +
")\n" +
" AS\n" +
"\n" +
"SELECT PermissionEntity_ID, Permission \n" +
"FROM Permission \n" +
"WHERE Employee_ID = @Employee_ID\n" +
"ORDER BY PermissionEntity_ID\n";
	SelectEmployeePermissionListSP.CommandLine = _commandLine;

  			return SelectEmployeePermissionListSP;
  			
  		}
		#endregion
		#region SelectBusinessPermissionList
		/// <summary>
		/// This is the business-scoped twin of SelectEmployeePermissionList, filtering on
		/// Business_ID. Its attribute and constructor carry different version values from the two
		/// sibling permission procedures.
		/// </summary>
		[OpusDB("SelectBusinessPermissionList", 1377, OpusAppVer.Opus62 , 1546 , OPUS.Main.OpusBuild.General)]
  		public SP SelectBusinessPermissionList()
  		{
  			SP SelectBusinessPermissionListSP = new SP("SelectBusinessPermissionList", OpusAppVer.Opus62 , 1546, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectBusinessPermissionList\n" +
"(\n" +
"\t@Business_ID int\n" +
")\n" +
" AS\n" +
"\n" +
"SELECT PermissionEntity_ID, Permission \n" +
"FROM Permission \n" +
"WHERE Business_ID = @Business_ID\n" +
"ORDER BY PermissionEntity_ID\n";
	SelectBusinessPermissionListSP.CommandLine = _commandLine;

  			return SelectBusinessPermissionListSP;
  			
  		}
		#endregion
		#region SelectHealth
		/// <summary>
		/// The procedure returns one Health row by HealthID with an explicit column list, so
		/// columns added to Health later are not returned until this list is extended. With NOCOUNT
		/// OFF, the row-count message is sent along with the result.
		/// </summary>
		[OpusDB("SelectHealth", 535, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectHealth()
  		{
  			SP SelectHealthSP = new SP("SelectHealth", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectHealth\n" +
"(\n" +
"@HealthID int\n" +
")\n" +
"AS\n" +
"SET NOCOUNT OFF;\n" +
"\n" +
"Select HealthID, TS_Health, Patient_ID, Employee_ID, SignEmployee_ID,  \n" +
"\tUser_ID, RegDate, SignDate, MedicalTreatment, MTNotes,  \n" +
"StateOfHealth, Cave, UseOfMedication, Pregnant, LastTreatment, VisitCause,  \n" +
"Notes, Locked, Invalid, InvalidationReason from Health where HealthID = @HealthID\n";
	SelectHealthSP.CommandLine = _commandLine;

  			return SelectHealthSP;
  			
  		}
		#endregion
		#region SelectHealthField
		/// <summary>
		/// The procedure lists HealthField rows whose InUse is 1. Fields with InUse set to any
		/// other value are hidden from callers.
		/// </summary>
		[OpusDB("SelectHealthField", 555, OpusAppVer.Opus71 , 2783 , OPUS.Main.OpusBuild.General)]
  		public SP SelectHealthField()
  		{
  			SP SelectHealthFieldSP = new SP("SelectHealthField", OpusAppVer.Opus71 , 2783, "");

	_commandLine = "\t\t\t\n" +
"CREATE PROCEDURE dbo.SelectHealthField\n" +
"AS\n" +
"\tSET NOCOUNT ON\n" +
"\t\n" +
"\tSELECT HealthFieldID, FieldName, FieldNameEnglish, Code, IsStandard, GenCave, HealthFieldType\n" +
"\tFROM HealthField WHERE InUse = 1;\n" +
"\t\n" +
"\t\n" +
"\tRETURN\n";
	SelectHealthFieldSP.CommandLine = _commandLine;

  			return SelectHealthFieldSP;
  			
  		}
		#endregion
		#region UpdateNBHealth
		[OpusDB("UpdateNBHealth", 556, OpusAppVer.Opus60 , 1147 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateNBHealth()
  		{
  			SP UpdateNBHealthSP = new SP("UpdateNBHealth", OpusAppVer.Opus60 , 1147, "");

	_commandLine = "CREATE PROCEDURE [dbo].[UpdateNBHealth]\n" +
"(\n" +
"\t\t@DentalActorID int\n" +
")\n" +
"\n" +
"AS\n" +
"\tSET NOCOUNT ON \t\n" +
"\n" +
"\tdeclare @NBHealth bit\n" +
"\n" +
"\tset @NBHealth=(select Cave from Health where HealthID = (select Max(HealthID) from Health where Invalid = 0 and Patient_ID = @DentalActorID ))\n" +
"\t--print @NBHealth\n" +
"\n" +
"\tselect Max(HealthID) from Health where invalid = 0 and Patient_ID = @DentalActorID\n" +
"\n" +
"\n" +
"\tif(@NBHealth is NULL) begin\n" +
"\t\tif not exists(select ActorID from PatientActor where ActorID = @DentalActorID) BEGIN\n" +
"\t\t\tINSERT INTO PatientActor (ActorID, NBHealth) VALUES(@DentalActorID, 0)\n" +
"\t\tEND\n" +
"\t\telse begin\n" +
"\t\t\tupdate PatientActor set NBHealth = 0 where ActorID = @DentalActorID\n" +
"\t\tend\n" +
"\tend\n" +
"\n" +
"\telse if not exists(select ActorID from PatientActor where ActorID = @DentalActorID) BEGIN\n" +
"\t\tINSERT INTO PatientActor (ActorID, NBHealth) VALUES(@DentalActorID, @NBHealth)\n" +
"\tEND\n" +
"\telse begin\n" +
"\t\tupdate PatientActor set NBHealth = @NBHealth where ActorID = @DentalActorID\n" +
"\tend\n" +
"\n" +
"\n" +
"return\n";
	UpdateNBHealthSP.CommandLine = _commandLine;

  			return UpdateNBHealthSP;
  			
  		}
		#endregion
		#region InsertGuardian
		[OpusDB("InsertGuardian", 5700, OpusAppVer.Opus71 , 3096 , OPUS.Main.OpusBuild.General)]
  		public SP InsertGuardian()
  		{
  			// The six strings below are spliced into the CREATE PROCEDURE text. Each list of names
  			// must stay matched in count and order with its list of values, or the INSERT
  			// statements will not line up.
  			SP InsertGuardianSP = new SP("InsertGuardian", OpusAppVer.Opus71 , 3096, "");

			// This fragment adds three bit parameters that default to 0. It ends with a comma
			// because the @GuardianSMS parameter is appended right after it.
			string HasDNumberParameter = "\r\n    @HasDNumber bit = 0,\r\n    @HasTestNumber bit = 0,\r\n    @HasTestNumber65 bit = 0,";
			string HasDNumberColumnNames = ", HasDNumber, HasTestNumber, HasTestNumber65";
			string HasDNumberColumnValues = ", @HasDNumber, @HasTestNumber, @HasTestNumber65";
			// The parental parameters default to NULL. ParentColumnValues wraps
			// @ParentalResponsibility in ISNULL, so an omitted value is stored as 0 while an
			// omitted @ParentRole is stored as NULL.
			string ParentColumnNamesParameters = ",\r\n    @ParentalResponsibility bit = NULL,\r\n    @ParentRole tinyint = NULL";
			string ParentColumnNames = ", ParentalResponsibility, ParentRole";
			string ParentColumnValues = ", ISNULL(@ParentalResponsibility, 0), @ParentRole";

			// With XACT_ABORT ON, a runtime error in any statement rolls back the whole
			// transaction. The script inserts a MainActor row with ActorType 2, Active 1 and both
			// dates set to now, then uses the identity read right after that insert as the key for
			// the GuardianActor row, the patient link row and the Address row. An Address row with
			// Priority 1 is written only if Address1, Address2, PostalCode or City is non-NULL;
			// MunicipalityCode or AddressDiffer alone does not create one. After the commit,
			// SelectGuardianByID returns the new guardian.
			InsertGuardianSP.CommandLine = "\r\n" +
"CREATE PROCEDURE dbo.InsertGuardian\r\n" +
"(\r\n" +
"    @Patient_ID int,\r\n" +
"    @FirstName varchar(50),\r\n" +
"    @LastName varchar(50),\r\n" +
"    @Sex tinyint,\r\n" +
"    @GuardianType int,\r\n" +
"    @Home varchar(30),\r\n" +
"    @Work varchar(30),\r\n" +
"    @Fax varchar(30),\r\n" +
"    @Mobile varchar(30),\r\n" +
"    @Address1 varchar(50),\r\n" +
"    @Address2 varchar(50),\r\n" +
"    @PostalCode varchar(10),\r\n" +
"    @City varchar(50),\r\n" +
"    @MunicipalityCode varchar(4),\r\n" +
"    @AddressDiffer bit,\r\n" +
"    @Email varchar(50),\r\n" +
"    @CreationType tinyint,\r\n" +
"    @CompanyName varchar(50),\r\n" +
"    @OrgNo varchar(50),\r\n" +
"    @Title varchar(20),\r\n" +
"    @Initials varchar(6),\r\n" +
"    @BirthDate smalldatetime,\r\n" +
"    @PersonalNo varchar(40),\r\n" +
"    @Profession varchar(50),\r\n" +
"    @Notes varchar(2000),\r\n" +
"    @GuardianAccess bit = 0,\r\n" +
"    @HasBeenSet bit = 0," + HasDNumberParameter +
"\r\n    @GuardianSMS bit = 0" + ParentColumnNamesParameters +
"\r\n)\r\n" +
"AS\r\n" +
"    SET NOCOUNT OFF\r\n" +
"    SET XACT_ABORT ON\r\n" +
"\r\n" +
"    DECLARE @ActorID int\r\n" +
"\r\n" +
"    BEGIN TRAN\r\n" +
"\r\n" +
"    INSERT INTO MainActor (ActorType, RegDate, RevDate, Active, CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes, Home, Work, Fax, Mobile" + HasDNumberColumnNames +
")\r\n" +
"    VALUES (2, getDate(), getDate(), 1, @CreationType, @Email, @FirstName, @LastName, @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes, @Home, @Work, @Fax, @Mobile" + HasDNumberColumnValues +
");\r\n" +
"\r\n" +
"    SET @ActorID = @@Identity\r\n" +
"\r\n" +
"    INSERT INTO GuardianActor (ActorID) VALUES (@ActorID)\r\n" +
"\r\n" +
"    INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType, GuardianAccess, HasBeenSet, GuardianSMS" + ParentColumnNames +
")\r\n" +
"    VALUES (@Patient_ID, @ActorID, @GuardianType, @GuardianAccess, @HasBeenSet, @GuardianSMS" + ParentColumnValues +
")\r\n" +
"\r\n" +
"    IF (@Address1 IS NOT NULL OR @Address2 IS NOT NULL OR @PostalCode IS NOT NULL OR @City IS NOT NULL)\r\n" +
"    BEGIN\r\n" +
"        INSERT INTO Address (Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID)\r\n" +
"        VALUES (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\r\n" +
"    END\r\n" +
"\r\n" +
"    COMMIT TRAN\r\n" +
"\r\n" +
"    EXEC SelectGuardianByID @ActorID\r\n" +
"    RETURN\r\n";

  			return InsertGuardianSP;
  			
  		}
		#endregion
		#region UpdateGuardian
		[OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus71 , 3096 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateGuardian()
  		{
  			// Unlike InsertGuardian, the parental fragment here uses ISNULL(@param, column), so an
  			// omitted value keeps the value already stored. The three HasDNumber-style flags are
  			// plain assignments with default 0, so omitting them resets them to 0.
  			SP UpdateGuardianSP = new SP("UpdateGuardian", OpusAppVer.Opus71 , 3096, "");

			string HasDNumberParameter = "\r\n    @HasDNumber bit = 0,\r\n    @HasTestNumber bit = 0,\r\n    @HasTestNumber65 bit = 0,";
			string HasDNumberColumnValues = ", HasDNumber = @HasDNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65";
			string ParentColumnNamesParameters = ",\r\n    @ParentalResponsibility bit = NULL,\r\n    @ParentRole tinyint = NULL";
			// The fragment starts with a comma and a line break because it is appended after the
			// GuardianSMS assignment in the SET list of the link-table update.
			string ParentColumnNames = ",\r\n        ParentalResponsibility = ISNULL(@ParentalResponsibility, ParentalResponsibility), ParentRole = ISNULL(@ParentRole, ParentRole)";

			// Both UPDATE statements match rows by @GuardianID alone, so every lnkPatientGuardian
			// row for that guardian receives the same type and flags. If an Address row exists for
			// the guardian, it is overwritten even when all the new address values are NULL.
			// Otherwise a new row is inserted only if one of the four main address fields is set;
			// a guardian with no address and four NULL fields gets none. The final EXEC returns
			// the updated guardian.
			UpdateGuardianSP.CommandLine = "\r\n" +
"CREATE PROCEDURE dbo.UpdateGuardian\r\n" +
"(\r\n" +
"    @GuardianID int,\r\n" +
"    @FirstName varchar(50),\r\n" +
"    @LastName varchar(50),\r\n" +
"    @Sex tinyint,\r\n" +
"    @GuardianType int,\r\n" +
"    @Home varchar(30),\r\n" +
"    @Work varchar(30),\r\n" +
"    @Fax varchar(30),\r\n" +
"    @Mobile varchar(30),\r\n" +
"    @Address1 varchar(50),\r\n" +
"    @Address2 varchar(50),\r\n" +
"    @PostalCode varchar(10),\r\n" +
"    @City varchar(50),\r\n" +
"    @MunicipalityCode varchar(4),\r\n" +
"    @AddressDiffer bit,\r\n" +
"    @Email varchar(50),\r\n" +
"    @CompanyName varchar(50),\r\n" +
"    @OrgNo varchar(50),\r\n" +
"    @Title varchar(20),\r\n" +
"    @Initials varchar(6),\r\n" +
"    @BirthDate smalldatetime,\r\n" +
"    @PersonalNo varchar(40),\r\n" +
"    @Profession varchar(50),\r\n" +
"    @Notes varchar(2000),\r\n" +
"    @PatientID int,\r\n" +
"    @GuardianAccess bit = 0,\r\n" +
"    @HasBeenSet bit = 0," + HasDNumberParameter +
"\r\n    @GuardianSMS bit = 0" + ParentColumnNamesParameters +
"\r\n)\r\n" +
"AS\r\n" +
"    SET NOCOUNT OFF\r\n" +
"\r\n" +
"    BEGIN TRAN\r\n" +
"\r\n" +
"    UPDATE MainActor\r\n" +
"    SET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName, Sex = @Sex,\r\n" +
"        CompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes,\r\n" +
"        Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile" + HasDNumberColumnValues +
"\r\n    WHERE ActorID = @GuardianID;\r\n" +
"\r\n" +
"    UPDATE lnkPatientGuardian\r\n" +
"    SET GuardianType = @GuardianType, GuardianAccess = @GuardianAccess, HasBeenSet = @HasBeenSet, GuardianSMS = @GuardianSMS" + ParentColumnNames +
"\r\n    WHERE Guardian_ID = @GuardianID\r\n" +
"\r\n" +
"    IF EXISTS (SELECT Actor_ID FROM Address WHERE Actor_ID = @GuardianID)\r\n" +
"    BEGIN\r\n" +
"        UPDATE Address SET Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City = @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer WHERE Address.Actor_ID = @GuardianID\r\n" +
"    END\r\n" +
"    ELSE IF (@Address1 IS NOT NULL OR @Address2 IS NOT NULL OR @PostalCode IS NOT NULL OR @City IS NOT NULL)\r\n" +
"    BEGIN\r\n" +
"        INSERT INTO Address (Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID)\r\n" +
"        VALUES (1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @GuardianID)\r\n" +
"    END\r\n" +
"\r\n" +
"    COMMIT TRAN\r\n" +
"\r\n" +
"    EXEC SelectGuardianByID @GuardianID\r\n" +
"    RETURN\r\n";

  			return UpdateGuardianSP;
  			
  		}
		#endregion
		#region SelectGuardians
		[OpusDB("SelectGuardians", 5702, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectGuardians()
  		{
  			SP SelectGuardiansSP = new SP("SelectGuardians", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectGuardians\n" +
"\n" +
"\t(\n" +
"\t\t@RespFor_ID int\n" +
"\t\t\n" +
"\t)\n" +
"\n" +
"AS\n" +
"\tSET NOCOUNT OFF\n" +
"\t\n" +
"\tSELECT * FROM Guardian where Patient_ID = @RespFor_ID\n" +
"\t\n" +
"\tRETURN \n";
	SelectGuardiansSP.CommandLine = _commandLine;

  			return SelectGuardiansSP;
  			
  		}
		#endregion
		#region SelectGuardianByID
		/// <summary>
		/// The procedure returns the Guardian row for one ActorID. The InsertGuardian and
		/// UpdateGuardian procedures call it to hand back the row they just wrote, so its result
		/// shape is also theirs.
		/// </summary>
		[OpusDB("SelectGuardianByID", 5699, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectGuardianByID()
  		{
  			SP SelectGuardianByIDSP = new SP("SelectGuardianByID", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectGuardianByID \n" +
"@ActorID int \n" +
"AS \n" +
"/* \n" +
"Returns: \n" +
"Table \tGuardian \n" +
"\n" +
"\n" +
"*/ \n" +
"SET NOCOUNT ON; \n" +
"SELECT  * \n" +
" FROM\tGuardian  \n" +
" WHERE\tActorID = @ActorID \n" +
"RETURN\n";
	SelectGuardianByIDSP.CommandLine = _commandLine;

  			return SelectGuardianByIDSP;
  			
  		}
		#endregion
		#region DeleteGuardian
		[OpusDB("DeleteGuardian", 5703, OpusAppVer.Opus62 , 1500 , OPUS.Main.OpusBuild.General)]
  		public SP DeleteGuardian()
  		{
  			SP DeleteGuardianSP = new SP("DeleteGuardian", OpusAppVer.Opus62 , 1500, "");

	_commandLine = "CREATE PROCEDURE dbo.DeleteGuardian\n" +
"(\n" +
"@ActorID int,\n" +
"@TS_MainActor timestamp\n" +
")\n" +
"\n" +
"AS SET NOCOUNT OFF; \n" +
"\n" +
"BEGIN TRAN\n" +
"\n" +
"\tUPDATE PatientActor SET EconomicResp_ID = NULL WHERE EconomicResp_ID = @ActorID\n" +
"\n" +
"\tUPDATE PatientActor SET ShowPhone_ID = NULL WHERE ShowPhone_ID = @ActorID\n" +
"\n" +
"\tDELETE FROM Address WHERE Actor_ID = @ActorID\n" +
"\t\n" +
"\tDELETE FROM lnkPatientGuardian WHERE Guardian_ID = @ActorID\n" +
"\n" +
"\tDELETE FROM GuardianActor WHERE ActorID = @ActorID\n" +
"\n" +
"\tDELETE FROM MainActor WHERE ActorID = @ActorID  AND TS_MainActor = @TS_MainActor\n" +
"\n" +
"COMMIT TRAN\n";
	DeleteGuardianSP.CommandLine = _commandLine;

  			return DeleteGuardianSP;
  			
  		}
		#endregion
		#region InsertAdultGuardianship
		[OpusDB("InsertAdultGuardianship", 5704, OpusAppVer.Opus71 , 3078 , OPUS.Main.OpusBuild.General)]
  		public SP InsertAdultGuardianship()
  		{
  			SP InsertAdultGuardianshipSP = new SP("InsertAdultGuardianship", OpusAppVer.Opus71 , 3078, "");

	InsertAdultGuardianshipSP.CommandLine = "CREATE PROCEDURE dbo.InsertAdultGuardianship\r\n" +
"(\r\n" +
"    @Patient_ID int,\r\n" +
"    @GuardianshipType varchar(50),\r\n" +
"    @Office varchar(100),\r\n" +
"    @GuardianPersonalNo varchar(11),\r\n" +
"    @GuardianName varchar(200),\r\n" +
"    @IsInPersonalScope bit,\r\n" +
"    @GuardianServiceArea varchar(2000),\r\n" +
"    @IsTemporary bit,\r\n" +
"    @ValidFrom datetime,\r\n" +
"    @ValidTo datetime,\r\n" +
"    @Reason varchar(50),\r\n" +
"    @Source tinyint = 1\r\n" +
")\r\n" +
"AS\r\n" +
"    SET NOCOUNT OFF\r\n" +
"\r\n" +
"    INSERT INTO AdultGuardianship (Patient_ID, GuardianshipType, Office, GuardianPersonalNo, GuardianName, IsInPersonalScope, GuardianServiceArea, IsTemporary, ValidFrom, ValidTo, Reason, Source)\r\n" +
"    VALUES (@Patient_ID, @GuardianshipType, @Office, @GuardianPersonalNo, @GuardianName, @IsInPersonalScope, @GuardianServiceArea, @IsTemporary, @ValidFrom, @ValidTo, @Reason, @Source)\r\n" +
"\r\n" +
"    SELECT SCOPE_IDENTITY() AS AdultGuardianshipID\r\n" +
"    RETURN";

  			return InsertAdultGuardianshipSP;
  			
  		}
		#endregion
		#region UpdateAdultGuardianship
		/// <summary>
		/// The procedure overwrites all ten descriptive columns of the row, including setting them
		/// to NULL when NULL is passed. Patient_ID and Source cannot be changed here, and an
		/// unknown ID updates nothing.
		/// </summary>
		[OpusDB("UpdateAdultGuardianship", 5705, OpusAppVer.Opus71 , 3078 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateAdultGuardianship()
  		{
  			SP UpdateAdultGuardianshipSP = new SP("UpdateAdultGuardianship", OpusAppVer.Opus71 , 3078, "");

	UpdateAdultGuardianshipSP.CommandLine = "CREATE PROCEDURE dbo.UpdateAdultGuardianship\r\n" +
"(\r\n" +
"    @AdultGuardianshipID int,\r\n" +
"    @GuardianshipType varchar(50),\r\n" +
"    @Office varchar(100),\r\n" +
"    @GuardianPersonalNo varchar(11),\r\n" +
"    @GuardianName varchar(200),\r\n" +
"    @IsInPersonalScope bit,\r\n" +
"    @GuardianServiceArea varchar(2000),\r\n" +
"    @IsTemporary bit,\r\n" +
"    @ValidFrom datetime,\r\n" +
"    @ValidTo datetime,\r\n" +
"    @Reason varchar(50)\r\n" +
")\r\n" +
"AS\r\n" +
"    SET NOCOUNT OFF\r\n" +
"\r\n" +
"    UPDATE AdultGuardianship\r\n" +
"    SET GuardianshipType = @GuardianshipType, Office = @Office, GuardianPersonalNo = @GuardianPersonalNo, GuardianName = @GuardianName, IsInPersonalScope = @IsInPersonalScope, GuardianServiceArea = @GuardianServiceArea, IsTemporary = @IsTemporary, ValidFrom = @ValidFrom, ValidTo = @ValidTo, Reason = @Reason\r\n" +
"    WHERE AdultGuardianshipID = @AdultGuardianshipID\r\n" +
"    RETURN";

  			return UpdateAdultGuardianshipSP;
  			
  		}
		#endregion
		#region SelectAdultGuardianshipsByPatientID
		/// <summary>
		/// The procedure returns every adult guardianship row for one patient with all columns.
		/// NOCOUNT ON suppresses the row-count message.
		/// </summary>
		[OpusDB("SelectAdultGuardianshipsByPatientID", 5706, OpusAppVer.Opus71 , 3078 , OPUS.Main.OpusBuild.General)]
  		public SP SelectAdultGuardianshipsByPatientID()
  		{
  			SP SelectAdultGuardianshipsByPatientIDSP = new SP("SelectAdultGuardianshipsByPatientID", OpusAppVer.Opus71 , 3078, "");

	SelectAdultGuardianshipsByPatientIDSP.CommandLine = "CREATE PROCEDURE dbo.SelectAdultGuardianshipsByPatientID\r\n" +
"(\r\n" +
"    @Patient_ID int\r\n" +
")\r\n" +
"AS\r\n" +
"    SET NOCOUNT ON;\r\n" +
"\r\n" +
"    SELECT * FROM AdultGuardianship WHERE Patient_ID = @Patient_ID\r\n" +
"    RETURN";

  			return SelectAdultGuardianshipsByPatientIDSP;
  			
  		}
		#endregion
		#region DeleteAdultGuardianship
		/// <summary>
		/// The procedure deletes one AdultGuardianship row by its key. An unknown key deletes
		/// nothing and raises no error.
		/// </summary>
		[OpusDB("DeleteAdultGuardianship", 5707, OpusAppVer.Opus71 , 3078 , OPUS.Main.OpusBuild.General)]
  		public SP DeleteAdultGuardianship()
  		{
  			SP DeleteAdultGuardianshipSP = new SP("DeleteAdultGuardianship", OpusAppVer.Opus71 , 3078, "");

	DeleteAdultGuardianshipSP.CommandLine = "CREATE PROCEDURE dbo.DeleteAdultGuardianship\r\n" +
"(\r\n" +
"    @AdultGuardianshipID int\r\n" +
")\r\n" +
"AS\r\n" +
"    SET NOCOUNT OFF;\r\n" +
"\r\n" +
"    DELETE FROM AdultGuardianship WHERE AdultGuardianshipID = @AdultGuardianshipID\r\n" +
"    RETURN";

  			return DeleteAdultGuardianshipSP;
  			
  		}
		#endregion
		#region InsertActorGroup
		[OpusDB("InsertActorGroup", 5709, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP InsertActorGroup()
  		{
  			SP InsertActorGroupSP = new SP("InsertActorGroup", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.[InsertActorGroup]\n" +
"(\n" +
"@ActorGroupID int output,\n" +
"@GroupName varchar(30)\n" +
")\n" +
"\n" +
"AS\n" +
"\tSET NOCOUNT ON\n" +
"\t\n" +
"\t\n" +
"\tinsert into ActorGroup (GroupName) values(@GroupName)\n" +
"\t\n" +
"\t--SELECT @@Identity\n" +
"\tselect ActorGroupID, GroupName from ActorGroup WHERE ActorGroupID = @@Identity\t\n" +
"\t\n" +
"\t\n" +
"\tRETURN\n";
	InsertActorGroupSP.CommandLine = _commandLine;

  			return InsertActorGroupSP;
  			
  		}
		#endregion
		#region UpdateActorGroup
		[OpusDB("UpdateActorGroup", 5717, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP UpdateActorGroup()
  		{
  			SP UpdateActorGroupSP = new SP("UpdateActorGroup", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.[UpdateActorGroup] \n" +
"(\n" +
"\t@ActorGroupID int,\n" +
"\t@GroupName varchar(30)\n" +
")\n" +
"AS\n" +
"\n" +
"update [ActorGroup] set\n" +
"\tGroupName = @GroupName\n" +
"\n" +
"where ActorGroupID = @ActorGroupID;\n" +
"\n" +
"select ActorGroupID, GroupName from ActorGroup where ActorGroupID = @ActorGroupID\n";
	UpdateActorGroupSP.CommandLine = _commandLine;

  			return UpdateActorGroupSP;
  			
  		}
		#endregion
		#region SelectActorGroups
		[OpusDB("SelectActorGroups", 5710, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectActorGroups()
  		{
  			SP SelectActorGroupsSP = new SP("SelectActorGroups", OpusAppVer.Opus60 , 0, "");

	_commandLine = "CREATE PROCEDURE dbo.SelectActorGroups\n" +
"@ActorID int = 0\n" +
"AS\n" +
"\n" +
"SET NOCOUNT ON\n" +
"\n" +
"select ActorGroupID, GroupName from ActorGroup\t\n" +
"\n" +
"if(@ActorID <> 0)\n" +
"\tselect l.Actor_ID, p.ActorGroupID, p.GroupName \n" +
"\tfrom ActorGroup AS p INNER JOIN lnkActorGroup AS l\n" +
"\ton l.ActorGroup_ID = p.ActorGroupID \n" +
"\twhere l.Actor_ID = @ActorID\n" +
"\n" +
"RETURN\n";
	SelectActorGroupsSP.CommandLine = _commandLine;

  			return SelectActorGroupsSP;
  			
  		}
		#endregion
		#region SelectActorGroupsByActorID
		/// <summary>
		/// The procedure returns only the membership result set that SelectActorGroups adds for a
		/// non-zero actor: the actor's ID with each group's ID and name.
		/// </summary>
		[OpusDB("SelectActorGroupsByActorID", 5711, OpusAppVer.Opus60 , 0 , OPUS.Main.OpusBuild.General)]
  		public SP SelectActorGroupsByActorID()
  		{
  			SP SelectActorGroupsByActorIDSP = new SP("SelectActorGroupsByActorID", OpusAppVer.Opus60 , 0, "");

	_commandLine = " CREATE PROCEDURE dbo.SelectActorGroupsByActorID\n" +
"/* \n" +
"Returns ActortGroups for the specified actor\n" +
"*/\n" +
"(\n" +
"@ActorID int\n" +
")\n" +
"\n" +
"AS\n" +
"\tSET NOCOUNT ON\n" +
"\tselect l.Actor_ID, p.ActorGroupID, p.GroupName \n" +
"\tfrom ActorGroup AS p INNER JOIN lnkActorGroup AS l\n" +
"\ton l.ActorGroup_ID = p.ActorGroupID \n" +
"\twhere l.Actor_ID = @ActorID\n" +
"\n" +
"RETURN \n";
	SelectActorGroupsByActorIDSP.CommandLine = _commandLine;

  			return SelectActorGroupsByActorIDSP;
  			
  		}
		#endregion
   	}
}
