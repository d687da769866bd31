/*
 * Builds the T-SQL text of stored procedures for price lists, prices, price groups and the link
 * between prices and treatment codes. Each method wraps one CREATE PROCEDURE statement in an SP
 * object tagged with the procedure name and OpusAppVer.Opus60, and sometimes with an extra number,
 * and returns it without running anything. Every method builds its text in the shared _commandLine
 * field and then copies it into the SP's CommandLine, so the field only ever holds the text of the
 * latest call. Some procedures call others: UpdatePriceGroup and InsertPriceGroup call
 * SelectPriceGroupByID, and InsertPriceList calls SelectPriceListByID. The called procedure must
 * therefore exist in the database before the caller is executed.
 */
#region Imports

using System;
using System.Windows.Forms;
using OPUS.Main;

#endregion Imports

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region Methods

		#region SQL SP Methods

		/// <summary>
		/// The number in each attribute appears to order the creation scripts; SelectPriceGroupByID
		/// is numbered 5495, after its callers 5491 and 5494.
		/// </summary>
		[OpusDB("InsertlnkPriceTreatmentCode", 1690, OpusAppVer.Opus60)]
		public SP InsertlnkPriceTreatmentCode()
		{
			// Every method follows these same steps: create the SP with the procedure name, build
			// the SQL in _commandLine, assign it to CommandLine, and return the SP.
			SP iSP = new SP("InsertlnkPriceTreatmentCode",OpusAppVer.Opus60); 
			// The field must be emptied because the next statement appends with +=; without the
			// reset, text left by the previous method call would be prefixed to this procedure.
			_commandLine = "";
// SET NOCOUNT OFF keeps the rows-affected count in the reply, so whoever executes the procedure
// can see whether a link row was added.
_commandLine += 
"CREATE PROCEDURE dbo.InsertlnkPriceTreatmentCode\n" +
"			(\n" +
"				@Price_GUID uniqueidentifier,\n" +
"				@TreatmentCode_ID int\n" +
"			)\n" +
"			AS\n" +
"				SET NOCOUNT OFF;\n" +
"			INSERT INTO lnkPriceTreatmentCode(Price_GUID, TreatmentCode_ID) VALUES (@Price_GUID, @TreatmentCode_ID);\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// Has no WHERE clause, so it returns the rows of every price list in the view.
		/// </summary>
		[OpusDB("SelectPriceListView", 1700, OpusAppVer.Opus60)]
		public SP SelectPriceListView()
		{
			SP iSP = new SP("SelectPriceListView",OpusAppVer.Opus60); 
			_commandLine = "";
// The columns are listed explicitly rather than with *, so a column later added to PriceListView
// is not returned until this list is extended. NOCOUNT ON suppresses count messages so only the
// result set comes back.
_commandLine += 
"			CREATE PROCEDURE dbo.SelectPriceListView\n" +
"			AS\n" +
"				SET NOCOUNT ON;\n" +
"			SELECT PriceGUID, TS_Price, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], [Name], PricesGUID, TS_Prices, PriceList_GUID,Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour \n" +
"			FROM PriceListView\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("SelectPriceListViewByPriceID", 1710, OpusAppVer.Opus60)]
		public SP SelectPriceListViewByPriceID()
		{
			SP iSP = new SP("SelectPriceListViewByPriceID",OpusAppVer.Opus60); 
			_commandLine = "";
// The parameter is named @PriceGUID but is compared with PriceList_GUID, so this returns all price
// rows of one price list, or an empty set when that list has none.
_commandLine += 
"            CREATE PROCEDURE dbo.SelectPriceListViewByPriceID\n" +
"			@PriceGUID uniqueidentifier \n" +
"\n" +
"			AS\n" +
"			SET NOCOUNT ON\n" +
"\n" +
"			SELECT PriceGUID, TS_Price, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], [Name], PricesGUID, TS_Prices, PriceList_GUID,Price_GUID, Rate1, Rate2, Rate3, Rate4, isPerHour \n" +
"			FROM PriceListView WHERE PriceList_GUID = @PriceGUID;\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// Returns seven result sets in a fixed order; callers reading them by position depend on
		/// that order. Only Type 1 price lists are included.
		/// </summary>
		[OpusDB("SelectPriceListTables", 1720, OpusAppVer.Opus60)]
		public SP SelectPriceListTables()
		{
			SP iSP = new SP("SelectPriceListTables",OpusAppVer.Opus60); 
			_commandLine = "";
// Only the last SELECT is filtered; TreatmentCode, VAT, PriceGroup, the link table, Price and
// Prices are returned whole, including Prices rows that belong to lists of other types.
_commandLine += 
"			CREATE PROCEDURE dbo.SelectPriceListTables\n" +
"\n" +
"			AS\n" +
"			SET NOCOUNT ON\n" +
"\n" +
"			SELECT * FROM TreatmentCode;\n" +
"\n" +
"			SELECT * FROM VAT;\n" +
"\n" +
"			SELECT * FROM PriceGroup;\n" +
"\n" +
"			SELECT * FROM lnkPriceTreatmentCode;\n" +
"\n" +
"			SELECT * FROM Price\n" +
"\n" +
"			SELECT * FROM Prices\n" +
"\n" +
"			SELECT * FROM PriceList where Type = 1 \n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// The link has no key of its own, so the old pair identifies the row that is rewritten.
		/// </summary>
		[OpusDB("UpdatelnkPriceTreatmentCode", 1730, OpusAppVer.Opus60)]
		public SP UpdatelnkPriceTreatmentCode()
		{
			SP iSP = new SP("UpdatelnkPriceTreatmentCode",OpusAppVer.Opus60); 
			_commandLine = "";
// Example: moving the link (G1, 7) to (G1, 9) passes G1 and 9 as the new values and G1 and 7 as
// the originals. If no row has the original pair, nothing changes and the reported count is 0.
_commandLine += 
"	\n" +
"			CREATE PROCEDURE dbo.UpdatelnkPriceTreatmentCode\n" +
"							(\n" +
"		@Price_GUID uniqueidentifier,\n" +
"		@TreatmentCode_ID int,\n" +
"		@Original_Price_GUID uniqueidentifier,\n" +
"		@Original_TreatmentCode_ID int\n" +
"									   )\n" +
"		AS\n" +
"			SET NOCOUNT OFF;\n" +
"		UPDATE lnkPriceTreatmentCode SET Price_GUID = @Price_GUID, TreatmentCode_ID = @TreatmentCode_ID WHERE (Price_GUID = @Original_Price_GUID) AND (TreatmentCode_ID = @Original_TreatmentCode_ID);\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// Writes one Price row and then either updates or creates its Prices row, with both
		/// statements inside one transaction.
		/// </summary>
		[OpusDB("UpdatePriceListView", 1740, OpusAppVer.Opus60, 1353)]
		public SP UpdatePriceListView()
		{
			// The third argument is passed both to the attribute and to the SP constructor; the
			// two values should stay equal.
			SP iSP = new SP("UpdatePriceListView",OpusAppVer.Opus60, 1353); 
			// The Prices branch is chosen by @PricesGUID. A non-null value updates that Prices
			// row, setting Price_GUID from @Price_GUID. A null value generates a key with newid()
			// and sets @IsPerHour to 0 when it is null. It then inserts the row and returns the
			// new key and flag through the OUTPUT parameters.
			_commandLine = "";

// The insert branch writes @PriceGUID, not @Price_GUID, into Prices.Price_GUID, so the new row
// always belongs to the Price being updated.
_commandLine += 
" CREATE PROCEDURE dbo.UpdatePriceListView\n" +
"(\n" +
"	@PriceGUID uniqueidentifier,\n" +
"	@TS_Price timestamp,\n" +
"	@Business_ID int,\n" +
"	@Enterprise_ID int,\n" +
"	@VAT_ID int,\n" +
"	@PriceGroup_ID int,\n" +
"	@ValidSurfaces tinyint,\n" +
"	@ValidQuantities tinyint,\n" +
"	@PriceName varchar(20),\n" +
"	@PriceCode varchar(10),\n" +
"	@Description varchar(200),\n" +
"	@ActivePrice bit,\n" +
"		\n" +
"	@PricesGUID uniqueidentifier OUTPUT,\n" +
"	@TS_Prices timestamp,\n" +
"	@PriceList_GUID uniqueidentifier,\n" +
"	@Price_GUID uniqueidentifier,\n" +
"	@Rate1 decimal(18,2),\n" +
"	@Rate2 decimal(18,2),\n" +
"	@Rate3 decimal(18,2),\n" +
"	@Rate4 decimal(18,2),\n" +
"	@IsPerHour bit OUTPUT	\n" +
")\n" +
"AS \n" +
"SET NOCOUNT OFF; \n" +
"\n" +
"BEGIN TRAN\n" +
"\n" +
"UPDATE Price \n" +
"SET Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, VAT_ID =  @VAT_ID, PriceGroup_ID = @PriceGroup_ID, ValidSurfaces = @ValidSurfaces, ValidQuantities = @ValidQuantities,\n" +
"	PriceName = @PriceName, PriceCode = @PriceCode, Description = @Description, ActivePrice = @ActivePrice\n" +
"WHERE PriceGUID = @PriceGUID\n" +
"--AND TS_Price = @TS_Price;\n" +
"\n" +
"\n" +
"if (NOT @PricesGUID IS NULL) begin\n" +
"	UPDATE Prices\n" +
"	SET PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID, Rate1 = @Rate1, Rate2 = @Rate2, Rate3 = @Rate3, Rate4 = @Rate4, IsPerHour = @IsPerHour\n" +
"	WHERE PricesGUID = @PricesGUID \n" +
"	--AND TS_Prices = @TS_Prices;\n" +
"end \n" +
"else begin\n" +
"	if(@IsPerHour IS NULL) begin\n" +
"		SET @IsPerHour = 0\n" +
"	end\n" +
"	\n" +
"	SET @PricesGUID = (Select newid())\n" +
"\n" +
"	INSERT INTO Prices(PricesGUID, PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n" +
"	values(@PricesGUID, @PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n" +
"\n" +
"end\n" +
"\n" +
"Commit tran\n";
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// Rewrites the editable columns of one PriceList row matched by GUID. Type is not in the
		/// SET list, so a list keeps the type it was created with. A GUID that matches no row
		/// changes nothing, and the reported count is 0.
		/// </summary>
		[OpusDB("UpdatePriceList", 5460, OpusAppVer.Opus60)]
		public SP UpdatePriceList()
		{
			SP iSP = new SP("UpdatePriceList",OpusAppVer.Opus60); 
			_commandLine = "";
_commandLine += 
"CREATE PROCEDURE dbo.UpdatePriceList\n" +
"(\n" +
"	@PriceListGUID uniqueidentifier,\n" +
"	@TS_PriceList timestamp,\n" +
"	@Business_ID int,\n" +
"	@Enterprise_ID int,\n" +
"	@Name varchar(20),\n" +
"	@StartDate datetime,\n" +
"	@Active bit,	\n" +
"	@DefaultList bit	\n" +
")\n" +
"AS \n" +
"SET NOCOUNT OFF; \n" +
"\n" +
"BEGIN TRAN\n" +
"\n" +
"UPDATE PriceList \n" +
"SET DefaultList = @DefaultList, Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, Name =  @Name, StartDate = @StartDate, Active = @Active\n" +
"WHERE PriceListGUID = @PriceListGUID\n" +
"\n" +
"\n" +
"\n" +
"Commit tran\n";
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("SelectPriceListByID", 5480, OpusAppVer.Opus60)]
		public SP SelectPriceListByID()
		{
			SP iSP = new SP("SelectPriceListByID",OpusAppVer.Opus60); 
			_commandLine = "";
// Uses SELECT *, so the returned shape follows the PriceList table. InsertPriceList calls this
// procedure to hand back the row it has just inserted.
_commandLine += 
"CREATE PROCEDURE dbo.SelectPriceListByID\n" +
"@PriceListGUID uniqueidentifier\n" +
"AS \n" +
"/* \n" +
"Returns: \n" +
"Table   PriceList\n" +
"*/ \n" +
"SET NOCOUNT ON; \n" +
"\n" +
"	SELECT *\n" +
"	FROM PriceList\n" +
"	WHERE PriceListGUID = @PriceListGUID \n" +
"RETURN\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("DeletePriceList", 5490, OpusAppVer.Opus60)]
		public SP DeletePriceList()
		{
			SP iSP = new SP("DeletePriceList",OpusAppVer.Opus60); 
			_commandLine = "";
// Prices rows are deleted only when the EXISTS guard finds the list with the given timestamp. With
// a stale timestamp neither statement removes anything, so a list that survives keeps its prices.
// Deleting the Prices rows first keeps them from pointing at a list that is gone.
_commandLine += 
"CREATE PROCEDURE dbo.DeletePriceList\n" +
"(\n" +
"@PriceListGUID uniqueidentifier,\n" +
"@TS_PriceList timestamp\n" +
")\n" +
"AS\n" +
"SET NOCOUNT OFF;\n" +
"\n" +
"DELETE FROM [Prices] WHERE PriceList_GUID = @PriceListGUID AND EXISTS (SELECT * FROM [PriceList] WHERE (PriceListGUID = @PriceListGUID) AND (TS_PriceList = @TS_PriceList))\n" +
"\n" +
"DELETE FROM [PriceList] WHERE (PriceListGUID = @PriceListGUID)  AND (TS_PriceList = @TS_PriceList)\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("UpdatePriceGroup", 5491, OpusAppVer.Opus60)]
		public SP UpdatePriceGroup()
		{
			SP iSP = new SP("UpdatePriceGroup",OpusAppVer.Opus60); 
			_commandLine = "";
// The row changes only when TS_PriceGroup still equals the value the caller read. The trailing
// EXEC returns the row as stored afterwards, whether or not the update applied. An unknown ID
// yields an empty result set.
_commandLine += 
"CREATE PROCEDURE dbo.UpdatePriceGroup\n" +
"(\n" +
"	@PriceGroupID int,\n" +
"	@TS_PriceGroup timestamp,\n" +
"	@PriceGroupName varchar(5),\n" +
"	@PriceGroupDescription varchar(100)\n" +
")\n" +
"AS\n" +
"UPDATE PriceGroup\n" +
"SET\n" +
"	PriceGroupName = @PriceGroupName, \n" +
"	PriceGroupDescription = @PriceGroupDescription\n" +
"WHERE\n" +
"	PriceGroupID = @PriceGroupID AND TS_PriceGroup = @TS_PriceGroup\n" +
"\n" +
"EXEC SelectPriceGroupByID @PriceGroupID\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("SelectPriceGroups", 5492, OpusAppVer.Opus60)]
		public SP SelectPriceGroups()
		{
			SP iSP = new SP("SelectPriceGroups",OpusAppVer.Opus60); 
			_commandLine = "";
// Has no filter and no ORDER BY, so every group is returned in no fixed order. The columns match
// SelectPriceGroupByID, so both give rows of one shape.
_commandLine += 
"CREATE PROCEDURE dbo.SelectPriceGroups AS\n" +
"\n" +
"select PriceGroupID, TS_PriceGroup, PriceGroupName, PriceGroupDescription from PriceGroup\n" +
"\n" +
"return\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// Nothing is deleted when the timestamp is stale or the ID does not exist.
		/// </summary>
		[OpusDB("DeletePriceGroupByID", 5493, OpusAppVer.Opus60)]
		public SP DeletePriceGroupByID()
		{
			SP iSP = new SP("DeletePriceGroupByID",OpusAppVer.Opus60); 
			_commandLine = "";
// Unlike the update and insert, no SELECT follows the delete, so the only feedback is the
// affected-row count.
_commandLine += 
"CREATE PROCEDURE dbo.DeletePriceGroupByID\n" +
"(\n" +
"	@PriceGroupID int,\n" +
"	@TS_PriceGroup timestamp\n" +
")\n" +
" AS\n" +
"\n" +
"DELETE FROM  PriceGroup \n" +
"WHERE PriceGroupID = @PriceGroupID AND TS_PriceGroup = @TS_PriceGroup\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("InsertPriceGroup", 5494, OpusAppVer.Opus60)]
		public SP InsertPriceGroup()
		{
			SP iSP = new SP("InsertPriceGroup",OpusAppVer.Opus60); 
			_commandLine = "";
// @@IDENTITY holds the last identity value created in the session, here the new PriceGroupID.
// Passing it to SelectPriceGroupByID returns the inserted row with its generated ID and timestamp.
_commandLine += 
"CREATE PROCEDURE dbo.InsertPriceGroup\n" +
"(\n" +
"	@PriceGroupName varchar(5),\n" +
"	@PriceGroupDescription varchar(100)\n" +
")\n" +
"AS\n" +
"\n" +
"INSERT INTO PriceGroup (PriceGroupName, PriceGroupDescription) VALUES(@PriceGroupName, @PriceGroupDescription)\n" +
"\n" +
"Exec SelectPriceGroupByID @@IDENTITY\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("SelectPriceGroupByID", 5495, OpusAppVer.Opus60)]
		public SP SelectPriceGroupByID()
		{
			SP iSP = new SP("SelectPriceGroupByID",OpusAppVer.Opus60); 
			_commandLine = "";
// This is the procedure UpdatePriceGroup and InsertPriceGroup execute to return their row.
_commandLine += 
"CREATE PROCEDURE dbo.SelectPriceGroupByID\n" +
"(\n" +
"	@PriceGroupID int\n" +
")\n" +
" AS\n" +
"\n" +
"SELECT PriceGroupID, TS_PriceGroup, PriceGroupName, PriceGroupDescription FROM PriceGroup WHERE PriceGroupID = @PriceGroupID\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// The caller supplies the new GUID. The inserted row is returned through
		/// SelectPriceListByID inside the transaction.
		/// </summary>
		[OpusDB("InsertPriceList", 5470, OpusAppVer.Opus60)]
		public SP InsertPriceList()
		{
			SP iSP = new SP("InsertPriceList",OpusAppVer.Opus60); 
			_commandLine = "";
// Business_ID and Enterprise_ID default to null and may be omitted by the caller. Type is not
// written here, whereas CreateNewPriceList writes 1, the value that SelectPriceListTables and
// SelectPriceListViewByPriceListID filter on.
_commandLine += 
"CREATE PROCEDURE dbo.InsertPriceList\n" +
"(\n" +
"	\n" +
"	@PriceListGUID uniqueidentifier,\n" +
"	@Business_ID int = null,\n" +
"	@Enterprise_ID int = null,\n" +
"	@Name varchar(20),\n" +
"	@StartDate datetime,\n" +
"	@Active bit,\n" +
"	@DefaultList bit\n" +
")\n" +
"AS\n" +
"SET NOCOUNT OFF;\n" +
"BEGIN TRAN\n" +
"\n" +
"INSERT INTO PriceList(PriceListGUID,DefaultList, Business_ID, Enterprise_ID, Name, StartDate, Active) \n" +
"VALUES (@PriceListGUID,@DefaultList, @Business_ID, @Enterprise_ID, @Name, @StartDate, @Active);\n" +
"\n" +
"EXEC SelectPriceListByID @PriceListGUID;\n" +
"\n" +
"COMMIT TRAN\n";
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// The parameter holds a price list GUID despite its name. Only Type 1 lists and view rows
		/// that have a Prices entry are returned.
		/// </summary>
		[OpusDB("SelectPriceListViewByPriceListID", 5450, OpusAppVer.Opus60, 1420)]
		public SP SelectPriceListViewByPriceListID()
		{
			SP iSP = new SP("SelectPriceListViewByPriceListID",OpusAppVer.Opus60, 1420); 
			_commandLine = "";
// Reads VIEWPrices rather than PriceListView. The columns differ from SelectPriceListView:
// PricelistName and PriceListGUID appear, and ActivePrice is added, so a reader mapping these
// results cannot reuse a mapping built for that procedure.
_commandLine += 
"  CREATE PROCEDURE [dbo].[SelectPriceListViewByPriceListID]\n" +
"@PriceGUID uniqueidentifier -- Should be called @PriceListGUID\n" +
"\n" +
"AS\n" +
"SET NOCOUNT ON\n" +
"\n" +
"SELECT 	PriceGUID, TS_Price, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, \n" +
"	ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], \n" +
"	[PricelistName], PricesGUID, TS_Prices, PriceListGUID,PriceGUID, \n" +
"	Rate1, Rate2, Rate3, Rate4, isPerHour , ActivePrice\n" +
"FROM VIEWPrices WHERE PriceListGUID = @PriceGUID AND [Type] = 1 AND PricesGUID is not null;\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("DeletelnkPriceTreatmentCode", 1750, OpusAppVer.Opus60)]
		public SP DeletelnkPriceTreatmentCode()
		{
			SP iSP = new SP("DeletelnkPriceTreatmentCode",OpusAppVer.Opus60); 
			_commandLine = "";
// Matches the same pair that identifies a link row in UpdatelnkPriceTreatmentCode. An absent pair
// deletes nothing and reports 0.
_commandLine += 
"CREATE PROCEDURE dbo.DeletelnkPriceTreatmentCode\n" +
"							(\n" +
"			@Price_GUID uniqueidentifier,\n" +
"			@TreatmentCode_ID int\n" +
"								)\n" +
"			AS\n" +
"				SET NOCOUNT OFF;\n" +
"			DELETE FROM lnkPriceTreatmentCode WHERE (Price_GUID = @Price_GUID) AND (TreatmentCode_ID = @TreatmentCode_ID)\n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		[OpusDB("DeletePriceListView", 1760, OpusAppVer.Opus60, 1259)]
		public SP DeletePriceListView()
		{
			SP iSP = new SP("DeletePriceListView",OpusAppVer.Opus60, 1259); 
			// Rows that refer to the Price are handled before the Price row itself. Its Prices and
			// link rows are deleted, and Treatment rows have Price_GUID set to null. Only the
			// final DELETE checks a timestamp. If that timestamp is stale, @rc is 0 and the
			// rollback also undoes the three earlier changes. @@error and @@rowcount are read in
			// one SELECT because the next statement would reset both.
			_commandLine = "";
// @@error is collected after every statement; the transaction is rolled back on any error or when
// the final DELETE removes no row.
_commandLine += 
" CREATE PROCEDURE [dbo].[DeletePriceListView]\n" +
"(\n" +
"@PriceGUID uniqueidentifier,\n" +
"@TS_Price timestamp,\n" +
"@PricesGUID uniqueidentifier,\n" +
"@TS_Prices timestamp\n" +
")\n" +
"AS\n" +
"SET NOCOUNT OFF;\n" +
"BEGIN TRAN\n" +
"DECLARE @err int, @rc int\n" +
"\n" +
"DELETE FROM Prices WHERE (Price_GUID = @PriceGUID)-- AND (TS_Prices = @TS_Prices);\n" +
"SET @err = @@error\n" +
"\n" +
"DELETE FROM lnkPriceTreatmentCode WHERE (Price_GUID = @PriceGUID); \n" +
"SET @err = @err + @@error\n" +
"\n" +
"UPDATE Treatment SET Price_GUID = null WHERE (Price_GUID = @PriceGUID);\n" +
"SET @err = @err + @@error\n" +
"\n" +
"DELETE FROM Price WHERE (PriceGUID = @PriceGUID) AND (TS_Price = @TS_Price);\n" +
"SELECT @err = @err + @@error, @rc = @@rowcount\n" +
"\n" +
"if(@err <> 0 OR @rc = 0) begin\n" +
"	rollback\n" +
"end else begin\n" +
"	COMMIT TRAN\n" +
"end      \n" ;
			iSP.CommandLine = _commandLine;
			return iSP;
		}
		/// <summary>
		/// The new PriceList row is inserted before any price is copied and is returned by the
		/// final SELECT. The caller therefore gets the list even when the source list has no Prices
		/// rows. Business_ID and Enterprise_ID are not set on the new list.
		/// </summary>
		[OpusDB("CreateNewPriceList", 1761, OpusAppVer.Opus60, 1347)]
		public SP CreateNewPriceList()
		{
			// CreateNewPriceList copies every Prices row of the source list into a new list of
			// Type 1, raising each rate by a percentage and rounding it to a multiple of
			// @Rounding. Example: rate 100.00, @PercentIncrease 5 and @Rounding 0.5 give 100 *
			// 1.05 = 105, 105 / 0.5 = 210, ROUND gives 210, times 0.5 is 105.00. With rate 101.30
			// the same inputs give 106.365, 212.73 rounds to 213, so the rate is 106.50.
			SP iSP = new SP("CreateNewPriceList",OpusAppVer.Opus60, 1347, "Creates a new pricelist which is a copy of an old with an certain percentincrease and rounding"); 
			// Negative percentages lower the rates through the same formula. Example: rate 99.50,
			// @PercentIncrease -10 and @Rounding 1 give 99.50 * 0.9 = 89.55, which ROUND turns
			// into 90, stored as 90.00. The result is stored back into decimal(18,2) variables, so
			// each rate keeps two decimal places.
			_commandLine = "";
// The percentage is passed as a whole number and divided by 100 in the procedure, so 5 means five
// percent. When it is zero the rates are copied unchanged and @Rounding is never used. When it is
// not zero, @Rounding must not be zero or the division fails. With a null @SourceListGUID only the
// empty list is created and returned.
_commandLine += 
"       CREATE PROCEDURE [dbo].[CreateNewPriceList]\n" +
"	(\n" +
"		@PriceListGUID uniqueidentifier,\n" +
"		@Name varchar(100),\n" +
"		@StartDate smalldatetime,\n" +
"		@SourceListGUID uniqueidentifier,\n" +
"		@PercentIncrease float,\n" +
"		@Active bit,\n" +
"		@DefaultList bit,\n" +
"		@Rounding float\n" +
"	)\n" +
"AS\n" +
"\n" +
"-- Create the new PriceList first:\n" +
"insert into PriceList(PriceListGUID, Name, StartDate, Active, Type, DefaultList) values(@PriceListGUID,@Name, @StartDate, @Active, 1, @DefaultList);\n" +
"\n" +
"SET @PercentIncrease = @PercentIncrease / 100\n" +
"if(@SourceListGUID is not NULL) begin\n" +
"\n" +
"	-- Cursor for Prices\n" +
"	declare c cursor forward_only\n" +
"	for select Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour \n" +
"	from Prices where PriceList_GUID = @SourceListGUID\n" +
"\n" +
"	--Prices vars, fetch from cursor\n" +
"	declare @Price_GUID uniqueidentifier, @Rate1 decimal(18,2), @Rate2 decimal(18,2), @Rate3 decimal(18,2), @Rate4 decimal(18,2), @IsPerHour bit\n" +
"\n" +
"	--Price vars\n" +
"	declare @TreatmentCode_ID int\n" +
"\n" +
"	open c\n" +
"\n" +
"	fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n" +
"\n" +
"	-- Loop through the Prices connected to SourcePriceList\n" +
"	while(@@FETCH_STATUS=0) begin\n" +
"\n" +
"		if(@PercentIncrease = 0) begin\n" +
"		\n" +
"			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n" +
"			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n" +
"		end else\n" +
"		begin\n" +
"			if(@PercentIncrease <> 0) begin\n" +
"			-- increase price in percent\n" +
"				set @Rate1 = ROUND((@Rate1 + (@Rate1 * @PercentIncrease)) / @Rounding, 0) * @Rounding\n" +
"				set @Rate2 = ROUND((@Rate2 + (@Rate2 * @PercentIncrease)) / @Rounding, 0) * @Rounding\n" +
"				set @Rate3 = ROUND((@Rate3 + (@Rate3 * @PercentIncrease)) / @Rounding, 0) * @Rounding\n" +
"				set @Rate4 = ROUND((@Rate4 + (@Rate4 * @PercentIncrease)) / @Rounding, 0) * @Rounding\n" +
"			end\n" +
"			-- insert new prices\n" +
"			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n" +
"			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)	\n" +
"		end\n" +
"		\n" +
"		fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n" +
"		\n" +
"	end\n" +
"	close c\n" +
"	deallocate c\n" +
"\n" +
"end\n" +
"\n" +
"SELECT * FROM PriceList WHERE PriceListGUID = @PriceListGUID\n" +
"\n" +
"RETURN\n" ;
			// Each source Prices row yields one new row under @PriceListGUID with the same
			// Price_GUID and IsPerHour. Both lists therefore refer to the same Price rows. The
			// treatment-code links are keyed on Price_GUID, so the new list uses the links of
			// those shared Price rows and no link rows are added.
			iSP.CommandLine = _commandLine;
			return iSP;
		}

		#endregion SQL SP Methods

        #endregion  Methods
    }
}
