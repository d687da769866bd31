/*
 * Builds the T-SQL text of three stored procedures, each as a CREATE PROCEDURE script stored on a
 * new SP object. Each method clears the shared _commandLine field, appends the script line by
 * line, copies it to sp.CommandLine and returns the SP, so earlier calls do not affect the result.
 * The OpusDB attribute on each method repeats the procedure name and the two version and number
 * pairs passed to the SP constructor. Only SelectRecordTextTables varies its text, through the
 * build held in this.DB.CurrentBuild. The other two scripts are fixed.
 */
using System;
using System.Linq;
using System.Windows.Forms;
#pragma warning disable 1591, 1573

namespace OPUS.DataAccess
{
#pragma warning disable 1591

	internal partial class OpusSP
	{
		/// <summary>
		/// The attribute and the SP constructor below carry the same name and version and number
		/// pairs, so a change to one should be made to the other.
		/// </summary>
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1363, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1426)]
		public SP SelectRecordTextTables1426()
		{
			SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1363, "", OpusAppVer.Opus60, 1426);
			// These three strings are filled per build by the switch and are spliced into the
			// insurance query near the end of the script.
			string insuranceRateType = "";
			string dentalRecordField = "";
			string dentalRecordOrderBy = "";
			// Sweden, Iceland and Finland use the same column list and no ordering, and differ
			// only in the rate table. Norway reads its rate columns and sorts by SortIndex. For
			// None and any unlisted build, all three strings stay empty.
			switch (this.DB.CurrentBuild)
			{
				case OPUS.Main.OpusBuild.InternalSweden:
				case OPUS.Main.OpusBuild.SE:
					insuranceRateType = "InsuranceRatesSe";
										// The trailing ", " is needed because this list is placed
										// directly before the CASE expression that produces
										// Active.
										dentalRecordField = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
										dentalRecordOrderBy = "";
					break;
				case OPUS.Main.OpusBuild.InternalNorway:
				case OPUS.Main.OpusBuild.Norway:
					insuranceRateType = "InsuranceRatesNo";
										dentalRecordField = "InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
										dentalRecordOrderBy = "		ORDER BY InsuranceRatesNo.SortIndex;";
					break;
				case OPUS.Main.OpusBuild.Iceland:
					insuranceRateType = "InsuranceRatesIs";
										dentalRecordField = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
										dentalRecordOrderBy = "";
					break;
				case OPUS.Main.OpusBuild.Finland:
					insuranceRateType = "InsuranceRatesFi";
										dentalRecordField = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
										dentalRecordOrderBy = "";
					break;
					case OPUS.Main.OpusBuild.None:
						break;
					default:
						break;
			}

			// _commandLine is shared across the class, so it must be cleared before appending.
			// Otherwise text from an earlier call would lead this script.
			_commandLine = "";
			// @PriceList_GUID filters the Price and Prices result sets. @InsuranceList_GUID only
			// narrows the insurance join.
			_commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
			_commandLine += "		@PriceList_GUID uniqueidentifier,\n";
			_commandLine += "		@InsuranceList_GUID uniqueidentifier\n";
			_commandLine += "		AS\n";
			// NOCOUNT suppresses row-count messages, so the caller receives only the result sets.
			// These come back in the order written, and a reader that takes them by position
			// depends on that order.
			_commandLine += "		SET NOCOUNT ON \n";
			_commandLine += "\n";
			_commandLine += "		SELECT	TreatmentCodeID,FullName, [Type] \n";
			_commandLine += "		FROM		TreatmentCode;\n";
			_commandLine += "\n";
			_commandLine += "			-- Material\n";
			// The left join keeps a material that has no treatment code link, with a NULL
			// TreatmentCode_ID. A material linked to two codes yields two rows. The five material
			// queries differ only in OpusArticleType and their column aliases.
			_commandLine += "		SELECT	MaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
			_commandLine += "		FROM		MaterialRegister left join \n";
			_commandLine += "				lnkMaterialTreatmentCode on \n";
			_commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "		WHERE	OpusArticleType = 1\n";
			_commandLine += "\n";
			_commandLine += "			-- Liner\n";
			_commandLine += "		SELECT	MaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
			_commandLine += "		FROM		MaterialRegister left join \n";
			_commandLine += "				lnkMaterialTreatmentCode on \n";
			_commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "		WHERE	OpusArticleType = 2\n";
			_commandLine += "\n";
			_commandLine += "			-- Bonding\n";
			_commandLine += "		SELECT	MaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
			_commandLine += "		FROM		MaterialRegister left join \n";
			_commandLine += "				lnkMaterialTreatmentCode on \n";
			_commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "		WHERE	OpusArticleType = 3\n";
			_commandLine += "\n";
			_commandLine += "			-- Etch\n";
			_commandLine += "		SELECT	MaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
			_commandLine += "		FROM		MaterialRegister left join \n";
			_commandLine += "				lnkMaterialTreatmentCode on \n";
			_commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "		WHERE	OpusArticleType = 4\n";
			_commandLine += "\n";
			// Same pattern as the queries above, for OpusArticleType 5 under Cement aliases.
			_commandLine += "		SELECT	MaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
			_commandLine += "		FROM		MaterialRegister left join \n";
			_commandLine += "				lnkMaterialTreatmentCode on \n";
			_commandLine += "				lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "		WHERE	OpusArticleType = 5\n";
			_commandLine += "\n";
			_commandLine += "		SELECT 	TreatmentColourID, ColourName \n";
			_commandLine += "		FROM		TreatmentColour;\n";
			_commandLine += "\n";
			_commandLine += "		SELECT 	MeasurementID, MeasurementName \n";
			_commandLine += "		FROM		Measurement;\n";
			_commandLine += "\n";
			// The outer joins keep a price that has no VAT row, no Prices row or no treatment code
			// link, with NULLs in those columns. A price with two Prices rows or two code links
			// appears once per combination.
			_commandLine += "		SELECT	lnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
			_commandLine += "				VAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
			_commandLine += "				Price.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
			_commandLine += "		FROM		Price LEFT OUTER JOIN \n";
			_commandLine += "				VAT ON \n";
			_commandLine += "				Price.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
			_commandLine += "				Prices ON \n";
			_commandLine += "				Price.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
			_commandLine += "				lnkPriceTreatmentCode ON \n";
			_commandLine += "				lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
			_commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID ; \n";
			_commandLine += "\n";
			// Returns every Prices column for the same price list, separately from the joined
			// rates above.
			_commandLine += "		SELECT * \n";
			_commandLine += "		FROM		Prices\n";
			_commandLine += "		WHERE 	PriceList_GUID = @PriceList_GUID;\n";
			_commandLine += "\n";
			_commandLine += "		SELECT * \n";
			_commandLine += "		FROM		ICD10;\n";
            _commandLine += "\n";
            _commandLine += "		SELECT 	VATID, VatName \n";
			_commandLine += "		FROM		VAT;\n";
			_commandLine += "\n";
			_commandLine += "		SELECT * 	\n";
			_commandLine += "		FROM		lnkPriceTreatmentCode;\n";
			_commandLine += "        	\n";
			// Every Insurance row is returned. Active is 1 when the build's rate table has a row
			// for that insurance in @InsuranceList_GUID, otherwise 0. The list condition sits in
			// the ON clause rather than in WHERE, so insurances without a rate still appear, with
			// Active 0 instead of being dropped.
			_commandLine += "		SELECT	" + dentalRecordField + "\n";
			_commandLine += "				CASE WHEN " + insuranceRateType + ".Insurance_GUID is null THEN 0 ELSE 1 END AS Active " + "\n";
			_commandLine += "		FROM		Insurance left join \n";
			_commandLine += "				" + insuranceRateType + " on " + "\n";
			_commandLine += "				" + insuranceRateType + ".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID" + "\n";
			// Only Norway supplies an ORDER BY here. Other builds leave this line empty.
			_commandLine += dentalRecordOrderBy + "\n";
			_commandLine += "\n";
			// The two price list result sets are split by [Type] 1 and 2 and come last.
			_commandLine += "		SELECT * FROM PriceList WHERE [Type] = 1;\n";
			_commandLine += "\n";
			_commandLine += "		SELECT * FROM PriceList where [Type] = 2;\n";
			_commandLine += "        	\n";
			_commandLine += "		RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// The attribute and the constructor below again repeat the same name and version and
		/// number pairs.
		/// </summary>
		[OpusDB("SelectWorkDayList", 2270, OpusAppVer.Opus60, 1222, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1253)]
		public SP SelectWorkDayList1253()
		{
			SP sp = new SP("SelectWorkDayList", OpusAppVer.Opus60, 1222, "", OpusAppVer.Opus60, 1253);
			_commandLine = "";
            _commandLine += "\n";
            _commandLine += "                 CREATE PROCEDURE dbo.SelectWorkDayList\n";
            // @GetFromDate NULL means no lower date bound, and @NoOfDays 0 means no day limit.
            // @EmployeeID defaults to 0, which still becomes an equality filter. @Resources has no
            // default and must be passed.
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@EmployeeID int = 0,\n";
            _commandLine += "@NoOfDays int = 0,\n";
            _commandLine += "@Resources varchar(500)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	WorkPeriod \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @Select varchar(1000)\n";
            _commandLine += "DECLARE @OrderBy varchar(50)\n";
            _commandLine += "DECLARE @Where varchar(500)\n";
            _commandLine += "DECLARE @SelectWorkDayList nvarchar(1000)\n";
            _commandLine += "DECLARE @ResourceList varchar(501)\n";
            _commandLine += "DECLARE @ResourcePos int\n";
            _commandLine += "\n";
            // Splits the comma-separated @Resources into #Resources. A comma is appended so the
            // last item is terminated. Each pass takes the text before the first comma, trims it,
            // skips empty pieces and casts it to int. For example, '3, 7' becomes '3, 7,' and
            // inserts 3 and 7. Text that is not numeric makes the cast fail.
            _commandLine += "CREATE TABLE #Resources (Resource_ID int)\n";
            _commandLine += "SET @ResourceList = @Resources + ','\n";
            _commandLine += "SET @ResourcePos = CHARINDEX(',', @ResourceList)\n";
            _commandLine += "WHILE (@ResourcePos > 0)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	IF (LTRIM(RTRIM(LEFT(@ResourceList, @ResourcePos - 1))) <> '')\n";
            _commandLine += "		INSERT INTO #Resources (Resource_ID) VALUES (CAST(LTRIM(RTRIM(LEFT(@ResourceList, @ResourcePos - 1))) AS int))\n";
            // Drops the item just read and its comma. A length of 501 covers the longest possible
            // remainder.
            _commandLine += "	SET @ResourceList = SUBSTRING(@ResourceList, @ResourcePos + 1, 501)\n";
            _commandLine += "	SET @ResourcePos = CHARINDEX(',', @ResourceList)\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart '\n";
            // Keeps only the date part, unpadded, at midnight: day 5 of month 3 gives text ending
            // in '-3-5 00:00:00'. With @GetFromDate NULL the concatenation yields NULL, and the
            // date clause below is then skipped.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "\n";
            // @Where starts as the resource condition, or as work periods without a resource when
            // @Resources is empty, as the PrePeriodStart subquery below reads them. Every appended
            // clause starts with AND, so this condition must
            // stay first.
            _commandLine += "if (@Resources <> '')\n";
            _commandLine += "	SET @Where = '  (Resource_ID IN (SELECT Resource_ID FROM #Resources) OR Resource_ID IS NULL ) '\n";
            _commandLine += "else\n";
            _commandLine += "	SET @Where = '  (Resource_ID IS NULL) '\n";
            _commandLine += "\n";
            // Doubled quotes inside the literal produce single quotes, so the date is compared as
            // a quoted string literal.
            _commandLine += "if (not @GetFromDate is null)\n";
            _commandLine += "	SET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "	\n";
            _commandLine += "SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
            _commandLine += "\n";
            // PrePeriodStart is the latest PeriodStart before the from-date for the same employee
            // and resources, which lets callers see the work day just before the requested range.
            // Without a from-date it is NULL.
            _commandLine += "SET @Select = N' SELECT DISTINCT PeriodStart, (SELECT TOP 1 PeriodStart FROM WorkPeriod WHERE   (Resource_ID IN (SELECT Resource_ID FROM #Resources) OR Resource_ID IS NULL )   AND PeriodStart < '  + ISNULL('''' + @FromDateText + '''', 'NULL') + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ' ORDER BY PeriodStart DESC ) AS PrePeriodStart FROM WorkPeriod '\n";
            _commandLine += "\n";
            // With @NoOfDays set, the select gains a derived table WP of the first N days. The
            // string ends in AND so that @Where follows as the outer filter.
            _commandLine += "if(@NoOfDays <> 0)\n";
            _commandLine += "BEGIN\n";
            // CAST to varchar(3) limits @NoOfDays to three characters; a value of 1000 or more
            // cannot be converted and the conversion fails. The derived table picks the first N
            // (OPUSWEEK, DAY) groups that match @Where, in the order of their first PeriodStart.
            _commandLine += "	SET @Select = @Select + N' , (Select TOP  '  + CAST(@NoOfDays as varchar(3)) + ' OPUSWEEK,DAY from WORKPERIOD WHERE ' + @Where\n";
            // WP is joined through the outer WHERE on DAY and OPUSWEEK, so only WorkPeriod rows on
            // those days are kept.
            _commandLine += "	SET @Select = @Select + N' GROUP BY OPUSWEEK,DAY ORDER BY MIN(PeriodStart)) as WP WHERE WP.DAY = WorkPeriod.DAY AND WP.OPUSWEEK = WorkPeriod.OPUSWEEK AND '\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            // Without a day limit, @Where follows a plain WHERE.
            _commandLine += "	SET @Select = @Select + N' WHERE '\n";
            _commandLine += "\n";
            // The final text is select plus filter plus order, in that order, because each piece
            // ends where the next begins.
            _commandLine += "SET @SelectWorkDayList =  @Select + @Where + @OrderBy\n";
            _commandLine += "\n";
            _commandLine += "--print @SelectWorkDayList\n";
            // The dynamic batch runs in a nested scope. #Resources, created by this procedure, is
            // visible there.
            _commandLine += "EXEC sp_executesql @SelectWorkDayList\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		/// <summary>
		/// The attribute matches the name and version and number pairs given to the SP constructor
		/// below.
		/// </summary>
		[OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1234, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1256)]
		public SP SelectGhostBookingDynamic1256()
		{
			SP sp = new SP("SelectGhostBookingDynamic", OpusAppVer.Opus60, 1234, "", OpusAppVer.Opus60, 1256);
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n";
			// A value of 0 for @Business_ID, @Employee_ID or @Patient_ID disables that filter.
			// @OnlyActivePatients 0 disables the active check. The five bit flags each add one
			// optional result set.
			_commandLine += "@Business_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@OnlyActivePatients bit,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Appointments bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@DentalRecord bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	GhostBooking	always \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Despite the name, this is a DateTime holding today at midnight. Style 112 gives the
            // yyyymmdd digits, and the time is appended before conversion. Only the appointments
            // set uses it.
            _commandLine += "DECLARE @FromDateText DateTime\n";
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n";
			// BookingDate is the earliest Status 1 booking of the same customer that starts at or
			// after the current moment, or NULL if there is none. RIGHT('000' + no, 3) pads the
			// employee number to three digits: 7 becomes '007' and 1234 becomes '234'.
			_commandLine += "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID,  (SELECT TOP 1 [Start] FROM Booking WHERE Status = 1 AND Actor_ID = Customer.ActorID AND [Start] >= GetDate() ORDER BY [Start]) AS BookingDate , \n";
            _commandLine += "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n";
            _commandLine += "	RIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n";
            _commandLine += "	RIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n";
            // The filtered ghost bookings are stored in #GHOSTEN. Every optional set restricts to
            // the GhostBookingIDs there, so they match the first result set.
            _commandLine += "	into #GHOSTEN\n";
            _commandLine += "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n";
            _commandLine += "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n";
            _commandLine += "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n";
            _commandLine += "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n";
            _commandLine += "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n";
			_commandLine += "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n";
			// Customer is left joined, but with @OnlyActivePatients = 1 a ghost booking without a
			// matching customer compares NULL with 1 and drops out.
			_commandLine += "	AND( Customer.Active = @OnlyActivePatients OR @OnlyActivePatients = 0)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
            _commandLine += "\n";
            // This set is always returned first. The optional sets follow in a fixed order,
            // Period, Appointments, Treatment, DentalRecord, BookingHistory, and each appears only
            // when its flag is 1. The number and position of result sets therefore depend on the
            // flags.
            _commandLine += "	SELECT * FROM #GHOSTEN\n";
            _commandLine += "if (@Period  = 1)	\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	SELECT \n";
            _commandLine += "  	GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, GhostBooking.TS_Booking\n";
            // Periods are tied to a ghost booking through Period.Booking_ID equal to
            // GhostBookingID.
            _commandLine += "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID\n";
            _commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "if (@Appointments  = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n";
			// Bookings match on Actor_ID, so each ghost booking lists all of its patient's
			// bookings from today's midnight. A patient with two ghost bookings has those bookings
			// listed twice.
			_commandLine += "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n";
			_commandLine += "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n";
			_commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
			_commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND [Start] >= @FromDateText\n";
			_commandLine += "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n";
			_commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "if (@Treatment = 1)	\n";
            _commandLine += "BEGIN\n";
            // When Treatment.Name is empty, Name falls back to the first 20 characters of Text, or
            // to spaces when Text is NULL. The inner joins drop treatments that lack a code, an
            // item code or an item code group.
            _commandLine += "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n";
            _commandLine += "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "	LEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "END\n";
			_commandLine += "	\n";
			_commandLine += "if (@DentalRecord = 1)	\n";
			_commandLine += "BEGIN\n";
            // The inner join to Journal keeps only links whose DentalRecord_ID matches a Journal
            // ID, and renames its columns for the caller.
            _commandLine += "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "	FROM lnkBookingTreatment \n";
            _commandLine += "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "	INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
            _commandLine += "\n";
            _commandLine += "END\n";
			_commandLine += "\n";
			_commandLine += "	\n";
			_commandLine += "if (@BookingHistory = 1)	\n";
			_commandLine += "BEGIN\n";
			_commandLine += "	SELECT  GhostBooking.GhostBookingID, BookingHistory.*\n";
			_commandLine += "	FROM BookingHistory \n";
            // History rows are matched through the ghost booking's OriginalBooking_ID. The IN
            // filter on #GHOSTEN removes history rows that have no ghost booking, despite the left
            // join.
            _commandLine += "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n";
            _commandLine += "	LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n";
            _commandLine += "	WHERE GhostBookingID IN (Select GhostBookingID from #GHOSTEN)\n";
			_commandLine += "	AND Type IN (3, 4, 5)\n";
			_commandLine += "	ORDER BY GhostBookingID\n";
			_commandLine += "	\n";
			_commandLine += "END\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
