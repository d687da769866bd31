/*
 * Builds the CREATE PROCEDURE text for a set of SQL Server stored procedures and wraps each one in
 * an SP object. Each public method creates the SP, clears the shared _commandLine field, appends
 * the T-SQL one line at a time, copies the finished string into CommandLine and returns the object
 * without running it. The procedures cover four groups: link rows between preblocks or preblock
 * models and item code groups or booking categories, an insert-or-update of SeFKPatientActor rows,
 * and reading and maintaining pay terminal rows. Two of the generated procedures call others by
 * name: InsertSeFKPatient calls UpdateSeFKPatient, and UpdatePayTerminalPhysical calls
 * SelectPayTerminalPhysicalList. Those called procedures must exist in the database when the
 * callers run.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
		//==================================================================
		#region SPs created here...
		//==================================================================
		// PreblockModel

		[OpusDB("UpdatelnkPreblockModelItemCodeGroup", 2660, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP UpdatelnkPreblockModelItemCodeGroup()
		{
			// Each builder creates its SP with the same name and version arguments as its OpusDB
			// attribute, then clears the shared _commandLine field so no text from an earlier
			// builder call is carried over. Every builder assembles its text in that one field, so
			// two builders must not run at the same time on the same instance.
			SP sp = new SP("UpdatelnkPreblockModelItemCodeGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.UpdatelnkPreblockModelItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
// SET NOCOUNT OFF lets SQL Server send the number of affected rows back to the caller. That count
// is the only feedback this procedure gives on whether the UPDATE matched a link row.
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Only the AllowItem flag changes; the pair of IDs picks the row. Example: with PreblockModel_ID
// 5, ItemCodeGroup_ID 12 and AllowItem 0, the link row (5, 12) gets AllowItem 0. If no such row
// exists, zero rows are affected and no row is created.
_commandLine += "\tUPDATE lnkPreblockModelItemCodeGroup SET AllowItem = @AllowItem WHERE PreblockModel_ID = @PreblockModel_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";
			// The text reaches the SP object only here, after every line has been appended. Moving
			// this assignment above the appends would store an empty command.
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdatelnkPreblockModelBookingCategory", 2666, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP UpdatelnkPreblockModelBookingCategory()
		{
			SP sp = new SP("UpdatelnkPreblockModelBookingCategory", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.UpdatelnkPreblockModelBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
// Booking categories are keyed by a uniqueidentifier rather than an int, so the caller must pass a
// GUID value for this parameter.
_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Same shape as the item code group update, but the row is matched on the GUID column of
// lnkPreblockModelBookingCategory.
_commandLine += "\tUPDATE lnkPreblockModelBookingCategory SET AllowItem = @AllowItem WHERE PreblockModel_ID = @PreblockModel_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeletelnkPreblockModelItemCodeGroup", 2661, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP DeletelnkPreblockModelItemCodeGroup()
		{
			SP sp = new SP("DeletelnkPreblockModelItemCodeGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.DeletelnkPreblockModelItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Deletes by the full ID pair, so links from the same preblock model to other item code groups
// stay. A pair with no row deletes nothing, raises no error and reports a count of zero.
_commandLine += "\tDELETE lnkPreblockModelItemCodeGroup WHERE PreblockModel_ID = @PreblockModel_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeletelnkPreblockModelBookingCategory", 2667, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP DeletelnkPreblockModelBookingCategory()
		{
			SP sp = new SP("DeletelnkPreblockModelBookingCategory", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.DeletelnkPreblockModelBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@PreblockModel_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Removes only the link to this one booking category; other categories linked to the same preblock
// model are kept.
_commandLine += "\tDELETE lnkPreblockModelBookingCategory WHERE PreblockModel_ID = @PreblockModel_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		// Preblock

		[OpusDB("InsertlnkPreblockItemCodeGroup", 2662, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP InsertlnkPreblockItemCodeGroup()
		{
			SP sp = new SP("InsertlnkPreblockItemCodeGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.InsertlnkPreblockItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Writes one new link row carrying the allow flag given by the caller. The new row is not read
// back, so the caller gets only the affected-row count.
_commandLine += "\tINSERT INTO lnkPreblockItemCodeGroup (Preblock_ID, ItemCodeGroup_ID, AllowItem)\n";
// Values are listed in the same order as the column list on the line above, so both lists must
// change together.
_commandLine += "\tVALUES(@Preblock_ID, @ItemCodeGroup_ID, @AllowItem)\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("InsertlnkPreblockBookingCategory", 2668, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP InsertlnkPreblockBookingCategory()
		{
			SP sp = new SP("InsertlnkPreblockBookingCategory", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.InsertlnkPreblockBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Mirrors the item code group insert, but uses the GUID booking category key and writes to
// lnkPreblockBookingCategory.
_commandLine += "\tINSERT INTO lnkPreblockBookingCategory (Preblock_ID, BookingCategory_GUID, AllowItem)\n";
_commandLine += "\tVALUES(@Preblock_ID, @BookingCategory_GUID, @AllowItem)\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdatelnkPreblockItemCodeGroup", 2663, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP UpdatelnkPreblockItemCodeGroup()
		{
			SP sp = new SP("UpdatelnkPreblockItemCodeGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.UpdatelnkPreblockItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Changes the flag on an existing preblock link only and never adds a missing row. A caller that
// may meet a new pair has to choose between this procedure and InsertlnkPreblockItemCodeGroup
// itself.
_commandLine += "\tUPDATE lnkPreblockItemCodeGroup SET AllowItem = @AllowItem WHERE Preblock_ID = @Preblock_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdatelnkPreblockBookingCategory", 2669, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP UpdatelnkPreblockBookingCategory()
		{
			SP sp = new SP("UpdatelnkPreblockBookingCategory", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.UpdatelnkPreblockBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier,\n";
_commandLine += "@AllowItem bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Matched on both Preblock_ID and the booking category GUID. A GUID that is not linked to this
// preblock leaves every row unchanged.
_commandLine += "\tUPDATE lnkPreblockBookingCategory SET AllowItem = @AllowItem WHERE Preblock_ID = @Preblock_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeletelnkPreblockItemCodeGroup", 2664, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP DeletelnkPreblockItemCodeGroup()
		{
			SP sp = new SP("DeletelnkPreblockItemCodeGroup", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.DeletelnkPreblockItemCodeGroup\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@ItemCodeGroup_ID int\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Deletes the one preblock-to-item-code-group link named by the ID pair. Other links of the same
// preblock are kept.
_commandLine += "\tDELETE lnkPreblockItemCodeGroup WHERE Preblock_ID = @Preblock_ID AND ItemCodeGroup_ID = @ItemCodeGroup_ID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeletelnkPreblockBookingCategory", 2670, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1872)]
		public SP DeletelnkPreblockBookingCategory()
		{
			SP sp = new SP("DeletelnkPreblockBookingCategory", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 1872);
			_commandLine = "";
_commandLine += " CREATE PROCEDURE dbo.DeletelnkPreblockBookingCategory\n";
_commandLine += "( \n";
_commandLine += "@Preblock_ID int,\n";
_commandLine += "@BookingCategory_GUID uniqueidentifier\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "\n";
// Deletes the preblock-to-booking-category link for this GUID. A missing pair is not an error; it
// only yields a count of zero.
_commandLine += "\tDELETE lnkPreblockBookingCategory WHERE Preblock_ID = @Preblock_ID AND BookingCategory_GUID = @BookingCategory_GUID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}
		
		//======================================================================================

		[OpusDB("UpdateSeFKPatient", 2680, OpusAppVer.Opus71, 2563, OpusBuild.Sweden)]
		public SP UpdateSeFKPatient()
		{
			// Unlike the link builders above, this SP and its attribute take no trailing version
			// pair, and the attribute names OpusBuild.Sweden instead of General.
			SP sp = new SP("UpdateSeFKPatient", OpusAppVer.Opus71, 2563, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdateSeFKPatient(   \n";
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
_commandLine += "	@RecordMessageHighcost tinyint,\n";
_commandLine += "	@FKRegistered bit,\n";
_commandLine += "	@StbAmountAvailable Decimal,\n";
_commandLine += "	@StbValidFrom SmallDateTime,\n";
_commandLine += "	@StbValidTo DateTime,\n";
_commandLine += "	@PatientStbId varchar(10),\n";
_commandLine += "	@FKCommentary varchar(500)\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += ")  AS    \n";
_commandLine += "\n";
_commandLine += "\n";
// Insert-or-update keyed on PatientActorID. If a row already exists it is overwritten, otherwise a
// new row is inserted with the same values. After either branch a row for @PatientActorID exists.
_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
_commandLine += "\n";
// Every column is replaced, so the caller must pass the full current record and not only the
// changed fields. A null passed for an unchanged field overwrites the stored value.
_commandLine += "		UPDATE SeFKPatientActor SET LastCheckedDate = @LastCheckedDate, EligibilityStatus = @EligibilityStatus, HighCostAmount = @HighCostAmount, \n";
_commandLine += "			HighCostStartDate = @HighCostStartDate, HighCostEndDate = @HighCostEndDate, LastTreatmentDate = @LastTreatmentDate, \n";
_commandLine += "			Amount1 = @Amount1, StartDate1 = @StartDate1, EndDate1 = @EndDate1, Used1 = @Used1, Amount2 = @Amount2, StartDate2 = @StartDate2, EndDate2 = @EndDate2, \n";
_commandLine += "			Used2 = @Used2, RecordMessageStartTreatment = @RecordMessageStartTreatment, RecordMessageHighcost = @RecordMessageHighcost, FKRegistered = @FKRegistered, \n";
_commandLine += "			StbAmountAvailable = @StbAmountAvailable, StbValidFrom = @StbValidFrom, StbValidTo = @StbValidTo, PatientStbId = @PatientStbId, \n";
_commandLine += "			FKCommentary = @FKCommentary \n";
_commandLine += "		WHERE PatientActorID = @PatientActorID\n";
_commandLine += "	end\n";
_commandLine += "	else\n";
_commandLine += "	begin\n";
_commandLine += "\n";
// The column list and the VALUES list below must keep the same order and count. Each value lands
// in the column at the same position.
_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighcost, FKRegistered,   \n";
_commandLine += "			StbAmountAvailable, StbValidFrom, StbValidTo, PatientStbId, FKCommentary)   \n";
_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighcost, @FKRegistered,   \n";
_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId, @FKCommentary)   \n";
_commandLine += "\n";
_commandLine += "	end\n";
_commandLine += "\n";
// The row is read back after either branch, so the caller receives the stored values as a result
// set whether the row was updated or newly inserted.
_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("InsertSeFKPatient", 2681, OpusAppVer.Opus71, 2563, OpusBuild.Sweden)]
		public SP InsertSeFKPatient()
		{
			// Builds the second entry point for the same SeFKPatientActor upsert. Only the
			// existing-row branch differs from UpdateSeFKPatient.
			SP sp = new SP("InsertSeFKPatient", OpusAppVer.Opus71, 2563, "");
			_commandLine = "";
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
_commandLine += "	@StbValidTo DateTime,\n";
_commandLine += "	@PatientStbId varchar(10),\n";
_commandLine += "	@FKCommentary varchar(500)\n";
_commandLine += "\n";
_commandLine += "\n";
_commandLine += ")  AS    \n";
_commandLine += "\n";
_commandLine += "\n";
// When the row already exists, this procedure hands the work to UpdateSeFKPatient instead of
// writing the UPDATE itself. UpdateSeFKPatient must therefore be present in the database before
// this procedure runs.
_commandLine += "	if exists (select PatientActorID from SeFKPatientActor where  PatientActorID = @PatientActorID) begin\n";
_commandLine += "\n";
// Arguments are passed by position, so their order must match the parameter list of
// UpdateSeFKPatient exactly. Adding or reordering a parameter there means changing this call as
// well.
_commandLine += "		Exec UpdateSeFKPatient @PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered,\n";
_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId, @FKCommentary\n";
_commandLine += "	end\n";
_commandLine += "	else\n";
_commandLine += "	begin\n";
_commandLine += "\n";
_commandLine += "		INSERT INTO SeFKPatientActor (PatientActorID, LastCheckedDate, EligibilityStatus, HighCostAmount, HighCostStartDate, HighCostEndDate, LastTreatmentDate, \n";
_commandLine += "			Amount1, StartDate1, EndDate1, Used1, Amount2, StartDate2, EndDate2, Used2, RecordMessageStartTreatment, RecordMessageHighCost, FKRegistered,   \n";
_commandLine += "			StbAmountAvailable, StbValidFrom, StbValidTo, PatientStbId, FKCommentary)   \n";
_commandLine += "		VALUES(@PatientActorID, @LastCheckedDate, @EligibilityStatus, @HighCostAmount, @HighCostStartDate, @HighCostEndDate, @LastTreatmentDate, \n";
_commandLine += "			@Amount1, @StartDate1, @EndDate1, @Used1, @Amount2, @StartDate2, @EndDate2, @Used2, @RecordMessageStartTreatment, @RecordMessageHighCost, @FKRegistered,   \n";
_commandLine += "			@StbAmountAvailable, @StbValidFrom, @StbValidTo, @PatientStbId, @FKCommentary)   \n";
_commandLine += "\n";
_commandLine += "	end\n";
_commandLine += "\n";
// In the existing-row branch UpdateSeFKPatient already returns the row once, so the caller
// receives the same row in two result sets. In the insert branch only this SELECT returns it.
_commandLine += "	SELECT * FROM SeFKPatientActor WHERE PatientActorID = @PatientActorID\n";
_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPayTerminals", 5900, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectPayTerminals()
		{
			SP sp = new SP("SelectPayTerminals", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPayTerminals\n";
_commandLine += "@PTPhysicalID int = 0 \n";
_commandLine += "AS\n";
_commandLine += "/*\n";
_commandLine += "Returns:\n";
_commandLine += "Table PayTerminalPhysical\n";
_commandLine += "Table PayTerminalLogical\n";
_commandLine += "*/\n";
// SET NOCOUNT ON stops row-count messages, so the client receives only the result sets.
_commandLine += "SET NOCOUNT ON;\n";
// Two result sets come back in this order: every physical terminal, then every logical terminal,
// with no filter. A reader must consume them in that order.
_commandLine += "SELECT * FROM PayTerminalPhysical \n";
_commandLine += "SELECT * FROM PayTerminalLogical\n";
_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPayTerminalByID", 5901, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectPayTerminalByID()
		{
			SP sp = new SP("SelectPayTerminalByID", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalByID \n";
// If the caller leaves the ID out it defaults to 0, and both SELECTs below filter on that 0.
_commandLine += "@PTPhysicalID int = 0 \n";
_commandLine += "AS\n";
_commandLine += "/*\n";
_commandLine += "Returns:\n";
_commandLine += "Table PayTerminalPhysical\n";
_commandLine += "*/\n";
_commandLine += "SET NOCOUNT ON;\n";
// Both result sets are filtered on the same ID: the physical terminal first, then the logical
// terminals attached to it. An ID with no rows gives two empty result sets rather than an error.
_commandLine += "SELECT * FROM PayTerminalPhysical \n";
_commandLine += "WHERE PTPhysicalID = @PTPhysicalID \n";
_commandLine += "SELECT * FROM PayTerminalLogical\n";
_commandLine += "WHERE PTPhysicalID = @PTPhysicalID\n";
_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPayTerminalPhysicalList", 5902, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectPayTerminalPhysicalList()
		{
			SP sp = new SP("SelectPayTerminalPhysicalList", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalPhysicalList\n";
_commandLine += "AS \n";
_commandLine += "/* \n";
_commandLine += "Returns: \n";
_commandLine += "Table 	PayTerminalPhysical \n";
_commandLine += "*/ \n";
_commandLine += "SET NOCOUNT ON; \n";
// Columns are listed explicitly. LogFolderPath, ManualPayment and ExtraID, which the insert and
// update procedures write, are not part of this result.
_commandLine += "SELECT   PTPhysicalID, TerminalID, SupportedTermType, Brand, Model, PTType, WrapperPathName, WrapperInterface, IPAddress, MaxLogTerminals, ComputerID, NetworkEnabled \n";
_commandLine += "FROM PayTerminalPhysical\n";
_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeletePayTerminalPhysical", 5903, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP DeletePayTerminalPhysical()
		{
			SP sp = new SP("DeletePayTerminalPhysical", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.DeletePayTerminalPhysical\n";
_commandLine += "( \n";
_commandLine += "	@PTPhysicalID int \n";
_commandLine += ") \n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF; \n";
// Removes only the physical terminal row. This procedure does not touch PayTerminalLogical rows
// that carry the same PTPhysicalID.
_commandLine += "DELETE FROM PayTerminalPhysical WHERE (PTPhysicalID = @PTPhysicalID)\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("InsertPayTerminalPhysical", 5904, OpusAppVer.Opus71, 2963, OPUS.Main.OpusBuild.General)]
		public SP InsertPayTerminalPhysical()
		{
			// Carries OpusAppVer.Opus71 rather than Opus60, as does the update builder below.
			SP sp = new SP("InsertPayTerminalPhysical", OpusAppVer.Opus71, 2963, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.InsertPayTerminalPhysical\n";
_commandLine += "(\n";
// These parameter lines end without a newline, so they run onto the next line in the generated
// text. The comma and tab still separate the parameters, which is all T-SQL needs.
_commandLine += "	@TerminalID Int, ";
_commandLine += "	@SupportedTermType Int, ";
_commandLine += "	@Brand varchar(30), \n";
_commandLine += "	@Model varchar(30), \n";
_commandLine += "	@PTType SmallInt, \n";
_commandLine += "	@WrapperPathName varchar(2000), \n";
_commandLine += "	@WrapperInterface varchar(200), \n";
_commandLine += "	@IPAddress varchar(20), \n";
_commandLine += "	@MaxLogTerminals Int, \n";
_commandLine += "	@Computerid Int, \n";
_commandLine += "	@NetworkEnabled SmallInt, \n";
_commandLine += "	@LogFolderPath varchar(2000), \n";
_commandLine += "	@ManualPayment Bit,\n";
_commandLine += "	@ExtraID varchar(20)\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF;\n";
_commandLine += "INSERT INTO PayTerminalPhysical\n";
// PTPhysicalID is not supplied; the row gets its ID from the table. The read-back on the next line
// depends on that.
_commandLine += "	([TerminalID], [SupportedTermType], [Brand], [Model], [PTType], [WrapperPathName], [WrapperInterface], [IPAddress], [MaxLogTerminals], [Computerid], [NetworkEnabled], [LogFolderPath], [ManualPayment], [ExtraID])\n";
_commandLine += "VALUES (@TerminalID, @SupportedTermType, @Brand, @Model, @PTType, @WrapperPathName, @WrapperInterface, @IPAddress, @MaxLogTerminals, @Computerid, @NetworkEnabled, @LogFolderPath, @ManualPayment, @ExtraID);\n";
// Reads the inserted row back through @@IDENTITY, the session's last generated identity value. The
// new terminal is returned only if PTPhysicalID is the identity column filled by this INSERT.
_commandLine += "SELECT * FROM PayTerminalPhysical WHERE PTPhysicalID = @@IDENTITY\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdatePayTerminalPhysical", 5905, OpusAppVer.Opus71, 2963, OPUS.Main.OpusBuild.General)]
		public SP UpdatePayTerminalPhysical()
		{
			SP sp = new SP("UpdatePayTerminalPhysical", OpusAppVer.Opus71, 2963, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.UpdatePayTerminalPhysical\n";
_commandLine += "(\n";
_commandLine += "	@PTPhysicalID int,\n";
_commandLine += "	@TerminalID Int,\n";
// Like the insert builder, this line ends without a newline, so @Brand follows on the same
// generated line.
_commandLine += "	@SupportedTermType Int, ";
_commandLine += "	@Brand varchar(30),\n";
_commandLine += "	@Model varchar(30),\n";
_commandLine += "	@PTType SmallInt,\n";
_commandLine += "	@WrapperPathName varchar(2000),\n";
_commandLine += "	@WrapperInterface varchar(200),\n";
_commandLine += "	@IPAddress varchar(20),\n";
_commandLine += "	@MaxLogTerminals Int,\n";
_commandLine += "	@Computerid Int,\n";
_commandLine += "	@NetworkEnabled SmallInt, \n";
_commandLine += "	@LogFolderPath varchar(2000), \n";
_commandLine += "	@ManualPayment Bit, \n";
_commandLine += "	@ExtraID varchar(20)\n";
_commandLine += ")\n";
_commandLine += "AS\n";
_commandLine += "SET NOCOUNT OFF;\n";
// Overwrites every column of the matching terminal. An ID with no row changes nothing and reports
// zero rows.
_commandLine += "	UPDATE PayTerminalPhysical\n";
_commandLine += "	SET [TerminalID]=@TerminalID, [SupportedTermType]=@SupportedTermType, [Brand]=@Brand, [Model]=@Model, [PTType]=@PTType, [WrapperPathName]=@WrapperPathName, [WrapperInterface]=@WrapperInterface, [IPAddress]=@IPAddress, [MaxLogTerminals]=@MaxLogTerminals, [Computerid]=@Computerid, [NetworkEnabled]=@NetworkEnabled, [LogFolderPath]=@LogFolderPath, [ManualPayment]=@ManualPayment, [ExtraID]=@ExtraID\n";
_commandLine += "	WHERE     (PTPhysicalID = @PTPhysicalID);\n";
_commandLine += "\n";
// After the update the whole physical terminal list is returned, not only the edited row. That
// list comes from SelectPayTerminalPhysicalList, which must exist when this runs, and it lacks the
// LogFolderPath, ManualPayment and ExtraID columns.
_commandLine += "EXEC SelectPayTerminalPhysicalList\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPayTerminalLogicalByPhysID", 5910, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public SP SelectPayTerminalLogicalByPhysID()
		{
			SP sp = new SP("SelectPayTerminalLogicalByPhysID", OpusAppVer.Opus60, 0, "");
			_commandLine = "";
_commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalLogicalByPhysID \n";
_commandLine += "@PTPhysicalID int = 0 \n";
_commandLine += "AS\n";
_commandLine += "/*\n";
_commandLine += "Returns:\n";
_commandLine += "Table PayTerminalLogical\n";
_commandLine += "*/\n";
_commandLine += "SET NOCOUNT ON;\n";
// Returns only the logical terminals of one physical terminal, with an explicit column list. If
// the ID is left out, the default 0 is used as the filter.
_commandLine += "SELECT   PTLogicalID, PTPhysicalID, Name, SubID, BusinessID, MerchantID \n";
_commandLine += "FROM PayTerminalLogical\n";
_commandLine += "WHERE PTPhysicalID = @PTPhysicalID \n";
_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}
		#endregion
	}
}
