/*
 * Three methods each return an SP object holding the CREATE PROCEDURE text of the SelectTodayList
 * stored procedure, one for each consecutive build range; each range is given both in the OpusDB
 * attribute and in the SP constructor, and the ranges meet at builds 1943 and 2803. Every
 * generated procedure turns a day and a selection type into dynamic SQL strings and runs them with
 * sp_executesql. It returns booking rows first, then Period rows, then SMS rows only when the SMS
 * bit is set. The first method builds its text in the _commandLine field, the later two in a local
 * StringBuilder. The second adds a JournalFinished count column, and the third also adds a
 * NextAppointment column.
 */
using System;
using System.Windows.Forms;
using Microsoft.SqlServer.Management.Common;

using Microsoft.SqlServer.Management.Smo;

using OPUS.Main;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region SelecttodayList

	   // *ADDED 2012.01.13 BEGIN*
      [OpusDB("SelectTodayList",
            2240, OpusAppVer.Opus60, 1275,	// Min Build to version 60
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1943)]		// Max Build to 71 build 1943
       public SP SelectTodayList1943 ()
        {
            // The name and version range passed here repeat the OpusDB attribute above, so a
            // change to one range has to be made in both places.
            SP rtn = new SP ("SelectTodayList", OpusAppVer.Opus60, 1275,	"", OpusAppVer.Opus71, 1943);

            // _commandLine is a field that is only ever appended to with +=, so clearing it first
            // keeps text from an earlier call out of this procedure.
            _commandLine = "";
            // @GetDate defaults to null and @ActorID to 0, while @SelectionType, @xrayInfo and
            // @SMSBookingInfo have no defaults and must be passed by every caller.
            _commandLine += "CREATE PROCEDURE dbo.SelectTodayList\n";
            _commandLine += "@GetDate DateTime = null,\n";
            _commandLine += "@SelectionType int,\n";
            _commandLine += "@ActorID int = 0,\n";
			_commandLine += "@xrayInfo bit,\n" ;
			_commandLine += "@SMSBookingInfo bit\n" ;
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking \n";
            _commandLine += "*/ \n";
            // NOCOUNT suppresses the row-count messages, so the caller gets only the result sets
            // of the EXEC statements below.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Each piece of dynamic SQL has its own variable with a fixed length, and T-SQL
            // truncates a longer value on assignment, so adding text to a piece means checking its
            // declared size.
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Select varchar(2000)\n";
            _commandLine += "DECLARE @SelectPeriod varchar(1000)\n";
            _commandLine += "DECLARE @OrderBy varchar(1000)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            _commandLine += "DECLARE @SelectTodayList nvarchar(2000)\n";
            _commandLine += "DECLARE @SelectSMSList nvarchar(1000)\n";
            _commandLine += "DECLARE @OrderByPeriod varchar(1000)\n";
            _commandLine += "\n";
            // Style 112 gives yyyymmdd, so year 2013, month 3, day 7 becomes '20130307 00:00:00'.
            // If @GetDate is left at its null default, both texts are null.
            // Under the default null concatenation rule, every statement built from them is then
            // null as well.
            _commandLine += "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
            // The end of the window is the last whole second of the day, so BETWEEN covers the
            // full day, e.g. '20130307 00:00:00' to '20130307 23:59:59'.
            _commandLine += "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
            _commandLine += "\n";

			// Both branches select the same columns, except that when @xrayInfo is 1 the list also
			// returns XRayDate, OPGDate, BWDate and BoxNo from Patient.
			_commandLine += "IF(@xrayInfo = 1)\n";
			_commandLine += "begin\n";
            // Inside the literal a doubled quote becomes one quote, so '''' yields an empty-string
            // Pride column in the built SQL and the date texts end up between single quotes.
            // DentalRecord counts the patient's Journal rows in the day window whose Kode is not
            // in the listed set and that are dated after arrival, or any time if there is no
            // arrival.
            _commandLine += "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN '''  +  @FromDateText +  '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, C.XRayDate, C.OPGDate, C.BWDate, C.BoxNo  '\n";
            // Left joins keep a booking row even when its resource, employee or patient row is
            // missing; those columns then come back null.
            _commandLine += "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine += "end\n";
			_commandLine += "ELSE\n";
			_commandLine += "begin\n";
			_commandLine += "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN '''  +  @FromDateText +  '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord  '\n";
			_commandLine += "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			
			// The right join from SMS to lnkBookingSMS keeps every link row even without a
			// matching SMS. The string ends with a closed quote so the selection filter below can
			// be appended with AND.
			_commandLine += "SET @SelectSMSList =  ' SELECT lnk.Booking_ID, SMS.Type, SMS.Sent, SMS.Status    FROM  SMS RIGHT OUTER JOIN   lnkBookingSMS lnk ON SMS.SMSID = lnk.SMS_ID LEFT OUTER JOIN   Booking BO ON lnk.Booking_ID = BO.BookingID   WHERE BO.Start BETWEEN '''  +  @FromDateText +  '''  AND ''' + @ToDateText + ''''\n";
			_commandLine += "\n";
			
            // SelectionType 1 filters on the responsible employee, 2 on the business, and any
            // other value on resources whose ResourceTypeID equals @ActorID. Each branch adds the
            // same filter to the SMS query so both lists cover the same bookings.
            _commandLine += "IF (@SelectionType = 1)\n";
            _commandLine += "begin\n";
            // Example: type 1, @ActorID 42, day 2013-03-07 gives ' WHERE B.Start BETWEEN '20130307
            // 00:00:00' AND '20130307 23:59:59' AND Not B.Actor_ID is null AND B.Status IN (1, 2)
            // AND B.RespEmployee_ID = 42'.
            _commandLine += "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
            _commandLine += "             SET @SelectSMSList = @SelectSMSList +  ' AND BO.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
            _commandLine += "end\n";
            _commandLine += "ELSE IF (@SelectionType = 2)\n";
            _commandLine += "begin\n";
            _commandLine += "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Business_ID  =  ' + CONVERT(VarChar(15), @ActorID) \n";
			_commandLine += "\tSET @SelectSMSList = @SelectSMSList +' AND  BO.Business_ID  =  ' + CONVERT(VarChar(15), @ActorID) \n";
			_commandLine += "end\n";
			_commandLine += "ELSE\n";
			_commandLine += "begin\n";
			// This branch also takes the default @ActorID of 0 whenever SelectionType is neither 1
			// nor 2.
			_commandLine += "\tSET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VarChar(15), @ActorID) + ' ) ' \n";
			_commandLine += "\tSET @SelectSMSList = @SelectSMSList +' AND BO.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VarChar(15), @ActorID) + ' ) ' \n";
			_commandLine += "end\n";
			_commandLine += "\n";
			
            // Sorting on C.LastName and C.FirstName works only because the booking query joins
            // Patient as C.
            _commandLine += "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
			_commandLine += "\n";
            // The Period query reuses @Where, which refers to alias B, so Booking must be joined
            // here under that same alias.
            _commandLine += "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
			_commandLine += "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
            _commandLine += "\n";
            
			_commandLine += "\n";
			// @Where appears twice, so one string holds two statements: the ordered booking query
			// and then the ordered Period query, both limited to the same bookings.
			_commandLine += "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
            _commandLine += "\n";
			_commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "\n";
			_commandLine += "\n";
            _commandLine += "--print @SelectTodayList\n";
			// sp_executesql accepts only a Unicode statement, which is why @SelectTodayList is
			// NVARCHAR. The batch yields two result sets, bookings first and then periods.
			_commandLine += "EXEC sp_executesql @SelectTodayList\n";
			
			_commandLine += "\n";
            // The SMS rows come back as a third result set, and only when @SMSBookingInfo is 1.
            _commandLine += "IF(@SMSBookingInfo = 1)\n";
			_commandLine += "EXEC sp_executesql @SelectSMSList\n";

			_commandLine += "\n";
            _commandLine += "RETURN\n";

            
            // The SP object carries the generated script in CommandLine; the method itself runs
            // nothing against the database.
            rtn.CommandLine = _commandLine;
            return rtn;
        }      
	    // *ADDED 2012.01.13 END*
		// *ADDED 2014.01.16 BEGIN*
        [OpusDB("SelectTodayList",
            2240, OpusAppVer.Opus71, 1943,	// Min Build to version 71 build 1943
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2803)]		// Max Build to 71 build 2803
        public SP SelectTodayList2803()
        {
            // This range begins at build 1943, where SelectTodayList1943 ends.
            SP rtn = new SP("SelectTodayList", OpusAppVer.Opus71, 1943, "", OpusAppVer.Opus71, 2803);
            // A local builder means this method leaves no text behind in the _commandLine field.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("CREATE PROCEDURE [dbo].[Selecttodaylist] @GetDate        DATETIME = NULL, \n");
            sb.Append("                                         @SelectionType  INT, \n");
            sb.Append("                                         @ActorID        INT = 0, \n");
            sb.Append("                                         @xrayInfo       BIT, \n");
            sb.Append("                                         @SMSBookingInfo BIT \n");
            sb.Append("AS \n");
            sb.Append("  /*  \n");
            sb.Append("  Returns:  \n");
            sb.Append("  Table \tBooking  \n");
            sb.Append("  */ \n");
            sb.Append("  SET NOCOUNT ON \n");
            sb.Append("  DECLARE @FromDateText VARCHAR(25) \n");
            sb.Append("  DECLARE @ToDateText VARCHAR(25) \n");
            sb.Append("  DECLARE @Select VARCHAR(2000) \n");
            sb.Append("  DECLARE @SelectPeriod VARCHAR(1000) \n");
            sb.Append("  DECLARE @OrderBy VARCHAR(1000) \n");
            sb.Append("  DECLARE @Where VARCHAR(1000) \n");
            sb.Append("  DECLARE @SelectTodayList NVARCHAR(2000) \n");
            sb.Append("  DECLARE @SelectSMSList NVARCHAR(1000) \n");
            sb.Append("  DECLARE @OrderByPeriod VARCHAR(1000) \n");
            sb.Append(" \n");
            sb.Append("  SET @FromDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 00:00:00' \n");
            sb.Append("  SET @ToDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 23:59:59' \n");
            sb.Append(" \n");
            sb.Append("  IF( @xrayInfo = 1 ) \n");
            sb.Append("    BEGIN \n");
            // The string breaks after the T-SQL + operator, outside the literal, so the line break
            // is plain whitespace in the procedure. JournalFinished repeats the DentalRecord count
            // with the extra condition JournalFinished = 1.
            sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText +  \n");
            sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished, C.XRayDate, C.OPGDate, C.BWDate, C.BoxNo  ' \n");
            sb.Append("        SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            sb.Append("    END \n");
            sb.Append("  ELSE \n");
            sb.Append("    BEGIN \n");
            // Without x-ray columns the list ends at JournalFinished; apart from that it matches
            // the x-ray branch.
            sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
            sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished  ' \n");
            sb.Append("        SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            sb.Append("    END \n");
            sb.Append(" \n");
            // The SMS query is the same as in the earlier range and takes its filter from the
            // branch below.
            sb.Append("  SET @SelectSMSList = ' SELECT lnk.Booking_ID, SMS.Type, SMS.Sent, SMS.Status    FROM  SMS RIGHT OUTER JOIN   lnkBookingSMS lnk ON SMS.SMSID = lnk.SMS_ID LEFT OUTER JOIN   Booking BO ON lnk.Booking_ID = BO.BookingID   WHERE BO.Start BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + '''' \n");
            sb.Append(" \n");
            // The selection branches match the earlier range, written as a nested IF inside ELSE.
            sb.Append("  IF ( @SelectionType = 1 ) \n");
            sb.Append("    BEGIN \n");
            sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("    END \n");
            sb.Append("  ELSE \n");
            sb.Append("    IF ( @SelectionType = 2 ) \n");
            sb.Append("      BEGIN \n");
            sb.Append("          SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("          SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("      END \n");
            sb.Append("    ELSE \n");
            sb.Append("      BEGIN \n");
            sb.Append("          SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            sb.Append("          SET @SelectSMSList = @SelectSMSList + ' AND BO.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            sb.Append("      END \n");
            sb.Append(" \n");
            sb.Append("  SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo' \n");
            sb.Append("  SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID' \n");
            sb.Append("  SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd' \n");
            // Both statements share one @Where, so the Period rows always match the bookings
            // chosen by SelectionType.
            sb.Append("  SET @SelectTodayList = @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod \n");
            sb.Append(" \n");
            sb.Append("  --print @SelectTodayList \n");
            sb.Append("  EXEC Sp_executesql @SelectTodayList \n");
            sb.Append(" \n");
            sb.Append("  IF( @SMSBookingInfo = 1 ) \n");
            sb.Append("    EXEC Sp_executesql @SelectSMSList \n");
            sb.Append(" \n");
            // The script ends at RETURN with no trailing newline; the procedure then returns
            // status 0.
            sb.Append("  RETURN");

            rtn.CommandLine = sb.ToString();
            return rtn;
        }
		// *ADDED 2014.01.16 END*
		// *ADDED 2014.01.28 BEGIN*
		[OpusDB("SelectTodayList",
            2240, OpusAppVer.Opus71, 2803,	// Min Build to version 71 build 2803
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2870)]		// Max Build to 71 build 2870
        public SP SelectTodayList2870()
        {
            // This range begins at build 2803, where SelectTodayList2803 ends.
            SP rtn = new SP("SelectTodayList", OpusAppVer.Opus71, 2803, "", OpusAppVer.Opus71, 2870);
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("CREATE PROCEDURE [dbo].[Selecttodaylist] @GetDate        DATETIME = NULL, \n");
            sb.Append("                                         @SelectionType  INT, \n");
            sb.Append("                                         @ActorID        INT = 0, \n");
            sb.Append("                                         @xrayInfo       BIT, \n");
            sb.Append("                                         @SMSBookingInfo BIT \n");
            sb.Append("AS \n");
            sb.Append("  /*  \n");
            sb.Append("  Returns:  \n");
            sb.Append("  Table \tBooking  \n");
            sb.Append("  */ \n");
            sb.Append("  SET NOCOUNT ON \n");
            sb.Append("  DECLARE @FromDateText VARCHAR(25) \n");
            sb.Append("  DECLARE @ToDateText VARCHAR(25) \n");
            // @NextDay is one day after @GetDate, so 2013-03-07 gives 2013-03-08; a null @GetDate
            // gives a null @NextDay.
            sb.Append("  DECLARE @NextDay DATETIME = DATEADD(day, 1, @GetDate) \n");
            sb.Append("  DECLARE @FromNextDay VARCHAR(25) \n");
            sb.Append("  DECLARE @Select VARCHAR(2000) \n");
            // The FROM clause gets its own variable so the NextAppointment column can be inserted
            // between the select list and FROM during assembly.
            sb.Append("  DECLARE @From VARCHAR(2000) \n");
            sb.Append("  DECLARE @SelectPeriod VARCHAR(1000) \n");
            sb.Append("  DECLARE @SelectNextAppointment VARCHAR(2000) \n");
            sb.Append("  DECLARE @OrderBy VARCHAR(1000) \n");
            sb.Append("  DECLARE @Where VARCHAR(1000) \n");
            // This is larger than in earlier ranges so the combined statement can also hold the
            // NextAppointment subquery.
            sb.Append("  DECLARE @SelectTodayList NVARCHAR(2200) \n");
            sb.Append("  DECLARE @SelectSMSList NVARCHAR(1000) \n");
            sb.Append("  DECLARE @OrderByPeriod VARCHAR(1000) \n");
            sb.Append(" \n");
            sb.Append("  SET @FromDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 00:00:00' \n");
            sb.Append("  SET @ToDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 23:59:59' \n");
            // Midnight of the next day, e.g. '20130308 00:00:00', is the earliest start a
            // NextAppointment may have.
            sb.Append("  SET @FromNextDay = CONVERT(VARCHAR(8), @NextDay, 112) + ' 00:00:00' \n");
            sb.Append(" \n");
            sb.Append("  IF( @xrayInfo = 1 ) \n");
            sb.Append("    BEGIN \n");
            sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
            sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished, C.XRayDate, C.OPGDate, C.BWDate, C.BoxNo  ' \n");
            // Unlike earlier ranges, the joins go into @From instead of being appended to @Select.
            sb.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            sb.Append("    END \n");
            sb.Append("  ELSE \n");
            sb.Append("    BEGIN \n");
            sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS,  E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
            sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished  ' \n");
            sb.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
            sb.Append("    END \n");
            sb.Append(" \n");
            sb.Append("  SET @SelectSMSList = ' SELECT lnk.Booking_ID, SMS.Type, SMS.Sent, SMS.Status    FROM  SMS RIGHT OUTER JOIN   lnkBookingSMS lnk ON SMS.SMSID = lnk.SMS_ID LEFT OUTER JOIN   Booking BO ON lnk.Booking_ID = BO.BookingID   WHERE BO.Start BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + '''' \n");
            sb.Append(" \n");
            sb.Append("  IF ( @SelectionType = 1 ) \n");
            sb.Append("    BEGIN \n");
            sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
            // Each branch sets a matching NextAppointment subquery, and its leading comma extends
            // the select list. For type 1 it returns the patient's earliest booking with status 1
            // or 2 starting from the next day under the same responsible employee (E.ActorID), or
            // null if there is none.
            sb.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.RespEmployee_ID = E.ActorID AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            sb.Append("    END \n");
            sb.Append("  ELSE \n");
            sb.Append("    IF ( @SelectionType = 2 ) \n");
            sb.Append("      BEGIN \n");
            sb.Append("          SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            sb.Append("          SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
            // For type 2 the next appointment must be at the same business given by @ActorID.
            sb.Append("          SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Business_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ' AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            sb.Append("      END \n");
            sb.Append("    ELSE \n");
            sb.Append("      BEGIN \n");
            sb.Append("          SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            sb.Append("          SET @SelectSMSList = @SelectSMSList + ' AND BO.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
            // For other types the next appointment must use a resource whose ResourceTypeID equals
            // @ActorID, the same set the WHERE clause uses.
            sb.Append("          SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) AND NB.Status IN (1,2)) AS NextAppointment ' \n");
            sb.Append("      END \n");
            sb.Append(" \n");
            sb.Append("  SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo' \n");
            sb.Append("  SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID' \n");
            sb.Append("  SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd' \n");
            // The order of assembly is select list, NextAppointment column, FROM, WHERE, ORDER BY,
            // then the Period query. The Period query has no NextAppointment column.
            sb.Append("  SET @SelectTodayList = @Select + + @SelectNextAppointment + @From + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod \n");
            sb.Append(" \n");
            sb.Append("  --print @SelectTodayList \n");
            sb.Append("  EXEC Sp_executesql @SelectTodayList \n");
            sb.Append(" \n");
            sb.Append("  IF( @SMSBookingInfo = 1 ) \n");
            sb.Append("    EXEC Sp_executesql @SelectSMSList \n");
            sb.Append(" \n");
            sb.Append("  RETURN");

            // As in the earlier ranges, the built text is returned in CommandLine together with
            // its version range.
            rtn.CommandLine = sb.ToString();
            return rtn;
        }
		// *ADDED 2014.01.28 END*
	    #endregion
    }
}
