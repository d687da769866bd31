/*
 * Builds the T-SQL text of CREATE PROCEDURE scripts and wraps each one in an SP object. The
 * scripts are two booking readers that return booking rows followed by related tables picked by
 * bit flags, a parameterless reader of scheduler treatment prices, and two scripts for the journal
 * insert procedure. Every method follows the same path: construct an SP with the name and version
 * values repeated from its OpusDB attribute, clear the shared _commandLine field, append the
 * script line by line, copy the text into sp.CommandLine and return sp. Since each builder empties
 * and refills the shared _commandLine field, two builds overlapping on one instance would mix
 * their text.
 */
namespace OPUS.DataAccess
{
    using System;
    using System.Data.Sql;
    using System.Data.SqlClient;
    using System.Data.SqlTypes;
    using Microsoft.SqlServer.Management.Common;
    using Microsoft.SqlServer.Management.Smo;
    using OPUS.Main;
    internal partial class OpusSP
    {
        /// <summary>
        /// Produces the script for a booking search filtered by comma-separated resource and
        /// employee ID lists and an optional date range. The procedure builds one WHERE text and
        /// calls SelectBookingList for the booking rows. Then, for each flag set to 1, it joins a
        /// SELECT onto that same WHERE text and runs it through sp_executesql, so every related
        /// table is cut by identical conditions. The order of the EXEC statements fixes the order
        /// of result sets a reader sees: SelectBookingList output first, then Period, Resource,
        /// Employee, Patient, User, the two treatment sets, history and SMS, for the flags that are
        /// set.
        /// </summary>
        [OpusDB("SelectBookingDynamic", 1800, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1146)]
        public SP SelectBookingDynamic1146()
        {
            SP sp = new SP("SelectBookingDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1146);
            // Clearing the field matters. Without it, the text of the script built last would
            // precede CREATE PROCEDURE, and CREATE PROCEDURE must be the first statement in its
            // batch.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingDynamic\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0,\n";
            _commandLine += "@User bit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            _commandLine += "@SMS bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null, \n";
            // The two ID lists have no defaults, so every call must supply both. An empty string
            // is accepted and changes which WHERE text is chosen below.
            _commandLine += "@EmployeeID varchar(500), \n";
            _commandLine += "@Resources varchar(500),\n";
            // @SearchCriteria picks how the lists combine: 1 requires both a resource match and an
            // employee match, and any other value accepts either.
            _commandLine += "@SearchCriteria tinyint = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking\t\talways \n";
            _commandLine += "Table\tPeriod\t\toptional\n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table \tEmployee\toptional\n";
            _commandLine += "Table \tPatient\toptional\n";
            _commandLine += "Table\tUser\t\toptional\n";
            _commandLine += "Table\tTreatment\toptional\n";
            _commandLine += "Table\tSMS\toptional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            // @Select is varchar(3000) and @SelectBooking is nvarchar(3000). A SET that assigns
            // longer text truncates it without error, so added columns or joins must keep each
            // SELECT plus @Where inside that length. The nvarchar type is needed because
            // sp_executesql only accepts Unicode statement text.
            _commandLine += "DECLARE @Select varchar(3000)\n";
            _commandLine += "DECLARE @SelectBooking nvarchar(3000)\n";
            _commandLine += "DECLARE @Params nvarchar(100)\n";
            _commandLine += "DECLARE @ResourceMatch varchar(200)\n";
            _commandLine += "DECLARE @EmployeeMatch varchar(200)\n";
            _commandLine += "\n";
            // The lists reach the dynamic statements as declared parameters of sp_executesql, not
            // as spliced text, so their contents never become part of the SQL that is parsed.
            _commandLine += "SET @Params = N'@Resources varchar(500), @EmployeeID varchar(500)'\n";
            // Each doubled quote inside the literal yields one quote, so the stored condition
            // reads CHARINDEX(',' + CAST(Resource_ID AS varchar(12)) + ',', ',' +
            // REPLACE(@Resources, ' ', '') + ',') > 0. Spaces are stripped and both sides are
            // wrapped in commas, so only whole IDs match. With @Resources '3, 17', ID 17 becomes
            // ',17,' and is found in ',3,17,'. ID 1 becomes ',1,' and is not found, even though
            // '1' occurs inside '17'.
            _commandLine += "SET @ResourceMatch = 'CHARINDEX('','' + CAST(Resource_ID AS varchar(12)) + '','', '','' + REPLACE(@Resources, '' '', '''') + '','') > 0'\n";
            // Applies the same whole-ID test to the booking's responsible employee. The column is
            // qualified with Booking, so each dynamic SELECT must expose the booking table under
            // that name.
            _commandLine += "SET @EmployeeMatch = 'CHARINDEX('','' + CAST(Booking.RespEmployee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0'\n";
            _commandLine += "\n";
            // Turns the start date into year-month-day text, with month and day unpadded and the
            // time forced to 00:00:00, so the filter starts at the beginning of the day whatever
            // time part @GetFromDate carries. A null date makes this text null, but the text is
            // only used when the date is present.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            // The end date gets 23:59:59, so bookings starting later on that last day still fall
            // inside the range.
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            // With criteria 1 both lists must match, so an empty list in either parameter matches
            // nothing. For example, ',' + '' + ',' is ',,', which contains no ',<id>,'.
            _commandLine += "if(@SearchCriteria = 1)\n";
            _commandLine += "begin\n";
            _commandLine += "\tSET @Where = ' WHERE (' + @ResourceMatch + ' AND (' + @EmployeeMatch + '))'\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "begin\n";
            // When @Resources is null, the <> test is not true, so a null list takes the same path
            // as an empty one.
            _commandLine += "\tif (@Resources <> '')\n";
            _commandLine += "\t\tSET @Where = ' WHERE (' + @ResourceMatch + ' OR (' + @EmployeeMatch + '))'\n";
            _commandLine += "\telse\n";
            // Without a resource list, every booking that has any resource passes, plus bookings
            // whose responsible employee is listed.
            _commandLine += "\t\tSET @Where = ' WHERE (NOT Resource_ID IS NULL OR (' + @EmployeeMatch + '))'\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // At most one date clause is added. Both dates give Start BETWEEN from and to, only a
            // start date gives Start >= from, and only an end date compares [End] <= to. With
            // neither date, no date filter applies. Each '''' literal adds one quote, so the dates
            // land in the text as quoted strings such as AND Start >= '<from text>'.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // SelectBookingList receives the raw parameters rather than @Where, so the filtering
            // of the booking rows is defined in that procedure, not by the WHERE text built here.
            _commandLine += "Exec SelectBookingList @GetFromDate, @GetToDate, @EmployeeID, @Resources, @SearchCriteria\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Period  = 1)\t\n";
            // Every dynamic SELECT includes Booking because the WHERE text refers to booking
            // columns. Here Period is joined to it, and EmployeeActor is left-joined for the
            // period employee's colour.
            _commandLine += "\t\tSET @Select = 'SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EA.Colour, Booking.TS_Booking FROM (Period INNER JOIN Booking ON Booking_ID = BookingID) LEFT JOIN EmployeeActor AS EA ON EA.ActorID = Period.Employee_ID '\n";
            // Only the SET above is conditional; the SET and EXEC below it run regardless, but
            // with the flag off @Select is still null (a null string makes sp_executesql do
            // nothing).
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            // sp_executesql binds the values in the order @Params declares them: @Resources first,
            // then @EmployeeID.
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Resource  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // The inner join drops bookings that have no resource, so this set can hold fewer
            // bookings than the booking set.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID, ResourceID, TS_Resource, Office_ID, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN Booking ON Resource_ID = ResourceID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tif (@Employee  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // RIGHT('000' + number, 3) pads to three digits: 7 becomes '0007' then '007', and 42
            // becomes '042'. However, 1234 becomes '0001234' and then '234', so numbers above 999
            // lose leading digits. The LEFT JOIN keeps bookings without a matching employee, with
            // null columns.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  ActorID, RIGHT(''000'' + Convert(varchar, EmployeeNo), 3) as EmployeeNo FROM Booking  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@Patient  = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // Only actors present in both MainActor and CustomerActor appear, linked through the
            // booking's Actor_ID.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, PersonalNo, DisplayedName FROM MainActor as MA INNER JOIN CustomerActor AS CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON Actor_ID = MA.ActorID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\n";
            _commandLine += "\tif (@User = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // [User] is bracketed because USER is a reserved word in T-SQL.
            _commandLine += "\t\tSET @Select = 'SELECT BookingID,  UserID, ShortName FROM [User] INNER JOIN Booking ON RegByUser_ID = UserID '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\n";
            _commandLine += "\t\t\t\n";
            // BEGIN/END makes both treatment queries conditional.
            _commandLine += "\tif (@Treatment = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // In this literal, '''''' produces '' and '''...''' produces a quoted run of 20
            // spaces. The dynamic text therefore reads CASE Treatment.Name WHEN '' THEN
            // SUBSTRING(ISNULL(Treatment.Text, '<20 spaces>'), 1, 20) ELSE Treatment.Name END. An
            // empty name is replaced by the first 20 characters of Text, or by 20 spaces when Text
            // is null. A null Name does not equal '' and stays null.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN ' + '''''' + ' THEN SUBSTRING(ISNULL(Treatment.Text, ' + '''                    ''' + '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID '\n";
            // These joins are inner, so a treatment link whose treatment, code, item code or group
            // row is missing is left out of this set.
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\n";
            // The second treatment set lists only links whose DentalRecord_ID finds a Journal row.
            // It renames several Journal columns for the reader, such as ID to RecordID, PID to
            // CustomerID and Takst to PriceRate.
            _commandLine += "\t\tSET @Select = 'SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID '\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\tEND\n";
            _commandLine += "\tif (@BookingHistory = 1)\t\n";
            _commandLine += "\tBEGIN\n";
            // History rows are matched on NewBooking_ID, so the set holds history entries whose
            // new booking passes the filter. BookingHistory.* returns every history column plus
            // BookingID.
            _commandLine += "\t\tSET @Select = 'SELECT BookingHistory.*, BookingID FROM BookingHistory INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID  '\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\tEND\n";
            // The history block and the SMS block are wrapped in BEGIN/END and are fully
            // conditional.
            _commandLine += "\t\t\tif (@SMS = 1)\t\n";
            _commandLine += "\tBEGIN\t\n";
            // The SMS set reaches SMS through the lnkBookingSMS link table, so a booking with
            // several linked messages gives several rows.
            _commandLine += "\t\tSET @Select = 'SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status '\n";
            _commandLine += "\t\tSET @Select = @Select + ' FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  '\n";
            _commandLine += "\t\tSET @Select = @Select + ' INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID '\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @SelectBooking = @Select + @Where \n";
            _commandLine += "\t\tEXEC sp_executesql @SelectBooking, @Params, @Resources, @EmployeeID\n";
            _commandLine += "\tEND\t\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            // RETURN without a value ends the procedure with status 0.
            _commandLine += "RETURN\n";
            // The script is only stored on sp; this method does not run it against any database.
            sp.CommandLine = _commandLine;
            return sp;
        }
        [OpusDB("SelectBookingDynamicByID", 1780, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1146)]
        public SP SelectBookingDynamicByID1146()
        {
            SP sp = new SP("SelectBookingDynamicByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1146);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectBookingDynamicByID\n";
            _commandLine += "@BookingID int,\n";
            _commandLine += "@Period bit = 0,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@Patient bit = 0,\n";
            _commandLine += "@User\tbit = 0,\n";
            _commandLine += "@Treatment bit = 0,\n";
            _commandLine += "@BookingHistory bit = 0,\n";
            // Every flag defaults to 0, so a call with only @BookingID returns just the
            // SelectBookingByID output.
            _commandLine += "@SMS bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking\t\talways \n";
            _commandLine += "Table\tPeriod\t\toptional\n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table \tEmployee\toptional\n";
            _commandLine += "Table \tPatient\toptional\n";
            _commandLine += "Table\tUser\t\toptional\n";
            _commandLine += "Table \tTreatment\toptional\n";
            _commandLine += "Table\tBookingHistory\toptional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "Exec SelectBookingByID @BookingID\n";
            _commandLine += "\n";
            // Without BEGIN/END, the IF governs only the next statement. Here that is the whole
            // SELECT ... FROM ... WHERE spanning three lines, so each single-query block is fully
            // conditional.
            _commandLine += "if (@Period  = 1)\t\n";
            _commandLine += "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeActor.Colour, Booking.TS_Booking\n";
            _commandLine += "\tFROM (Period INNER JOIN Booking ON BookingID = Booking_ID) LEFT JOIN EmployeeActor ON EmployeeActor.ActorID = Period.Employee_ID\n";
            _commandLine += "\tWHERE Booking_ID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Resource  = 1)\t\n";
            // This resource set has no Office_ID column, unlike the one in the search procedure,
            // so code reading both must not rely on that column.
            _commandLine += "\tSELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n";
            _commandLine += "\tFROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n";
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee  = 1)\t\n";
            _commandLine += "\tSELECT BookingID,  ActorID, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo\n";
            // The employee set here reads from Employee, whereas the search procedure uses
            // EmployeeActor; the three-digit padding of EmployeeNo is the same.
            _commandLine += "\tFROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n";
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@Patient  = 1)\t\n";
            _commandLine += "\tSELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, PersonalNo, DisplayedName\n";
            _commandLine += "\tFROM MainActor MA INNER JOIN CustomerActor CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID\n";
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "if (@User  = 1)\t\n";
            _commandLine += "\tSELECT BookingID,  UserID, ShortName\n";
            _commandLine += "\tFROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n";
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            // BEGIN/END makes both treatment SELECTs, including the record-linked one, depend on
            // the flag.
            _commandLine += "if (@Treatment = 1)\t\n";
            _commandLine += "BEGIN\n";
            // Plain SQL needs no doubled quotes here, so WHEN '' and the 20-space default are
            // written directly, with the same empty-name and null-text handling as the dynamic
            // version.
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
            _commandLine += "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
            _commandLine += "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
            _commandLine += "\tWHERE BookingID = @BookingID\n";
            _commandLine += "\n";
            _commandLine += "\t\n";
            // This record-linked set carries no PriceRateType column, unlike its counterpart in
            // the search procedure.
            _commandLine += "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n";
            _commandLine += "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n";
            _commandLine += "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            _commandLine += "\tWHERE BookingID = @BookingID \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "if (@BookingHistory = 1)\t\n";
            // Matches history rows whose NewBooking_ID is the requested booking.
            _commandLine += "\tSELECT BookingHistory.*, BookingID\n";
            _commandLine += "\tFROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n";
            _commandLine += "\tWHERE BookingID = @BookingID\t\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "if (@SMS = 1)\t\n";
            _commandLine += "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status \n";
            _commandLine += "\tFROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n";
            _commandLine += "\tINNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
            _commandLine += "\tWHERE BookingID = @BookingID\t\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Produces a parameterless script with three steps. It returns active price lists of Type
        /// 1, then whatever SelectTreatmentCodeList returns, then the prices of treatments with
        /// UseInSchedular set. The last query is ordered so that rows for one price list and
        /// treatment come together, sorted by SurfaceIndex.
        /// </summary>
        [OpusDB("SelectTreatmentSchedularPriceList", 2380, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1153)]
        public SP SelectTreatmentSchedularPriceList1153()
        {
            SP sp = new SP("SelectTreatmentSchedularPriceList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1153);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectTreatmentSchedularPriceList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPriceList\n";
            _commandLine += "Table    TreatmentCode\n";
            _commandLine += "Table\tTreatment\n";
            _commandLine += "Table\tPrices\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT PriceListGUID, TS_PriceList, Business_ID, Enterprise_ID, [Name], StartDate, Active\n";
            _commandLine += "\tFROM PriceList\n";
            _commandLine += "\tWHERE Active = 1 AND Type = 1\n";
            _commandLine += "\n";
            _commandLine += "\tExec SelectTreatmentCodeList\n";
            _commandLine += "\n";
            _commandLine += "\tSELECT Prices.PriceList_GUID, Treatment.TreatmentGUID, SurfaceIndex,  Treatment.Price_GUID, IsPerHour, Rate1, Rate2, Rate3, Rate4,  TreatmentCode_ID, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], Treatment.[Text], Treatment.InternalCode, Treatment.PrintoutText, Price.PriceCode,  ItemCode.ItemCodeGroup_ID\n";
            // The LEFT JOINs keep treatments that have no price, price row or price list.
            // PriceList.Active IS NULL in the WHERE keeps those rows, so the active test does not
            // drop them.
            _commandLine += "\tFROM Treatment LEFT JOIN Price ON Price.PriceGUID = Price_GUID \n";
            _commandLine += "\tLEFT JOIN Prices ON Prices.Price_GUID =  Treatment.Price_GUID \n";
            _commandLine += "\tLEFT JOIN PriceList ON PriceList.PriceListGUID = Prices.PriceList_GUID \n";
            _commandLine += "\tLEFT JOIN ItemCode ON ItemCode.ItemcodeID = Treatment.TreatmentCode_ID \n";
            _commandLine += "\tLEFT JOIN ItemCodeGroup ON ItemCodeGroup.ItemCodeGroupID = ItemCode.ItemCodeGroup_ID \n";
            _commandLine += "\tWHERE UseInSchedular = 1\n";
            // ItemCodeID IN (...) is never true for a null ItemCodeID, so a treatment without a
            // matching ItemCode row is excluded even though ItemCode is left-joined.
            _commandLine += "\tAND ItemCodeID IN (24000, 24100, 25000, 25500, 26200) AND (PriceList.Active = 1 OR PriceList.Active IS NULL)\n";
            // In ascending order a null PriceList_GUID sorts first, so treatments without any
            // price list lead the result.
            _commandLine += "\tORDER BY Prices.PriceList_GUID, TreatmentGUID, SurfaceIndex\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Second builder for the procedure named InsertRecord. Its attribute carries 1153, Opus62
        /// and 1586 where the other builder's carries 0, Opus60 and 1153. Its script adds nine
        /// trailing parameters and matching Journal columns after the sixteen shared ones.
        /// </summary>
        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus60, 1153, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1586)]
        public SP InsertRecord1586()
        {
            SP sp = new SP("InsertRecord", OpusAppVer.Opus60, 1153, "", OpusAppVer.Opus62, 1586);
            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            _commandLine += "(\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            // In T-SQL, decimal without precision or scale is decimal(18,0), so @Hon and the
            // FKHon, FKHon2 and AHon amounts hold whole numbers only.
            _commandLine += "@Hon decimal = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null,\n";
            _commandLine += "\n";
            _commandLine += "--svenska fält.......\n";
            // Every added parameter has a default: null, or 0 for Garanti and ForhojdErs. A call
            // that passes only the sixteen older parameters therefore still succeeds and stores
            // nulls or zeros in the new columns.
            _commandLine += "@TVR99 bit = null,\n";
            _commandLine += "@FKHon decimal = null,\n";
            _commandLine += "@FKHon2 decimal = null,\n";
            _commandLine += "@Fordeling varchar(2) = null,\n";
            _commandLine += "@Garanti bit = 0,\n";
            _commandLine += "@AID int = null,\n";
            _commandLine += "@ForhojdErs bit = 0,\n";
            _commandLine += "@AHon decimal = null,\n";
            _commandLine += "@CodeX smallint = null\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // NOCOUNT OFF lets the insert report its affected-row count to the client, unlike the
            // readers above, which turn it on.
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // Dato is filled with getDate() on the server rather than from a parameter. The column
            // list and the VALUES list are paired by position, so both must keep the same order
            // when columns are added.
            _commandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            _commandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX)\n";
            _commandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            _commandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX)\n";
            _commandLine += "\n";
            // Returns the inserted row by reading it back with the identity value the session
            // generated last.
            _commandLine += " SELECT * FROM JOurnal WHERE ID = @@Identity\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        /// <summary>
        /// Earlier InsertRecord script: the same insert limited to the sixteen original parameters
        /// and columns, with Dato taken from getDate() and the new row read back the same way.
        /// </summary>
        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1153)]
        public SP InsertRecord1153()
        {
            SP sp = new SP("InsertRecord", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1153);
            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            _commandLine += "(\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            _commandLine += "@Hon decimal = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID)\n";
            _commandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID)\n";
            _commandLine += "\n";
            _commandLine += " SELECT * FROM JOurnal WHERE ID = @@Identity\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
