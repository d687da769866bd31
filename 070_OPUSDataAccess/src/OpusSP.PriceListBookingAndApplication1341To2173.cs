/*
 * Each method builds the T-SQL text of one version of a stored procedure as a string and returns
 * it inside an SP object. The text goes into the shared _commandLine field, which each method
 * first resets to empty and then copies into sp.CommandLine. The numbers in each OpusDB attribute
 * are repeated in the SP constructor and give a starting and ending version for the script. For
 * SelectApplication the versions chain from 0 to 1564, then 1564 to 1582, then 1582 to 2173, each
 * starting where the previous one ended.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{  


		/// <summary>
		/// Builds the first CreateNewPriceList script, running from version 0 to 1345. It creates a
		/// price list and can fill it from an existing list, scaling every rate by a percentage.
		/// </summary>
		[OpusDB("CreateNewPriceList", 1761, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1345)]
		public SP CreateNewPriceList1345()
		{
			SP sp = new SP("CreateNewPriceList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1345);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[CreateNewPriceList]\n";
			_commandLine += "	(\n";
			_commandLine += "		@PriceListGUID uniqueidentifier,\n";
			_commandLine += "		@Name varchar(100),\n";
			_commandLine += "		@StartDate smalldatetime,\n";
			_commandLine += "		@SourceListGUID uniqueidentifier,\n";
			_commandLine += "		@PercentIncrease float\n";
			_commandLine += "	)\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "-- Create the new PriceList first:\n";
			// The new list is always inserted with Active 0 and Type 1, whether or not prices are
			// copied into it.
			_commandLine += "insert into PriceList(PriceListGUID, Name, StartDate, Active, Type) values(@PriceListGUID,@Name, @StartDate, 0, 1);\n";
			_commandLine += "\n";
			// With a NULL @SourceListGUID only the empty list row is created, and no prices are
			// copied.
			_commandLine += "if(@SourceListGUID is not NULL) begin\n";
			_commandLine += "\n";
			_commandLine += "	-- Cursor for Prices\n";
			_commandLine += "	declare c cursor forward_only\n";
			_commandLine += "	for select Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour \n";
			_commandLine += "	from Prices where PriceList_GUID = @SourceListGUID\n";
			_commandLine += "\n";
			_commandLine += "	--Prices vars, fetch from cursor\n";
			_commandLine += "	declare @Price_GUID uniqueidentifier, @Rate1 decimal, @Rate2 decimal, @Rate3 decimal, @Rate4 decimal, @IsPerHour bit\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	--Price vars\n";
			_commandLine += "	--declare @Business_ID int, @Enterprise_ID int, @VAT_ID int, @PriceGroup_ID int, @ValidSurfaces tinyint, @ValidQuantities tinyint, @PriceName varchar(20), @PriceCode varchar(10), @Description varchar(200)\n";
			_commandLine += "	declare @TreatmentCode_ID int\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	open c\n";
			_commandLine += "\n";
			// This first fetch sets @@FETCH_STATUS for the while test, so a source list with no
			// prices skips the loop entirely.
			_commandLine += "	fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n";
			_commandLine += "\n";
			_commandLine += "	-- Loop through the Prices connected to SourcePriceList\n";
			_commandLine += "	while(@@FETCH_STATUS=0) begin\n";
			_commandLine += "	--	Print CAST(@Price_GUID as varchar) + ' ' + CAST(@Rate1 as varchar) + ' ' + CAST(@Rate2 as varchar) + ' ' + CAST(@Rate3 as varchar) + ' ' + CAST(@Rate4 as varchar) + ' ' + CAST(@IsPerHour as varchar)\n";
			_commandLine += "		\n";
			// A zero percentage copies each rate unchanged.
			_commandLine += "		if(@PercentIncrease = 0) begin\n";
			_commandLine += "		\n";
			// Each copied row keeps its source Price_GUID, so the new row differs from its source
			// only in PriceList_GUID and, when scaled, in its rates.
			_commandLine += "			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
			_commandLine += "			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n";
			_commandLine += "		end else\n";
			_commandLine += "		begin\n";
			_commandLine += "			if(@PercentIncrease <> 0) begin\n";
			_commandLine += "			-- increase price in percent\n";
			// Each rate rises by the given percent of itself. For example, Rate1 200 with
			// @PercentIncrease 10 gives 200 + (200*10)/100 = 220, and a negative value such as -5
			// lowers it to 190.
			_commandLine += "				set @Rate1 = @Rate1 + ((@Rate1 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate2 = @Rate2 + ((@Rate2 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate3 = @Rate3 + ((@Rate3 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate4 = @Rate4 + ((@Rate4 * @PercentIncrease) / 100)\n";
			_commandLine += "			end\n";
			_commandLine += "			-- insert new prices\n";
			_commandLine += "			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
			_commandLine += "			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)	\n";
			_commandLine += "		end\n";
			_commandLine += "		\n";
			_commandLine += "		\n";
			// The fetch at the end of the loop body moves to the next source price, and a nonzero
			// @@FETCH_STATUS ends the loop.
			_commandLine += "		fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n";
			_commandLine += "		\n";
			_commandLine += "	end\n";
			// The cursor is closed and deallocated inside the NULL check because it is only
			// declared in that branch.
			_commandLine += "	close c\n";
			_commandLine += "	deallocate c\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Replaces the 1345 script, running from version 1345 to 1347, with the same body plus a
		/// final query that returns the new price list row.
		/// </summary>
		[OpusDB("CreateNewPriceList", 1761, OpusAppVer.Opus60, 1345, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1347)]
		public SP CreateNewPriceList1347()
		{
			SP sp = new SP("CreateNewPriceList", OpusAppVer.Opus60, 1345, "", OpusAppVer.Opus60, 1347);
			_commandLine = "";
			_commandLine += "  CREATE PROCEDURE [dbo].[CreateNewPriceList]\n";
			_commandLine += "	(\n";
			_commandLine += "		@PriceListGUID uniqueidentifier,\n";
			_commandLine += "		@Name varchar(100),\n";
			_commandLine += "		@StartDate smalldatetime,\n";
			_commandLine += "		@SourceListGUID uniqueidentifier,\n";
			_commandLine += "		@PercentIncrease float\n";
			_commandLine += "	)\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "-- Create the new PriceList first:\n";
			_commandLine += "insert into PriceList(PriceListGUID, Name, StartDate, Active, Type) values(@PriceListGUID,@Name, @StartDate, 0, 1);\n";
			_commandLine += "\n";
			_commandLine += "if(@SourceListGUID is not NULL) begin\n";
			_commandLine += "\n";
			_commandLine += "	-- Cursor for Prices\n";
			_commandLine += "	declare c cursor forward_only\n";
			_commandLine += "	for select Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour \n";
			_commandLine += "	from Prices where PriceList_GUID = @SourceListGUID\n";
			_commandLine += "\n";
			_commandLine += "	--Prices vars, fetch from cursor\n";
			_commandLine += "	declare @Price_GUID uniqueidentifier, @Rate1 decimal, @Rate2 decimal, @Rate3 decimal, @Rate4 decimal, @IsPerHour bit\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	--Price vars\n";
			_commandLine += "	--declare @Business_ID int, @Enterprise_ID int, @VAT_ID int, @PriceGroup_ID int, @ValidSurfaces tinyint, @ValidQuantities tinyint, @PriceName varchar(20), @PriceCode varchar(10), @Description varchar(200)\n";
			_commandLine += "	declare @TreatmentCode_ID int\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "	open c\n";
			_commandLine += "\n";
			_commandLine += "	fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n";
			_commandLine += "\n";
			_commandLine += "	-- Loop through the Prices connected to SourcePriceList\n";
			_commandLine += "	while(@@FETCH_STATUS=0) begin\n";
			_commandLine += "	--	Print CAST(@Price_GUID as varchar) + ' ' + CAST(@Rate1 as varchar) + ' ' + CAST(@Rate2 as varchar) + ' ' + CAST(@Rate3 as varchar) + ' ' + CAST(@Rate4 as varchar) + ' ' + CAST(@IsPerHour as varchar)\n";
			_commandLine += "		\n";
			_commandLine += "		if(@PercentIncrease = 0) begin\n";
			_commandLine += "		\n";
			_commandLine += "			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
			_commandLine += "			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n";
			_commandLine += "		end else\n";
			_commandLine += "		begin\n";
			_commandLine += "			if(@PercentIncrease <> 0) begin\n";
			_commandLine += "			-- increase price in percent\n";
			_commandLine += "				set @Rate1 = @Rate1 + ((@Rate1 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate2 = @Rate2 + ((@Rate2 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate3 = @Rate3 + ((@Rate3 * @PercentIncrease) / 100)\n";
			_commandLine += "				set @Rate4 = @Rate4 + ((@Rate4 * @PercentIncrease) / 100)\n";
			_commandLine += "			end\n";
			_commandLine += "			-- insert new prices\n";
			_commandLine += "			insert into Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
			_commandLine += "			values(@PriceListGUID, @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)	\n";
			_commandLine += "		end\n";
			_commandLine += "		\n";
			_commandLine += "		\n";
			_commandLine += "		fetch c into @Price_GUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour\n";
			_commandLine += "		\n";
			_commandLine += "	end\n";
			_commandLine += "	close c\n";
			_commandLine += "	deallocate c\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			// Runs after the copy block in both branches, so callers get the inserted PriceList
			// row even when no source list was given.
			_commandLine += "SELECT * FROM PriceList WHERE PriceListGUID = @PriceListGUID\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Builds SelectBookingByID for versions 1199 to 1341. It returns the booking row with two
		/// computed columns added.
		/// </summary>
		[OpusDB("SelectBookingByID", 1770, OpusAppVer.Opus60, 1199, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1341)]
		public SP SelectBookingByID1341()
		{
			SP sp = new SP("SelectBookingByID", OpusAppVer.Opus60, 1199, "", OpusAppVer.Opus60, 1341);
			_commandLine = "";
			_commandLine += "\n";
			_commandLine += "           	CREATE PROCEDURE dbo.SelectBookingByID \n";
			_commandLine += "@BookingID int\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table 	Booking \n";
			_commandLine += "*/ \n";
			// NOCOUNT suppresses the row-count messages, so the caller receives only the result
			// set.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			_commandLine += "\n";
			// BookingHistoryType is the Type of the newest BookingHistory row, by Date, whose
			// NewBooking_ID is this booking, or NULL if there is none. Journal counts Journal rows
			// with Status 'U', a Kode outside the listed five, and PID equal to the booking's
			// Actor_ID. The bounds are built as strings from the year, month and day parts of
			// Start and End, so the range covers whole days, from the start of Start's day to
			// 23:59:59 on End's day.
			_commandLine += "	SELECT *,  (SELECT TOP 1 Type FROM BookingHistory WHERE NewBooking_ID = bookingID ORDER BY Date DESC) AS BookingHistoryType, (Select Count(*) From Journal Where Status = 'U' AND Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= Booking.Actor_ID AND Dato BETWEEN CAST(DatePart(yyyy, Start) as varchar(4)) + '-' + CAST(DatePart(m, Start) as varchar(4)) +  '-' + CAST(DatePart(d, Start) as varchar(4)) + ' 00:00:00' AND CAST(DatePart(yyyy, [End]) as varchar(4)) + '-' + CAST(DatePart(m, [End]) as varchar(4)) +  '-' + CAST(DatePart(d, [End]) as varchar(4)) + ' 23:59:59')  AS Journal \n";
			_commandLine += "	FROM Booking \n";
			_commandLine += "	WHERE BookingID = @BookingID \n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Builds DeleteBooking for versions 0 to 1341. It removes a booking and its history links,
		/// but only if the caller's timestamp still matches.
		/// </summary>
		[OpusDB("DeleteBooking", 1830, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1341)]
		public SP DeleteBooking1341()
		{
			SP sp = new SP("DeleteBooking", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1341);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteBooking\n";
			_commandLine += "(\n";
			_commandLine += "	@BookingID int,\n";
			_commandLine += "	@TS_Booking timestamp\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			// The transaction and the locks below cover the check, the history changes and both
			// deletes as one unit.
			_commandLine += "BEGIN TRAN\n";
			// UPDLOCK with HOLDLOCK keeps the base row locked until commit, so no other
			// transaction can change it between this check and the final delete. A missing row or
			// a changed timestamp rolls back and returns with nothing deleted.
			_commandLine += "if not exists(select BaseBookingID from BaseBookingObject with (updlock, holdlock) where BaseBookingID = @BookingID And TS_Booking = @TS_Booking)\n";
			_commandLine += "begin\n";
			_commandLine += "	ROLLBACK TRAN\n";
			_commandLine += "	RETURN\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "--Kontrollera om äldre bookinghistory finns \n";
			_commandLine += "--(alltid föregående bookinghistory som tas bort [NewBooking_ID = @BookingID]\n";
			_commandLine += "-- Om det inte finns så ta en nyare om det finns någon alls [OldBooking_ID = @BookingID])\n";
			// History rows link an old booking to a new one. If some row has this booking as its
			// new side, that row goes. Any later row that has this booking as its old side is
			// first pointed at the older booking, so the chain stays connected. For example, rows
			// A→B and B→C become A→C when B is deleted.
			_commandLine += "if exists(select BookingHistoryID from BookingHistory where NewBooking_ID = @BookingID)\n";
			_commandLine += "begin\n";
			_commandLine += "	--om nyare bookinghistory finns [OldBooking_ID = @BookingID]\n";
			_commandLine += "	--ändra referens till en äldre Booking\n";
			_commandLine += "	if exists(select BookingHistoryID from BookingHistory where OldBooking_ID = @BookingID)\n";
			_commandLine += "	begin\n";
			_commandLine += "		--Flytta OldBooking_ID från äldre BookingHistory till nyare BookingHistory innan den äldre tas bort\n";
			// The subquery has to return a single value. SQL Server raises an error if more than
			// one history row has NewBooking_ID equal to @BookingID.
			_commandLine += "		update BookingHistory set OldBooking_ID = (SELECT OldBooking_ID FROM BookingHistory WHERE NewBooking_ID = @BookingID) where OldBooking_ID = @BookingID\n";
			_commandLine += "	end\n";
			_commandLine += "	DELETE BookingHistory WHERE NewBooking_ID = @BookingID\n";
			_commandLine += "end\n";
			// Only reached when no row has this booking as its new side. Any rows that start from
			// it are removed, because there is no older booking to relink them to.
			_commandLine += "else if exists(select BookingHistoryID from BookingHistory where OldBooking_ID = @BookingID)\n";
			_commandLine += "begin \n";
			_commandLine += "	--Vi har redan kontrollerat att en nyare bookinghistory inte finns genom den första if frågan annars hade vi inte hamnat i else if villkoret...\n";
			_commandLine += "	DELETE BookingHistory WHERE OldBooking_ID = @BookingID\n";
			_commandLine += "end\n";
			_commandLine += "--else inga bookinghistory finns för denna bokning... \n";
			_commandLine += "\n";
			// BookingObject rows are deleted before the BaseBookingObject row with the same ID.
			_commandLine += "DELETE FROM BookingObject\n";
			_commandLine += "WHERE BookingID = @BookingID\n";
			_commandLine += "\n";
			_commandLine += "DELETE FROM BaseBookingObject\n";
			// The base row is deleted only when @TS_Booking equals its stored timestamp. If
			// another change has altered the row, the check after BEGIN TRAN has already rolled
			// back and left, so nothing is deleted.
			_commandLine += "WHERE BaseBookingID = @BookingID And TS_Booking = @TS_Booking\n";
			_commandLine += "\n";
			_commandLine += "COMMIT TRAN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectNewCustomerNo", 135, OpusAppVer.Opus60, 1282, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1346)]
		public SP SelectNewCustomerNo1346()
		{
			SP sp = new SP("SelectNewCustomerNo", OpusAppVer.Opus60, 1282, "", OpusAppVer.Opus60, 1346);
			_commandLine = "";
			_commandLine += "			 CREATE PROCEDURE dbo.SelectNewCustomerNo\n";
			// The search loop runs only while @CustomerNo is 0 or NULL, so a caller passing any
			// other value gets it back unchanged.
			_commandLine += "@CustomerNo int out,\n";
			_commandLine += "@ActorType int,\n";
			_commandLine += "@Employee_ID int\n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "CustomerNo\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			_commandLine += "DECLARE @Max int\n";
			_commandLine += "DECLARE @Min int\n";
			_commandLine += "DECLARE @Employee_cursor CURSOR\n";
			_commandLine += "DECLARE @Patient_cursor CURSOR\n";
			_commandLine += "DECLARE @StartNo int\n";
			_commandLine += "DECLARE @Correct int\n";
			_commandLine += "DECLARE @Match bit\n";
			_commandLine += "DECLARE @LastNo int\n";
			_commandLine += "DECLARE @UseEmployee_ID int\n";
			_commandLine += "DECLARE @NoLimits bit\n";
			_commandLine += "DECLARE @Loop bit\n";
			_commandLine += "DECLARE @Passes int\n";
			_commandLine += "DECLARE @CustomerExist int\n";
			_commandLine += "DECLARE @OrderNumber int\n";
			_commandLine += "\n";
			// Actor types 1 and 2 search positive numbers, with a range that may come from a
			// NumberHolder row of Type 1. All other types use a fixed negative window.
			_commandLine += "if(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "begin\n";
			_commandLine += "	SET @Max = 1000\n";
			_commandLine += "	SET @Min = 1\n";
			_commandLine += "	\n";
			_commandLine += "	SET @Correct = 1\n";
			_commandLine += "\n";
			_commandLine += "	SET @NoLimits = 0\n";
			_commandLine += "	SET @Match = 0\n";
			// The loop continues while @Passes is at least 0, so it runs at most one more time
			// than there are Type 1 NumberHolder rows.
			_commandLine += "	SET @Passes = (SELECT COUNT(*) FROM NumberHolder WHERE Type = 1)\n";
			_commandLine += "	WHILE (@Match = 0 AND @NoLimits = 0 AND @Passes >= 0)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Passes = @Passes - 1\n";
			_commandLine += "		SET @Employee_cursor = CURSOR LOCAL SCROLL FOR\n";
			// Looks up the holder row for the current @Employee_ID. A NULL UseEmployee_ID, or one
			// equal to @Employee_ID, makes that row's range the one to use.
			_commandLine += "		SELECT LastNo, MinNo, MaxNo, UseEmployee_ID FROM NumberHolder WHERE Type = 1 AND Employee_ID = @Employee_ID\n";
			_commandLine += "		OPEN @Employee_cursor\n";
			_commandLine += "		FETCH NEXT FROM @Employee_cursor INTO @LastNo, @Min, @Max, @UseEmployee_ID\n";
			// When no row is found the FETCH leaves the variables as they were. @Min, @Max and
			// @LastNo keep their earlier values, and @NoLimits ends the loop.
			_commandLine += "		if(@@FETCH_STATUS <> 0)\n";
			_commandLine += "			SET @NoLimits = 1\n";
			_commandLine += "		else\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			if(@UseEmployee_ID IS NULL)\n";
			_commandLine += "				SET @Match = 1\n";
			_commandLine += "			else\n";
			_commandLine += "			BEGIN\n";
			_commandLine += "				if(@UseEmployee_ID = @Employee_ID)\n";
			_commandLine += "					SET @Match = 1\n";
			_commandLine += "				else\n";
			// The lookup repeats for the employee named in UseEmployee_ID. Two holders that point
			// at each other end this loop after as many passes as there are rows.
			_commandLine += "					SET @Employee_ID = @UseEmployee_ID\n";
			_commandLine += "			END\n";
			_commandLine += "		END\n";
			_commandLine += "	\n";
			_commandLine += "		CLOSE @Employee_cursor\n";
			_commandLine += "		DEALLOCATE @Employee_cursor\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			// A holder with no MinNo or MaxNo falls back to 1, or to Min+1000, and lets the window
			// slide.
			_commandLine += "	if(@Min IS NULL)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Min = 1\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "	if(@Max IS NULL)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Max = @Min + 1000\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			// If no holder matched, the default window of 1 to 1000 is used and is allowed to
			// slide.
			_commandLine += "	if(@Match = 0)\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Max = 1000\n";
			_commandLine += "		SET @Min = 1\n";
			_commandLine += "		SET @NoLimits = 1\n";
			_commandLine += "	END\n";
			_commandLine += "	SET @StartNo = @Min\n";
			_commandLine += "END\n";
			_commandLine += "else\n";
			_commandLine += "begin\n";
			// Other actor types search -1000 to -1. @Correct of -1 turns "minus one" into "plus
			// one", so neighbours are taken in the negative direction.
			_commandLine += "	SET @Max = -1\n";
			_commandLine += "	SET @Min = -1000\n";
			_commandLine += "	SET @StartNo = -2\n";
			_commandLine += "	SET @Correct = -1\n";
			_commandLine += "	SET @Match = 0\n";
			_commandLine += "	SET @NoLimits = 1\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "	SET @Loop = 1\n";
			_commandLine += "	WHILE (@Loop = 1 AND (@CustomerNo = 0 OR @CustomerNo IS NULL))\n";
			_commandLine += "	BEGIN\n";
			_commandLine += "		SET @Patient_cursor = CURSOR LOCAL SCROLL FOR\n";
			// The candidates are the numbers one step either side of each existing CustomerNo,
			// kept only if they are free and inside @Min..@Max. A NULL CustomerNo counts as
			// @StartNo. A final row with NULL and OrderNumber @Max+1 always sorts last. For
			// example, with 1..1000 and existing 1, 2 and 3, the free candidates are 4 and any
			// other gaps, and the lowest of them comes first.
			_commandLine += "			SELECT  ISNULL(CustomerNo, @StartNo) - @Correct AS NewNumber, (SELECT TOP 1 actorid from patientActor) as customerExist, ISNULL(CustomerNo, @StartNo) - @Correct AS OrderNumber\n";
			_commandLine += "			FROM CustomerActor\n";
			_commandLine += "			WHERE ISNULL(CustomerNo, @StartNo) - @Correct\n";
			_commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "			AND ISNULL(CustomerNo, @StartNo) - @Correct BETWEEN @Min AND @Max\n";
			_commandLine += "			UNION\n";
			_commandLine += "			SELECT  ISNULL(CustomerNo, @StartNo) + @Correct as NewNumber, (SELECT TOP 1 actorid from patientActor) as customerExist, ISNULL(CustomerNo, @StartNo) + @Correct as OrderNumber\n";
			_commandLine += "			FROM CustomerActor\n";
			_commandLine += "			WHERE ISNULL(CustomerNo, @StartNo) + @Correct\n";
			_commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
			_commandLine += "			AND ISNULL(CustomerNo, @StartNo) + @Correct BETWEEN @Min AND @Max\n";
			_commandLine += "			UNION \n";
			_commandLine += "			SELECT NULL AS NewNumber, (SELECT TOP 1 actorid from patientActor) as customerExist, @Max + 1 as OrderNumber\n";
			_commandLine += "			ORDER BY OrderNumber\n";
			_commandLine += "	\n";
			_commandLine += "\n";
			_commandLine += "		OPEN @Patient_cursor\n";
			_commandLine += "		--Get the first one in the sorted list\n";
			// Because of the final NULL row the cursor has at least one row, so the first fetch
			// returns either the lowest free neighbour or that NULL row.
			_commandLine += "		FETCH NEXT FROM @Patient_cursor INTO @CustomerNo, @CustomerExist, @OrderNumber\n";
			_commandLine += "		if(@@FETCH_STATUS <> 0)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			--if(@NoLimits = 0)\n";
			_commandLine += "			--	SET @Loop = 0\n";
			_commandLine += "			--else\n";
			_commandLine += "			if(@CustomerExist IS NULL AND @CustomerNo IS NULL)\n";
			_commandLine += "				SET @CustomerNo = @Min\n";
			_commandLine += "\n";
			_commandLine += "			SET @Loop = 0		\n";
			_commandLine += "		END\n";
			_commandLine += "		else\n";
			_commandLine += "		BEGIN\n";
			// An empty patientActor with no candidate number takes the lowest number of the
			// window.
			_commandLine += "			if(@CustomerExist IS NULL AND @CustomerNo IS NULL)\n";
			_commandLine += "			BEGIN\n";
			_commandLine += "				SET @CustomerNo = @Min\n";
			_commandLine += "				\n";
			_commandLine += "			END\n";
			// A fixed window ends the search after this pass. A sliding window also stops when it
			// holds no existing numbers. Otherwise @Loop stays 1 and the window moves.
			_commandLine += "			else if(@NoLimits = 0 OR NOT EXISTS(SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min AND @Max))\n";
			_commandLine += "				SET @Loop = 0\n";
			_commandLine += "			\n";
			_commandLine += "		END\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			_commandLine += "		CLOSE @Patient_cursor\n";
			_commandLine += "		DEALLOCATE @Patient_cursor\n";
			_commandLine += "\n";
			// A sliding window moves by 1000, with the old @Max as the new @Min. Types 1 and 2
			// move up, for example from 1..1000 to 1000..2000, and other types move down.
			_commandLine += "		if(@NoLimits = 1)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			SET @Min = @Max	\n";
			_commandLine += "			if(@ActorType = 1 or @ActorType = 2)\n";
			_commandLine += "			begin SET @Max = @Max + 1000 end\n";
			_commandLine += "			else\n";
			_commandLine += "			begin SET @Max = @Max - 1000 end\n";
			_commandLine += "		END\n";
			// Only a fixed window reaches this point. @Loop is already 0 there, so after the error
			// the WHILE ends with no number assigned.
			_commandLine += "		else if(@CustomerNo = 0 OR @CustomerNo IS NULL)\n";
			_commandLine += "		BEGIN\n";
			_commandLine += "			RAISERROR ('All available patients number are used for this provider', 18, 1)\n";
			_commandLine += "		END\n";
			_commandLine += "		\n";
			_commandLine += "				\n";
			_commandLine += "	END\n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Builds SelectApplication for versions 1564 to 1582. It adds LicenseCode, LicenseRegDate
		/// and LicenseModDate to the column list of the 1564 script.
		/// </summary>
		[OpusDB("SelectApplication", 1490, OpusAppVer.Opus62, 1564, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1582)]
		public SP SelectApplication1582()
		{
			SP sp = new SP("SelectApplication", OpusAppVer.Opus62, 1564, "", OpusAppVer.Opus62, 1582);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectApplication] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[ApplicationID],\n";
			_commandLine += "	[LicenseProfile],\n";
			_commandLine += "	[LicenseKey], \n";
			_commandLine += "	[LicenseCode], \n";
			_commandLine += "	[LicenseRegDate], \n";
			_commandLine += "	[LicenseModDate], \n";
			_commandLine += "	[DBLanguage], \n";
			_commandLine += "	[DBTest], \n";
			_commandLine += "	[LoginSystem], \n";
			_commandLine += "	[MessengerServerIP], \n";
			_commandLine += "	[MessengerServerPort], \n";
			_commandLine += "	[TestSystem] \n";
			_commandLine += "FROM [Application]\n";
			// Only the Application row with ApplicationID 1 is read, so the result has at most one
			// row.
			_commandLine += "WHERE [ApplicationID] = 1\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// First SelectApplication script, from version 0 to 1564, with nine columns of the single
		/// Application row.
		/// </summary>
		[OpusDB("SelectApplication", 1490, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1564)]
		public SP SelectApplication1564()
		{
			SP sp = new SP("SelectApplication", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1564);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectApplication] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[ApplicationID],\n";
			_commandLine += "	[LicenseProfile],\n";
			_commandLine += "	[LicenseKey], \n";
			_commandLine += "	[DBLanguage], \n";
			_commandLine += "	[DBTest], \n";
			_commandLine += "	[LoginSystem], \n";
			_commandLine += "	[MessengerServerIP], \n";
			_commandLine += "	[MessengerServerPort], \n";
			_commandLine += "	[TestSystem] \n";
			_commandLine += "FROM [Application]\n";
			_commandLine += "WHERE [ApplicationID] = 1\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// Follows the 1582 script and runs up to 2173 under Opus71. It returns the same nine
		/// columns as the 1564 script, without the three license date and code columns.
		/// </summary>
		[OpusDB("SelectApplication", 1490, OpusAppVer.Opus62, 1582, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2173)]
		public SP SelectApplication2173()
		{
			SP sp = new SP("SelectApplication", OpusAppVer.Opus62, 1582, "", OpusAppVer.Opus71, 2173);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.[SelectApplication] \n";
			_commandLine += "AS\n";
			_commandLine += "\n";
			_commandLine += "SELECT\n";
			_commandLine += "	[ApplicationID],\n";
			_commandLine += "	[LicenseProfile],\n";
			_commandLine += "	[LicenseKey], \n";
			_commandLine += "	[DBLanguage], \n";
			_commandLine += "	[DBTest], \n";
			_commandLine += "	[LoginSystem], \n";
			_commandLine += "	[MessengerServerIP], \n";
			_commandLine += "	[MessengerServerPort], \n";
			_commandLine += "	[TestSystem] \n";
			_commandLine += "FROM [Application]\n";
			_commandLine += "WHERE [ApplicationID] = 1\n";
			sp.CommandLine = _commandLine;
			return sp;
		}



	}
}
