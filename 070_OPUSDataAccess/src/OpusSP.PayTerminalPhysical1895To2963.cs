/*
 * Builds the T-SQL text of CREATE PROCEDURE scripts for stored procedures that cover treatment
 * records, actor passwords, registry settings, user permissions and physical pay terminals. Each
 * method creates an SP object with a procedure name and two version/build pairs, and the OpusDB
 * attribute on the method repeats them. The method then assembles the script line by line and
 * stores it in the SP's CommandLine before returning it. Most methods build the script in the
 * class's shared _commandLine field and reset it first, while GetRegSettingGroup uses a local
 * string instead. The three InsertPayTerminalPhysical and three UpdatePayTerminalPhysical methods
 * define the same procedure in chained versions: each one's first version pair equals the previous
 * one's second pair, and each adds one parameter.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	partial class OpusSP
	{
        /// <summary>
        /// Produces the InsertRecordTextView script, which inserts one Treatment row and returns it
        /// as seen through RecordTextView. The attribute and the SP constructor carry the same name
        /// and version pairs (Opus60 1470, Opus70 1895). The method name ends in the second build
        /// number, as every method here does.
        /// </summary>
        [OpusDB ("InsertRecordTextView", 2176, OpusAppVer.Opus60, 1470, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1895)]
		public SP InsertRecordTextView1895()
		{
			SP sp = new SP("InsertRecordTextView", OpusAppVer.Opus60, 1470, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1895);

			// Clears the shared field so that text left by an earlier method does not end up at
			// the start of this script.
			_commandLine="";

			_commandLine+="CREATE PROCEDURE [dbo].[InsertRecordTextView]\n";
			_commandLine+="\n";
			_commandLine+="(\n";
			// Callers may omit the parameters that declare "= null" or "= 0". The others, such as
			// @TreatmentGUID, @ICD10CODE, @Text, the three insurance GUIDs and @EventValue, have
			// no default and must be supplied, even if only as NULL.
			_commandLine+="	@TreatmentGUID uniqueidentifier,\n";
			_commandLine+="	@Enterprise_ID	int = null,\n";
			_commandLine+="	@Business_ID			int = null,\n";
			_commandLine+="	@Employee_ID		int = null,\n";
			_commandLine+="	@ICD10CODE	VarChar(10), \n";
			_commandLine+="	@Material_GUID		uniqueidentifier = null,\n";
			_commandLine+="	@TreatmentCode_ID	int,\n";
			_commandLine+="	@Liner_GUID           uniqueidentifier = null,\n";
			_commandLine+="	@TreatmentColour_ID int = null,\n";
			_commandLine+="	@InternalCode       varchar(12) = null,\n";
			_commandLine+="	@Text               varchar(3000),\n";
			_commandLine+="	@PrintOutText       varchar(150),\n";
			_commandLine+="	@Amount             varchar(6) = null,\n";
			_commandLine+="	@Measurement_ID     int = null,\n";
			_commandLine+="	@Duration        int = null,\n";
			_commandLine+="	\n";
			_commandLine+="	@Price_GUID         uniqueidentifier = null,\n";
			_commandLine+="	@SurfaceIndex       int = null,\n";
			_commandLine+="	@UseInSchedular bit = 0,\n";
			_commandLine+="	@Insurance_GUID uniqueidentifier,\n";
			_commandLine+="	@Insurance2_GUID uniqueidentifier,\n";
			_commandLine+="	@Insurance3_GUID uniqueidentifier,\n";
			_commandLine+="	@InsuranceType tinyint,	\n";
			_commandLine+="	@DiagnosisCode VarChar(5), \n";
			_commandLine+="	@Name nvarchar(80),\n";
			_commandLine+="	@Bonding_GUID uniqueidentifier = null,\n";
			_commandLine+="	@Etch_GUID uniqueidentifier = null,\n";
			_commandLine+="	@EventValue int,\n";
			_commandLine+="	@Parent_GUID uniqueidentifier = null,\n";
			_commandLine+="	@Cement_GUID uniqueidentifier = null\n";
			_commandLine+=")\n";
			_commandLine+="\n";
			_commandLine+="AS\n";
			_commandLine+="\n";
			// With NOCOUNT OFF the server reports the INSERT's affected row count alongside the
			// returned result set.
			_commandLine+="SET NOCOUNT OFF\n";
			_commandLine+="\n";
			// The insert and the SELECT that follows it run inside one explicit transaction, which
			// is committed only after the new row has been read back.
			_commandLine+="BEGIN TRAN\n";
			_commandLine+="	\n";
			// INSERT pairs columns and values by position, so this column list and the VALUES list
			// must keep the same order. For example, Price_GUID is sixth in both lists and
			// SurfaceIndex comes before Amount in both, even though the parameter declarations
			// above use a different order.
			_commandLine+="INSERT INTO Treatment (TreatmentGUID,Enterprise_ID, Business_ID,Employee_ID, ICD10CODE, Price_GUID, Material_GUID, TreatmentCode_ID, Liner_GUID,TreatmentColour_ID,	InternalCode, [Text] ,PrintOutText,\n";
			_commandLine+="						SurfaceIndex,Amount,Measurement_ID,Duration, UseInSchedular, Insurance_GUID, Insurance2_GUID, Insurance3_GUID, InsuranceType, DiagnosisCode, [Name], Bonding_GUID, Etch_GUID, EventValue, Parent_GUID, Cement_GUID)\n";
			_commandLine+="VALUES (@TreatmentGUID,@Enterprise_ID,@Business_ID,@Employee_ID, @ICD10CODE, @Price_GUID,@Material_GUID,@TreatmentCode_ID,@Liner_GUID,@TreatmentColour_ID,@InternalCode,@Text,@PrintOutText,\n";
			_commandLine+="						@SurfaceIndex,@Amount,@Measurement_ID,@Duration, @UseInSchedular, @Insurance_GUID, @Insurance2_GUID, @Insurance3_GUID, @InsuranceType, @DiagnosisCode, @Name, @Bonding_GUID, @Etch_GUID, @EventValue, @Parent_GUID, @Cement_Guid);\n";
			_commandLine+="\n";
			// Reads back the inserted row by the GUID the caller supplied, so the result carries
			// RecordTextView's columns rather than the Treatment table's.
			_commandLine+="SELECT * FROM RecordTextView WHERE TreatmentGUID = @TreatmentGUID;\n";
			_commandLine+="\n";
			_commandLine+="COMMIT TRAN\n";

			// The finished script is only stored on the SP; nothing in this method runs it.
			sp.CommandLine=_commandLine;
            return sp;
		}
		/// <summary>
		/// Produces the UpdatePasswordActor script. It deletes, updates or inserts the
		/// PasswordActor row for one actor and password type, depending on whether a password was
		/// passed and whether a row already exists.
		/// </summary>
		[OpusDB ("UpdatePasswordActor", 5800, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1934)]
		public SP UpdatePasswordActor1934()
		{
			SP sp = new SP("UpdatePasswordActor", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus70, 1934);

			_commandLine="";

			_commandLine+="CREATE PROCEDURE dbo.UpdatePasswordActor\n";
			_commandLine+="( \n";
			_commandLine+="	@ActorID int, \n";
			// This value is compared with the row's TS_PasswordActor in both the delete and the
			// update. A value that no longer matches makes the statement touch no rows, and with
			// NOCOUNT OFF that zero row count is reported to the caller.
			_commandLine+="	@TS_PasswordActor timestamp, \n";
			_commandLine+="	@PasswordType tinyint, \n";
			_commandLine+="	@ActorPassword image \n";
			_commandLine+=") \n";
			_commandLine+="AS \n";
			_commandLine+="SET NOCOUNT OFF; \n";
			// DATALENGTH of NULL is NULL, so the first test is unknown rather than true for a
			// missing password, and the explicit IS NULL check is what sends NULL to the delete
			// branch. An empty value of length 0 takes the delete branch too.
			_commandLine+="IF (DATALENGTH (@ActorPassword) = 0 OR @ActorPassword is null) \n";
			_commandLine+="	Delete PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = @TS_PasswordActor)\n";
			_commandLine+="ELSE \n";
			_commandLine+="BEGIN\n";
			// Existence is checked on actor and type only, without the timestamp. An existing row
			// is updated only when the timestamp also matches, and a row is inserted only when
			// none exists for the pair, so a mismatched timestamp never leads to a second row.
			_commandLine+="	IF EXISTS(Select ActorID from PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType)\n";
			_commandLine+="		UPDATE PasswordActor \n";
			_commandLine+="		SET  ActorPassword = @ActorPassword\n";
			_commandLine+="		WHERE   ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = @TS_PasswordActor)		\n";
			_commandLine+="	ELSE\n";
			_commandLine+="		INSERT INTO [PasswordActor]([ActorID], [PasswordType], [ActorPassword])\n";
			_commandLine+="		VALUES(@ActorID,@PasswordType,@ActorPassword)\n";
			_commandLine+="\n";
			_commandLine+="END\n";

			sp.CommandLine=_commandLine;
            return sp;
		}
		[OpusDB ("GetRegSetting", 100, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2471)]
		public SP GetRegSetting2471()
		{
			SP sp = new SP("GetRegSetting", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2471);

			_commandLine="";

			// This line uses plain assignment rather than +=, which gives the same result because
			// the field was cleared just before.
			_commandLine="CREATE PROCEDURE dbo.GetRegSetting\n";
			_commandLine+="@OwnerID int,\n";
			_commandLine+="@SettingID int,\n";
			_commandLine+="@SettingType tinyint,\n";
			_commandLine+="@SettingValue varchar(500) OUTPUT /*This is the output parameter.*/ \n";
			// NOCOUNT ON suppresses row-count messages; the result travels only through the output
			// parameter.
			_commandLine+="AS SET NOCOUNT ON; \n";
			// Each branch reads RegSetting through a different owner column. Example: type 5 with
			// @OwnerID 7 and @SettingID 40 reads the row whose User_ID is 7, Computer_ID is null
			// and Setting_ID is 40. A type not listed, such as 2, runs no branch. If no row
			// matches, @SettingValue keeps the value the caller passed in. If several rows match,
			// it ends with the value of the last row read.
			_commandLine+="if (@SettingType = 1) /* Application */\n";
			// The Application branch ignores @OwnerID and filters by Setting_ID alone, so any
			// RegSetting row for that setting can supply the value.
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 5) /* User */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			// The User, Employee, Business and Computer branches also require the paired owner
			// column to be null. This keeps a user-and-computer row from being read as a plain
			// user or computer value, and an employee-within-business row from being read as a
			// plain employee or business value.
			_commandLine+="WHERE [User_ID] = @OwnerID AND Computer_ID is null AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 11) /* Employee */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Employee_ID = @OwnerID AND Business_ID is null AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 12) /* Team */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Team_ID = @OwnerID AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 13) /* Business */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Business_ID = @OwnerID AND Employee_ID is NULL AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 14) /* Enterprise */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Enterprise_ID = @OwnerID AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 21) /* Computer */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Computer_ID = @OwnerID AND [User_ID] is NULL AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 22) /* Room */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Room_ID = @OwnerID AND Setting_ID = @SettingID \n";
			_commandLine+="else if (@SettingType = 23)  /* Office */ \n";
			_commandLine+="SELECT @SettingValue = SettingValue \n";
			_commandLine+="FROM RegSetting \n";
			_commandLine+="WHERE Office_ID = @OwnerID AND Setting_ID = @SettingID \n";
			_commandLine+="RETURN;\n";

			sp.CommandLine = _commandLine;
            return sp;
		}
		/// <summary>
		/// Produces the GetRegSettingGroup script, which lists every setting of one group together
		/// with any value stored for the given owner.
		/// </summary>
		[OpusDB ("GetRegSettingGroup", 110, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2134)]
		public SP GetRegSettingGroup2134()
		{
			SP sp = new SP("GetRegSettingGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2134);

			// Builds the script in a local string and leaves the shared _commandLine field
			// untouched.
			String cl = "";

			cl+="CREATE PROCEDURE dbo.GetRegSettingGroup\n";
			cl+="@OwnerID int,\n";
			cl+="@SettingGroup int,\n";
			cl+="@SettingType tinyint\n";
			cl+="AS\n";
			cl+="SET NOCOUNT ON\n";
			// The Application branch uses a RIGHT JOIN from RegSetting to Setting with no owner
			// filter. Each setting of the group yields one row per RegSetting row that references
			// it, or one row with a null SettingValue when none does. Its column list lacks
			// Description and Computer_ID and puts SettingValue second, unlike the other branches.
			cl+="if (@SettingType = 1) /* Application */\n";
			cl+="	(SELECT SettingID, SettingValue , SettingGroupCode, SettingCode, DefaultValue, SettingType, SettingDataType\n";
			cl+="	FROM RegSetting right join Setting on Setting_ID = SettingID\n";
			cl+="	WHERE SettingGroupCode = @SettingGroup)\n";
			cl+="else if (@SettingType = 5) /* User */\n";
			// Unlike GetRegSetting, these branches do not require the other owner columns to be
			// null. A setting stored under several computers for the same user therefore comes
			// back once per stored value, told apart by Computer_ID.
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			// The owner test sits in the LEFT JOIN's ON clause rather than in WHERE, so every
			// setting of the group stays in the result. A setting the owner has no value for comes
			// back with a null SettingValue and Computer_ID, while DefaultValue is still taken
			// from Setting.
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.[User_ID] = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 11) /* Employee */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Employee_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 12) /* Team */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Team_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 13) /* Business */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Business_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 14) /* Enterprise */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Enterprise_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 21) /* Computer */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Computer_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 22) /* Room */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Room_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="else if (@SettingType = 23)  /* Office */\n";
			cl+="	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID\n";
			cl+="	FROM Setting S\n";
			cl+="	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Office_ID = @OwnerID) \n";
			cl+="	WHERE S.SettingGroupCode = @SettingGroup \n";
			cl+="RETURN\n";

			sp.CommandLine=cl;
            return sp;
		}
		/// <summary>
		/// Produces the SelectUserPermissionList script. It returns one effective permission per
		/// permission entity for a user, limited to entities whose permission type has
		/// permissionownertype 2.
		/// </summary>
		[OpusDB("SelectUserPermissionList", 1350, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2325)]
		public SP SelectUserPermissionList2325()
		{
			SP sp = new SP("SelectUserPermissionList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2325);

			_commandLine="";

			_commandLine+="CREATE PROCEDURE dbo.[SelectUserPermissionList]\n";
			_commandLine+="(\n";
			_commandLine+="	@User_ID int\n";
			_commandLine+=")\n";
			_commandLine+=" AS\n";
			_commandLine+="\n";
			// The first half gives the entity's DefaultPermission to every entity for which none
			// of the user's groups has a Permission row.
			_commandLine+="(SELECT PE.PermissionEntityID As PermissionEntity_ID, PE.DefaultPermission as Permission \n";
			_commandLine+="FROM PermissionEntity PE\n";
			_commandLine+="WHERE PE.permissiontype_id IN (select permissiontypeid from permissiontype where permissionownertype = 2)\n";
			_commandLine+="AND NOT PE.PermissionEntityID IN \n";
			_commandLine+="(SELECT PG.PermissionEntity_ID \n";
			_commandLine+="FROM Permission PG JOIN lnkUserUserGroup UUG ON UUG.UserGroup_GUID = PG.UserGroup_GUID\n";
			_commandLine+="WHERE UUG.[User_ID] = @User_ID)\n";
			_commandLine+=")\n";
			_commandLine+="UNION\n";
			// The second half merges the user's group grants per entity. Each MAX finds whether
			// any group sets that bit, and the ORs join the ten bits from 1 through 512. Example:
			// two groups granting 5 (1+4) and 2 give MAX values 1, 2 and 4 for those bits, so the
			// result is 7. Bits above 512 are not carried into the result.
			_commandLine+="(SELECT PG.PermissionEntity_ID as PermissionEntity_ID, (MAX(PG.Permission & 1) | MAX(PG.Permission & 2) | MAX(PG.Permission & 4) | MAX(PG.Permission & 8) | MAX(PG.Permission & 16) | MAX(PG.Permission & 32) | MAX(PG.Permission & 64) | MAX(PG.Permission & 128) | MAX(PG.Permission & 256)| MAX(PG.Permission & 512)) \n";
			_commandLine+="FROM (PermissionEntity PE LEFT JOIN Permission PG ON PG.PermissionEntity_ID = PE.PermissionEntityID)\n";
			// The inner join on PG.UserGroup_GUID keeps only entities that have a Permission row
			// for one of the user's groups, so the LEFT JOIN above cannot add rows without grants.
			// The two halves therefore cover separate sets of entities.
			_commandLine+="JOIN lnkUserUserGroup UUG ON UUG.UserGroup_GUID = PG.UserGroup_GUID\n";
			_commandLine+="WHERE PE.permissiontype_id IN (select permissiontypeid from permissiontype where permissionownertype = 2)\n";
			_commandLine+="AND UUG.[User_ID] = @User_ID \n";
			_commandLine+="GROUP By PG.PermissionEntity_ID\n";
			_commandLine+=")\n";
			_commandLine+="\n";
			// The combined result takes its column names, PermissionEntity_ID and Permission, from
			// the first half, and this ORDER BY sorts all rows of the union.
			_commandLine+="ORDER BY PermissionEntity_ID\n";

			sp.CommandLine=_commandLine;
            return sp;
		}
		/// <summary>
		/// Produces the first of three InsertPayTerminalPhysical scripts. It takes eleven
		/// parameters, inserts one PayTerminalPhysical row and returns that row.
		/// </summary>
		[OpusDB("InsertPayTerminalPhysical", 5904, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2462)]
		public SP InsertPayTerminalPhysical2462()
		{
			SP sp = new SP("InsertPayTerminalPhysical", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2462);

			_commandLine="";
			
			_commandLine+="CREATE PROCEDURE dbo.InsertPayTerminalPhysical\n";
			_commandLine+="(\n";
			// These two declarations end without a newline, so in the generated script they share
			// a line with the next one; T-SQL needs no line breaks between parameters.
			_commandLine+="	@TerminalID Int, ";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30), \n";
			_commandLine+="	@Model varchar(30), \n";
			_commandLine+="	@PTType SmallInt, \n";
			_commandLine+="	@WrapperPathName varchar(2000), \n";
			_commandLine+="	@WrapperInterface varchar(200), \n";
			_commandLine+="	@IPAddress varchar(20), \n";
			_commandLine+="	@MaxLogTerminals Int, \n";
			_commandLine+="	@Computerid Int, \n";
			_commandLine+="	@NetworkEnabled SmallInt  \n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="INSERT INTO PayTerminalPhysical\n";
			_commandLine+="	([TerminalID], [SupportedTermType], [Brand], [Model], [PTType], [WrapperPathName], [WrapperInterface], [IPAddress], [MaxLogTerminals], [Computerid], [NetworkEnabled])\n";
			_commandLine+="VALUES(@TerminalID, @SupportedTermType, @Brand, @Model, @PTType, @WrapperPathName, @WrapperInterface, @IPAddress, @MaxLogTerminals, @Computerid, @NetworkEnabled);\n";
			// PTPhysicalID is not in the insert list; the new row is found by matching it to
			// @@IDENTITY, the most recent identity value generated in the session.
			_commandLine+="Select * from PayTerminalPhysical where PTPhysicalID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
            return sp;
		}
		[OpusDB("InsertPayTerminalPhysical", 5904, OpusAppVer.Opus71, 2462, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2570)]
		public SP InsertPayTerminalPhysical2570()
		{
			SP sp = new SP("InsertPayTerminalPhysical", OpusAppVer.Opus71, 2462, "", OpusAppVer.Opus71, 2570);

			_commandLine="";
			
			_commandLine+="CREATE PROCEDURE dbo.InsertPayTerminalPhysical\n";
			_commandLine+="(\n";
			_commandLine+="	@TerminalID Int, ";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30), \n";
			_commandLine+="	@Model varchar(30), \n";
			_commandLine+="	@PTType SmallInt, \n";
			_commandLine+="	@WrapperPathName varchar(2000), \n";
			_commandLine+="	@WrapperInterface varchar(200), \n";
			_commandLine+="	@IPAddress varchar(20), \n";
			_commandLine+="	@MaxLogTerminals Int, \n";
			_commandLine+="	@Computerid Int, \n";
			_commandLine+="	@NetworkEnabled SmallInt, \n";
			// The new parameter has no default, so callers of this version must pass it.
			_commandLine+="	@LogFolderPath varchar(2000) \n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="INSERT INTO PayTerminalPhysical\n";
			_commandLine+="	([TerminalID], [SupportedTermType], [Brand], [Model], [PTType], [WrapperPathName], [WrapperInterface], [IPAddress], [MaxLogTerminals], [Computerid], [NetworkEnabled], [LogFolderPath])\n";
			_commandLine+="VALUES(@TerminalID, @SupportedTermType, @Brand, @Model, @PTType, @WrapperPathName, @WrapperInterface, @IPAddress, @MaxLogTerminals, @Computerid, @NetworkEnabled, @LogFolderPath);\n";
			_commandLine+="Select * from PayTerminalPhysical where PTPhysicalID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
            return sp;
		}
		[OpusDB("InsertPayTerminalPhysical", 5904, OpusAppVer.Opus71, 2570, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2963)]
		public SP InsertPayTerminalPhysical2963()
		{
			SP sp = new SP("InsertPayTerminalPhysical", OpusAppVer.Opus71, 2570, "", OpusAppVer.Opus71, 2963);

			_commandLine="";
			
			_commandLine+="CREATE PROCEDURE dbo.InsertPayTerminalPhysical\n";
			_commandLine+="(\n";
			_commandLine+="	@TerminalID Int, ";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30), \n";
			_commandLine+="	@Model varchar(30), \n";
			_commandLine+="	@PTType SmallInt, \n";
			_commandLine+="	@WrapperPathName varchar(2000), \n";
			_commandLine+="	@WrapperInterface varchar(200), \n";
			_commandLine+="	@IPAddress varchar(20), \n";
			_commandLine+="	@MaxLogTerminals Int, \n";
			_commandLine+="	@Computerid Int, \n";
			_commandLine+="	@NetworkEnabled SmallInt, \n";
			_commandLine+="	@LogFolderPath varchar(2000), \n";
			_commandLine+="	@ManualPayment Bit\n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="INSERT INTO PayTerminalPhysical\n";
			_commandLine+="	([TerminalID], [SupportedTermType], [Brand], [Model], [PTType], [WrapperPathName], [WrapperInterface], [IPAddress], [MaxLogTerminals], [Computerid], [NetworkEnabled], [LogFolderPath], [ManualPayment])\n";
			_commandLine+="VALUES(@TerminalID, @SupportedTermType, @Brand, @Model, @PTType, @WrapperPathName, @WrapperInterface, @IPAddress, @MaxLogTerminals, @Computerid, @NetworkEnabled, @LogFolderPath, @ManualPayment);\n";
			_commandLine+="Select * from PayTerminalPhysical where PTPhysicalID = @@IDENTITY\n";

			sp.CommandLine = _commandLine;
            return sp;
		}
		[OpusDB("UpdatePayTerminalPhysical", 5905, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2462)]
		public SP UpdatePayTerminalPhysical2462()
		{
			SP sp = new SP("UpdatePayTerminalPhysical", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2462);

			_commandLine="";

			_commandLine+="CREATE PROCEDURE dbo.UpdatePayTerminalPhysical\n";
			_commandLine+="(\n";
			_commandLine+="	@PTPhysicalID int,\n";
			_commandLine+="	@TerminalID Int,\n";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30),\n";
			_commandLine+="	@Model varchar(30),\n";
			_commandLine+="	@PTType SmallInt,\n";
			_commandLine+="	@WrapperPathName varchar(2000),\n";
			_commandLine+="	@WrapperInterface varchar(200),\n";
			_commandLine+="	@IPAddress varchar(20),\n";
			_commandLine+="	@MaxLogTerminals Int,\n";
			_commandLine+="	@Computerid Int,\n";
			_commandLine+="	@NetworkEnabled SmallInt \n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="	UPDATE PayTerminalPhysical\n";
			_commandLine+="	SET [TerminalID]=@TerminalID, [SupportedTermType]=@SupportedTermType, [Brand]=@Brand, [Model]=@Model, [PTType]=@PTType, [WrapperPathName]=@WrapperPathName, [WrapperInterface]=@WrapperInterface, [IPAddress]=@IPAddress, [MaxLogTerminals]=@MaxLogTerminals, [Computerid]=@Computerid, [NetworkEnabled]=@NetworkEnabled \n";
			// An unknown @PTPhysicalID updates no rows and raises no error, and the list below is
			// still returned.
			_commandLine+="	WHERE     (PTPhysicalID = @PTPhysicalID);\n";
			_commandLine+="\n";
			// The result set comes from the separate procedure SelectPayTerminalPhysicalList,
			// which must exist when this procedure runs; the returned columns are whatever that
			// procedure returns.
			_commandLine+="Exec SelectPayTerminalPhysicalList\n";
			
			sp.CommandLine = _commandLine;
            return sp;
		}
		[OpusDB("UpdatePayTerminalPhysical", 5905, OpusAppVer.Opus71, 2462, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2570)]
		public SP UpdatePayTerminalPhysical2570()
		{
			SP sp = new SP("UpdatePayTerminalPhysical", OpusAppVer.Opus71, 2462, "", OpusAppVer.Opus71, 2570);

			_commandLine="";

			_commandLine+="CREATE PROCEDURE dbo.UpdatePayTerminalPhysical\n";
			_commandLine+="(\n";
			_commandLine+="	@PTPhysicalID int,\n";
			_commandLine+="	@TerminalID Int,\n";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30),\n";
			_commandLine+="	@Model varchar(30),\n";
			_commandLine+="	@PTType SmallInt,\n";
			_commandLine+="	@WrapperPathName varchar(2000),\n";
			_commandLine+="	@WrapperInterface varchar(200),\n";
			_commandLine+="	@IPAddress varchar(20),\n";
			_commandLine+="	@MaxLogTerminals Int,\n";
			_commandLine+="	@Computerid Int,\n";
			_commandLine+="	@NetworkEnabled SmallInt, \n";
			_commandLine+="	@LogFolderPath varchar(2000) \n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="	UPDATE PayTerminalPhysical\n";
			// Every column is assigned on each call, so a caller that wants to keep a value must
			// pass the current one back in.
			_commandLine+="	SET [TerminalID]=@TerminalID, [SupportedTermType]=@SupportedTermType, [Brand]=@Brand, [Model]=@Model, [PTType]=@PTType, [WrapperPathName]=@WrapperPathName, [WrapperInterface]=@WrapperInterface, [IPAddress]=@IPAddress, [MaxLogTerminals]=@MaxLogTerminals, [Computerid]=@Computerid, [NetworkEnabled]=@NetworkEnabled, [LogFolderPath]=@LogFolderPath \n";
			_commandLine+="	WHERE     (PTPhysicalID = @PTPhysicalID);\n";
			_commandLine+="\n";
			_commandLine+="Exec SelectPayTerminalPhysicalList\n";
			
			sp.CommandLine = _commandLine;
            return sp;
		}
		[OpusDB("UpdatePayTerminalPhysical", 5905, OpusAppVer.Opus71, 2570, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2963)]
		public SP UpdatePayTerminalPhysical2963()
		{
			SP sp = new SP("UpdatePayTerminalPhysical", OpusAppVer.Opus71, 2570, "", OpusAppVer.Opus71, 2963);

			_commandLine="";

			_commandLine+="CREATE PROCEDURE dbo.UpdatePayTerminalPhysical\n";
			_commandLine+="(\n";
			_commandLine+="	@PTPhysicalID int,\n";
			_commandLine+="	@TerminalID Int,\n";
			_commandLine+="	@SupportedTermType Int, ";
			_commandLine+="	@Brand varchar(30),\n";
			_commandLine+="	@Model varchar(30),\n";
			_commandLine+="	@PTType SmallInt,\n";
			_commandLine+="	@WrapperPathName varchar(2000),\n";
			_commandLine+="	@WrapperInterface varchar(200),\n";
			_commandLine+="	@IPAddress varchar(20),\n";
			_commandLine+="	@MaxLogTerminals Int,\n";
			_commandLine+="	@Computerid Int,\n";
			_commandLine+="	@NetworkEnabled SmallInt, \n";
			_commandLine+="	@LogFolderPath varchar(2000), \n";
			_commandLine+="	@ManualPayment Bit\n";
			_commandLine+=")\n";
			_commandLine+="AS\n";
			_commandLine+="SET NOCOUNT OFF;\n";
			_commandLine+="	UPDATE PayTerminalPhysical\n";
			_commandLine+="	SET [TerminalID]=@TerminalID, [SupportedTermType]=@SupportedTermType, [Brand]=@Brand, [Model]=@Model, [PTType]=@PTType, [WrapperPathName]=@WrapperPathName, [WrapperInterface]=@WrapperInterface, [IPAddress]=@IPAddress, [MaxLogTerminals]=@MaxLogTerminals, [Computerid]=@Computerid, [NetworkEnabled]=@NetworkEnabled, [LogFolderPath]=@LogFolderPath, [ManualPayment]=@ManualPayment\n";
			_commandLine+="	WHERE     (PTPhysicalID = @PTPhysicalID);\n";
			_commandLine+="\n";
			// Ends with the same list query as the earlier versions, so callers receive the same
			// result shape after every update.
			_commandLine+="Exec SelectPayTerminalPhysicalList\n";
			
			sp.CommandLine = _commandLine;
            return sp;
		}
	}
}
