/*
 * Four methods each return an SP object that holds the full CREATE PROCEDURE text for
 * dbo.SelectTodayList, with the same pair of numbers given to the OpusDB attribute and to the SP
 * constructor. Each method clears the shared _commandLine field, appends the procedure line by
 * line, and then copies the result into sp.CommandLine before returning it. After a call, the
 * field still holds the text that call built. The generated procedure builds one dynamic statement
 * from its parameters and runs it through sp_executesql. That statement returns the bookings of
 * one day, with resource, employee and patient or customer data joined in, followed by a second
 * result set of periods for the same bookings. The methods differ only in the booking columns they
 * select, the table joined as C, and the condition behind the DentalRecord count.
 */
namespace OPUS.DataAccess
{
	using System;
	using System.Data.SqlTypes;
	using OPUS.BusinessLogic;
	
	internal partial class OpusSP
	{
	/// <summary>
	/// Stored Procedure SelectTodayList (1238-1254)
	/// </summary>
		[OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1238, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1254)]
		public SP SelectTodayList1254()
		{
			
			// Creates a new stored procedure SelectTodayList
			SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1238, "", OpusAppVer.Opus60, 1254);
			
						
			// Create the command line to be execute by sp.CommandLine
			_commandLine = "";
			// The header starts a text that was emptied just before. @GetDate defaults to NULL and
			// @ActorID to 0, while @SelectionType and @xrayInfo have no default, so a caller must
			// always pass those two.
			_commandLine +=  "  CREATE PROCEDURE dbo.SelectTodayList\n";
			_commandLine +=  "@GetDate DateTime = null,\n";
			_commandLine +=  "@SelectionType int,\n";
			_commandLine +=  "@ActorID int = 0,\n";
			_commandLine +=  "@xrayInfo bit\n";
			_commandLine +=  "AS \n";
			_commandLine +=  "/* \n";
			_commandLine +=  "Returns: \n";
			_commandLine +=  "Table \tBooking \n";
			_commandLine +=  "*/ \n";
			// NOCOUNT stops the "rows affected" messages, so the client receives only the result
			// sets of the dynamic statement.
			_commandLine +=  "SET NOCOUNT ON; \n";
			_commandLine +=  "\n";
			_commandLine +=  "DECLARE @FromDateText varchar(25)\n";
			_commandLine +=  "DECLARE @ToDateText varchar(25)\n";
			_commandLine +=  "DECLARE @Select varchar(2000)\n";
			_commandLine +=  "DECLARE @SelectPeriod varchar(1000)\n";
			_commandLine +=  "DECLARE @OrderBy varchar(1000)\n";
			_commandLine +=  "DECLARE @Where varchar(1000)\n";
			// sp_executesql takes its statement as Unicode text, which is why only the final
			// assembled variable is nvarchar.
			_commandLine +=  "DECLARE @SelectTodayList nvarchar(2000)\n";
			_commandLine +=  "DECLARE @OrderByPeriod varchar(1000)\n";
			_commandLine +=  "\n";
			// This builds the day's bounds as text in the yyyymmdd form; for example, 7 March
			// gives 'yyyy0307 00:00:00' and 'yyyy0307 23:59:59'. If @GetDate is NULL, CONVERT yields
			// NULL, so both texts and the final statement become NULL.
			_commandLine +=  "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
			// The unseparated yyyymmdd form is read the same way under any DATEFORMAT or language
			// setting, so the quoted bounds compare correctly against datetime columns.
			_commandLine +=  "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
			_commandLine +=  "\n";
			// With @xrayInfo = 1 the select list gains C.XRayDate, C.OPGDate and C.BWDate, which
			// are taken from Patient. Any other value, including NULL, falls to the ELSE branch.
			_commandLine +=  "IF(@xrayInfo = 1)\n";
			_commandLine +=  "begin\n";
			// Inside this literal, '''' becomes '' in the generated SQL, so Pride is always an
			// empty string. The sequence ' + '''' + @ToDateText + '''' + ' closes the literal and
			// wraps the day bound in quotes. EmployeeDisplayedName pads EmployeeNo to three
			// digits, so 7 gives '007 ' plus the name, and 1234 is cut to '234'. DentalRecord
			// counts Journal rows for the booking's actor: for a 10:00 start with entries at 09:00
			// and 11:00, it gives 1 while PatientHasArrived is null and 2 once it is set.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord, C.XRayDate, C.OPGDate, C.BWDate  '\n";
			// LEFT JOINs keep a booking even when it has no matching resource, employee or
			// patient. In that case the joined columns come back NULL rather than the row being
			// dropped.
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "begin\n";
			// This branch selects the same columns without the three x-ray dates. In this method
			// it joins Customer as C, whereas the x-ray branch joins Patient.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord  '\n";
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Customer AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "\n";
			// @SelectionType = 1 filters on one responsible employee. Any other value treats
			// @ActorID as a Business_ID and takes every employee linked to it in
			// lnkEmployeeBusiness.
			_commandLine +=  "IF (@SelectionType = 1)\n";
			// Example: with @ActorID 42 the clause ends in "AND B.RespEmployee_ID = 42". With the
			// default @ActorID of 0 it ends in "= 0".
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
			_commandLine +=  "ELSE\n";
			// DISTINCT in the subquery does not change the IN result; duplicate links for one
			// employee still match each booking only once.
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID in (SELECT DISTINCT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID =  ' + CONVERT(VarChar(15), @ActorID) + ' ) '  \n";
			_commandLine +=  "\n";
			// The ordering uses C.LastName, C.FirstName and C.CustomerNo, so whichever table is
			// joined as C in either branch must provide those columns.
			_commandLine +=  "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
			_commandLine +=  "\n";
			// The period query joins Booking under the same alias B, which lets the booking @Where
			// text filter periods to the same day, statuses and employees.
			_commandLine +=  "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
			_commandLine +=  "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
			_commandLine +=  "\n";
			_commandLine +=  "\n";
			// Each fragment begins with a space, so clauses do not run together when concatenated.
			// The caller receives two result sets in this order: bookings sorted by @OrderBy, then
			// periods sorted by start and end.
			_commandLine +=  "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
			_commandLine +=  "\n";
			_commandLine +=  "--print @SelectTodayList\n";
			_commandLine +=  "EXEC sp_executesql @SelectTodayList\n";
			_commandLine +=  "\n";
			_commandLine +=  "RETURN\n";
			// The procedure text is handed to the SP object only here, after every line has been
			// appended to _commandLine.
			sp.CommandLine = _commandLine;
			return sp;
		}
   
		/// <summary>
		/// Stored Procedure SelectTodayList (1254-1255)
		/// </summary>
		[OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1255)]
		public SP SelectTodayList1255()
		{
			// Creates a new stored procedure SelectTodayList
			SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1254, "", OpusAppVer.Opus60, 1255);
						
			// Create the command line to be execute by sp.CommandLine
			_commandLine = "";
			// The parameter list matches SelectTodayList1254, so callers pass the same four
			// arguments.
			_commandLine +=  "  CREATE PROCEDURE dbo.SelectTodayList\n";
			_commandLine +=  "@GetDate DateTime = null,\n";
			_commandLine +=  "@SelectionType int,\n";
			_commandLine +=  "@ActorID int = 0,\n";
			_commandLine +=  "@xrayInfo bit\n";
			_commandLine +=  "AS \n";
			_commandLine +=  "/* \n";
			_commandLine +=  "Returns: \n";
			_commandLine +=  "Table \tBooking \n";
			_commandLine +=  "*/ \n";
			_commandLine +=  "SET NOCOUNT ON; \n";
			_commandLine +=  "\n";
			_commandLine +=  "DECLARE @FromDateText varchar(25)\n";
			_commandLine +=  "DECLARE @ToDateText varchar(25)\n";
			_commandLine +=  "DECLARE @Select varchar(2000)\n";
			_commandLine +=  "DECLARE @SelectPeriod varchar(1000)\n";
			_commandLine +=  "DECLARE @OrderBy varchar(1000)\n";
			_commandLine +=  "DECLARE @Where varchar(1000)\n";
			_commandLine +=  "DECLARE @SelectTodayList nvarchar(2000)\n";
			_commandLine +=  "DECLARE @OrderByPeriod varchar(1000)\n";
			_commandLine +=  "\n";
			// The day bounds are built in the same yyyymmdd form. A NULL @GetDate still turns the
			// whole statement NULL.
			_commandLine +=  "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
			// As before, the bounds span 00:00:00 through 23:59:59 of @GetDate's calendar day, and
			// BETWEEN includes both ends.
			_commandLine +=  "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF(@xrayInfo = 1)\n";
			_commandLine +=  "begin\n";
			// Compared with SelectTodayList1254, both select lists here add C.SMS and E.ActorID AS
			// EmployeeID. EmployeeID equals B.RespEmployee_ID when the employee join matches and
			// is NULL otherwise.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord, C.XRayDate, C.OPGDate, C.BWDate  '\n";
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "begin\n";
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord  '\n";
			// Both branches now join Patient as C, so the rows differ between @xrayInfo values
			// only by the three x-ray date columns.
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF (@SelectionType = 1)\n";
			// The @Where text is identical to SelectTodayList1254, so rows are selected the same
			// way; only the columns returned differ.
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID in (SELECT DISTINCT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID =  ' + CONVERT(VarChar(15), @ActorID) + ' ) '  \n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
			_commandLine +=  "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
			_commandLine +=  "\n";
			_commandLine +=  "\n";
			// Assembly is unchanged: bookings first, periods second, both under the same @Where.
			_commandLine +=  "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
			_commandLine +=  "\n";
			_commandLine +=  "--print @SelectTodayList\n";
			_commandLine +=  "EXEC sp_executesql @SelectTodayList\n";
			_commandLine +=  "\n";
			_commandLine +=  "RETURN\n";
			// The finished text replaces whatever sp.CommandLine held and becomes what the
			// returned SP carries.
			sp.CommandLine = _commandLine;
			return sp;
		}
   
		/// <summary>
		/// Stored Procedure SelectTodayList (1255-1268)
		/// </summary>
		[OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1255, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1268)]
		public SP SelectTodayList1268()
		{
			
			// Creates a new stored procedure SelectTodayList
			SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1255, "", OpusAppVer.Opus60, 1268);
						
			// Create the command line to be execute by sp.CommandLine
			_commandLine = ""; 
			// This header has one leading space instead of two; the rest of the parameter list is
			// unchanged.
			_commandLine +=  " CREATE PROCEDURE dbo.SelectTodayList\n";
			_commandLine +=  "@GetDate DateTime = null,\n";
			_commandLine +=  "@SelectionType int,\n";
			_commandLine +=  "@ActorID int = 0,\n";
			_commandLine +=  "@xrayInfo bit\n";
			_commandLine +=  "AS \n";
			_commandLine +=  "/* \n";
			_commandLine +=  "Returns: \n";
			_commandLine +=  "Table \tBooking \n";
			_commandLine +=  "*/ \n";
			_commandLine +=  "SET NOCOUNT ON; \n";
			_commandLine +=  "\n";
			_commandLine +=  "DECLARE @FromDateText varchar(25)\n";
			_commandLine +=  "DECLARE @ToDateText varchar(25)\n";
			_commandLine +=  "DECLARE @Select varchar(2000)\n";
			_commandLine +=  "DECLARE @SelectPeriod varchar(1000)\n";
			_commandLine +=  "DECLARE @OrderBy varchar(1000)\n";
			_commandLine +=  "DECLARE @Where varchar(1000)\n";
			_commandLine +=  "DECLARE @SelectTodayList nvarchar(2000)\n";
			_commandLine +=  "DECLARE @OrderByPeriod varchar(1000)\n";
			_commandLine +=  "\n";
			// The day bounds are built as text the same way, for example 'yyyy0307 00:00:00' to
			// 'yyyy0307 23:59:59' for month 3, day 7.
			_commandLine +=  "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
			_commandLine +=  "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF(@xrayInfo = 1)\n";
			_commandLine +=  "begin\n";
			// This method adds B.Business_ID after B.RespEmployee_ID in both select lists. Readers
			// that locate columns by position see every later column shift by one compared with
			// SelectTodayList1255.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord, C.XRayDate, C.OPGDate, C.BWDate  '\n";
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "begin\n";
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord  '\n";
			// As in SelectTodayList1255, the non-x-ray branch joins Patient, so C.SMS and the
			// ordering columns come from the same table in both branches.
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF (@SelectionType = 1)\n";
			// The per-employee filter compares B.RespEmployee_ID with @ActorID, even though the
			// row also now exposes B.Business_ID.
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID in (SELECT DISTINCT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID =  ' + CONVERT(VarChar(15), @ActorID) + ' ) '  \n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
			_commandLine +=  "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
			_commandLine +=  "\n";
			_commandLine +=  "\n";
			// The same @Where is reused for the period query, so periods match exactly the
			// bookings that pass the day, status and employee filters.
			_commandLine +=  "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
			_commandLine +=  "\n";
			_commandLine +=  "--print @SelectTodayList\n";
			_commandLine +=  "EXEC sp_executesql @SelectTodayList\n";
			_commandLine +=  "\n";
			_commandLine +=  "RETURN\n";
			// The returned SP carries the text built since _commandLine was cleared at the start
			// of this method.
			sp.CommandLine = _commandLine;
			return sp;
		}
   
		/// <summary>
		/// Stored Procedure SelectTodayList (1268-1275)
		/// </summary>
		[OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1268, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1275)]
		public SP SelectTodayList1275()
		{
			
			// Creates a new stored procedure SelectTodayList
			SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1268, "", OpusAppVer.Opus60, 1275);
						
			// Create the command line to be execute by sp.CommandLine
			_commandLine = ""; 
			// This header has no leading space; the parameters and their defaults are the same as
			// in the other three methods.
			_commandLine +=  "CREATE PROCEDURE dbo.SelectTodayList\n";
			_commandLine +=  "@GetDate DateTime = null,\n";
			_commandLine +=  "@SelectionType int,\n";
			_commandLine +=  "@ActorID int = 0,\n";
			_commandLine +=  "@xrayInfo bit\n";
			_commandLine +=  "AS \n";
			_commandLine +=  "/* \n";
			_commandLine +=  "Returns: \n";
			_commandLine +=  "Table \tBooking \n";
			_commandLine +=  "*/ \n";
			_commandLine +=  "SET NOCOUNT ON; \n";
			_commandLine +=  "\n";
			_commandLine +=  "DECLARE @FromDateText varchar(25)\n";
			_commandLine +=  "DECLARE @ToDateText varchar(25)\n";
			_commandLine +=  "DECLARE @Select varchar(2000)\n";
			_commandLine +=  "DECLARE @SelectPeriod varchar(1000)\n";
			_commandLine +=  "DECLARE @OrderBy varchar(1000)\n";
			_commandLine +=  "DECLARE @Where varchar(1000)\n";
			_commandLine +=  "DECLARE @SelectTodayList nvarchar(2000)\n";
			_commandLine +=  "DECLARE @OrderByPeriod varchar(1000)\n";
			_commandLine +=  "\n";
			// The day bounds are built in the same way and are used both in the WHERE text and in
			// the new DentalRecord condition below.
			_commandLine +=  "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
			_commandLine +=  "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF(@xrayInfo = 1)\n";
			_commandLine +=  "begin\n";
			// DentalRecord now counts only Journal rows dated within the selected day, and only
			// those after PatientHasArrived unless it is null. Example: arrival at 09:30 with
			// entries at 09:00 and 10:00 gives 1, and a null arrival gives 2. The sequence ''' +
			// @FromDateText + ''' ends the literal and wraps the bound in quotes in one step.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN '''  +  @FromDateText +  '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, C.XRayDate, C.OPGDate, C.BWDate  '\n";
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "begin\n";
			// The non-x-ray branch uses the same new DentalRecord condition, so the count is the
			// same whichever @xrayInfo value is passed.
			_commandLine +=  "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN '''  +  @FromDateText +  '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord  '\n";
			_commandLine +=  "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine +=  "end\n";
			_commandLine +=  "\n";
			_commandLine +=  "IF (@SelectionType = 1)\n";
			// The booking filter is unchanged from the earlier methods; only how DentalRecord is
			// counted differs here.
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID in (SELECT DISTINCT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID =  ' + CONVERT(VarChar(15), @ActorID) + ' ) '  \n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
			_commandLine +=  "\n";
			_commandLine +=  "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
			_commandLine +=  "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
			_commandLine +=  "\n";
			_commandLine +=  "\n";
			// The final statement is still built as booking query plus @Where plus ordering, then
			// period query plus the same @Where plus ordering.
			_commandLine +=  "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
			_commandLine +=  "\n";
			_commandLine +=  "--print @SelectTodayList\n";
			// sp_executesql runs the assembled text as its own batch, so the procedure's result
			// sets are exactly the two produced by this call.
			_commandLine +=  "EXEC sp_executesql @SelectTodayList\n";
			_commandLine +=  "\n";
			_commandLine +=  "RETURN\n";
			// Like the other methods, this one hands back a new SP whose CommandLine holds the
			// complete CREATE PROCEDURE text.
			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
