/*
 * Builds the CREATE PROCEDURE scripts for a set of SQL Server stored procedures: delete, update
 * and insert for the Bonding and Etch tables, journal select and delete by patient, journal button
 * setup, a day list of bookings, and work period lists. Each public method creates an SP with a
 * name, a version and a number, writes the full T-SQL text into it and returns it. Most methods
 * build that text in the shared _commandLine field and then copy it into sp.CommandLine.
 * SelectTodayList and the two work period procedures assemble SQL at run time and run it through
 * sp_executesql.
 */
using System;
using System.Text;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
  partial class OpusSP
  {

    #region Added in 6.0

    /// <summary>
    /// Returns the script for a delete guarded by the row's timestamp. The attribute repeats the
    /// procedure name, the version and the trailing number (0 here) that are also passed to the SP
    /// constructor, so a change to one should be made in both places.
    /// </summary>
    [OpusDB("DeleteBonding", 2170, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP DeleteBonding()
    {
      SP sp = new SP("DeleteBonding", OpusAppVer.Opus60, 0);

      // _commandLine is an instance field that every builder here reuses, so it is reset first;
      // without this the new script would be appended to the previous one.
      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[DeleteBonding]\n";
      _commandLine += "(\n";
      _commandLine += "\t@BondingGUID uniqueidentifier,\n";
      _commandLine += "\t@TS_Bonding timestamp\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      // A delete matches only while the stored timestamp equals the one the caller read. If the
      // row changed since then, no row is deleted and the procedure still ends without an error,
      // so callers have to check the affected row count to detect the conflict.
      _commandLine += "\tdelete from Bonding where BondingGUID = @BondingGUID and TS_Bonding = @TS_Bonding\n";
      _commandLine += "\t\t\n";
      _commandLine += "\tRETURN\n";


      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Same timestamp-guarded delete as DeleteBonding, applied to the Etch table and its EtchGUID
    /// and TS_Etch columns.
    /// </summary>
    [OpusDB("DeleteEtch", 2171, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP DeleteEtch()
    {
      SP sp = new SP("DeleteEtch", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[DeleteEtch]\n";
      _commandLine += "(\n";
      _commandLine += "\t@EtchGUID uniqueidentifier,\n";
      _commandLine += "\t@TS_Etch timestamp\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      _commandLine += "\tdelete from Etch where EtchGUID = @EtchGUID and TS_Etch = @TS_Etch\n";
      _commandLine += "\t\t\n";
      _commandLine += "\tRETURN\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Updates code, name and print text by GUID alone, with no timestamp check, so the last caller
    /// to write wins. TreatmentCode_ID is set by the insert procedure and is not changed here.
    /// </summary>
    [OpusDB("UpdateBonding", 2172, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP UpdateBonding()
    {
      SP sp = new SP("UpdateBonding", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[UpdateBonding]\n";
      _commandLine += "(\n";
      _commandLine += "\t@BondingGUID uniqueidentifier, \n";
      _commandLine += "\t@BondingCode nvarchar(10),\n";
      _commandLine += "\t@BondingName nvarchar(30),\n";
      _commandLine += "\t@PrintOutText nvarchar(30)\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      // SET NOCOUNT ON stops SQL Server from sending "rows affected" messages back to the client
      // for the update.
      _commandLine += "\tSET NOCOUNT ON;\n";
      _commandLine += "\tupdate Bonding set BondingCode = @BondingCode, BondingName = @BondingName, PrintOutText = @PrintOutText\n";
      _commandLine += "\twhere BondingGUID = @BondingGUID\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Same update as UpdateBonding, applied to the Etch table.
    /// </summary>
    [OpusDB("UpdateEtch", 2173, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP UpdateEtch()
    {
      SP sp = new SP("UpdateEtch", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[UpdateEtch]\n";
      _commandLine += "(\n";
      _commandLine += "\t@EtchGUID uniqueidentifier, \n";
      _commandLine += "\t@EtchCode nvarchar(10),\n";
      _commandLine += "\t@EtchName nvarchar(30),\n";
      _commandLine += "\t@PrintOutText nvarchar(30)\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      _commandLine += "\tSET NOCOUNT ON;\n";
      _commandLine += "\tupdate Etch set EtchCode = @EtchCode, EtchName = @EtchName, PrintOutText = @PrintOutText\n";
      _commandLine += "\twhere EtchGUID = @EtchGUID\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// The caller supplies the new BondingGUID, so the key is created on the client before the
    /// insert. The parameter list has no parentheses, which T-SQL accepts as equivalent to the
    /// bracketed form the other procedures use.
    /// </summary>
    [OpusDB("InsertBonding", 2174, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP InsertBonding()
    {
      SP sp = new SP("InsertBonding", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[InsertBonding]\n";
      _commandLine += "\t@BondingGUID uniqueidentifier,\n";
      _commandLine += "\t@BondingCode varchar(10),\n";
      _commandLine += "\t@BondingName varchar(30),\n";
      _commandLine += "\t@PrintOutText varchar(30),\n";
      _commandLine += "\t@TreatmentCode_ID int\n";
      _commandLine += "AS\n";
      _commandLine += "\tSET NOCOUNT ON;\n";
      _commandLine += "\tinsert into Bonding(BondingGUID,BondingCode, BondingName, PrintOutText, TreatmentCode_ID)\n";
      _commandLine += "\tvalues(@BondingGUID,@BondingCode, @BondingName, @PrintOutText, @TreatmentCode_ID)\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Same insert as InsertBonding, applied to the Etch table with its own GUID, code and name
    /// columns.
    /// </summary>
    [OpusDB("InsertEtch", 2175, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP InsertEtch()
    {
      SP sp = new SP("InsertEtch", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[InsertEtch]\n";
      _commandLine += "\t@EtchGUID uniqueidentifier,\n";
      _commandLine += "\t@EtchCode varchar(10),\n";
      _commandLine += "\t@EtchName varchar(30),\n";
      _commandLine += "\t@PrintOutText varchar(30),\n";
      _commandLine += "\t@TreatmentCode_ID int\n";
      _commandLine += "AS\n";
      _commandLine += "\tSET NOCOUNT ON;\n";
      _commandLine += "\tinsert into Etch(EtchGUID,EtchCode, EtchName, PrintOutText, TreatmentCode_ID)\n";
      _commandLine += "\tvalues(@EtchGUID,@EtchCode, @EtchName, @PrintOutText, @TreatmentCode_ID)\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// The trailing number 0x468 is passed both to the attribute and to the SP constructor, and the
    /// two must stay equal like the zero values of the other procedures.
    /// </summary>
    [OpusDB("SelectJournalDataByPatientID", 2231, OpusAppVer.Opus60, 0x468, OPUS.Main.OpusBuild.General)]
    public SP SelectJournalDataByPatientID()
    {
      SP sp = new SP("SelectJournalDataByPatientID", OpusAppVer.Opus60, 0x468);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE [dbo].[SelectJournalDataByPatientID] \n";
      _commandLine += "(\n";
      _commandLine += "@PatientID int\n";
      _commandLine += ")\n";
      _commandLine += "AS\t\n";
      _commandLine += "/* SET NOCOUNT ON */ \n";
      // Returns every Journal column for one patient (PID) in Dato order. A patient with no rows
      // gives an empty result set, not an error.
      _commandLine += "select * from Journal where PID = @PatientID\t\n";
      _commandLine += "order by Dato\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";

      sp.CommandLine = _commandLine;

      return sp;
    }



    /// <summary>
    /// The leading spaces and blank lines inside this script are ignored by SQL Server and have no
    /// effect on the procedure that gets created.
    /// </summary>
    [OpusDB("DeleteJournalDataByPatientID", 2232, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP DeleteJournalDataByPatientID()
    {
      SP sp = new SP("DeleteJournalDataByPatientID", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "\n";
      _commandLine += "            CREATE PROCEDURE dbo.DeleteJournalDataByPatientID \n";
      _commandLine += "            (\n";
      _commandLine += "            @PatientID int,\n";
      _commandLine += "            @JournalID int\n";
      _commandLine += "            )\n";
      _commandLine += "            AS\n";
      // Both the journal row ID and the patient ID must match, so passing a journal ID that
      // belongs to another patient deletes nothing.
      _commandLine += "            delete from Journal where @JournalID = ID and PID = @PatientID\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "            /* SET NOCOUNT ON */ \n";
      _commandLine += "            RETURN\n";
      _commandLine += "\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Returns one employee's journal button rows, sorted first by group and then by priority.
    /// </summary>
    [OpusDB("SelectJournalButtonSetupByEmployeeID", 2233, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
    public SP SelectJournalButtonSetupByEmployeeID()
    {
      SP sp = new SP("SelectJournalButtonSetupByEmployeeID", OpusAppVer.Opus60, 0);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.SelectJournalButtonSetupByEmployeeID\n";
      _commandLine += "@EmployeeID int\n";
      _commandLine += "AS\n";
      _commandLine += "\n";
      // Group is a reserved T-SQL keyword, so the column name has to be bracketed as [Group] to be
      // used in ORDER BY.
      _commandLine += "Select * from JournalButtonSetup where Employee_ID = @EmployeeID  order by [Group], Priority\n";
      _commandLine += "return\n";
      sp.CommandLine = _commandLine;

      return sp;
    }

    #endregion


    /// <summary>
    /// Builds a procedure that returns a day's bookings as one combined dynamic statement. It
    /// yields a booking result set, then a Period result set for the same bookings, and optionally
    /// a third SMS result set. Callers must read the result sets in that order.
    /// </summary>
    [OpusDB("SelectTodayList", 2240, OpusAppVer.Opus71, 2941, OPUS.Main.OpusBuild.General)]
    public SP SelectTodayList()
    {

      SP sp = new SP("SelectTodayList", OpusAppVer.Opus71, 2941);

      // This builder uses a local StringBuilder instead of the shared _commandLine field, so it
      // leaves that field untouched.
      StringBuilder sb = new StringBuilder();
      
      // @ActorID has no fixed meaning of its own. Depending on @SelectionType it is read as an
      // employee ID, a business ID, an enterprise ID or a resource type ID.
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
	  // @NextDay is the day after @GetDate. From it, @FromNextDay becomes midnight of that day,
	  // the lower bound for the next appointment search.
	  sb.Append("  DECLARE @NextDay DATETIME = DATEADD(day, 1, @GetDate) \n");
      sb.Append("  DECLARE @FromNextDay VARCHAR(25) \n");
      sb.Append("  DECLARE @Select VARCHAR(2000) \n");
      sb.Append("  DECLARE @From VARCHAR(2000) \n");
      sb.Append("  DECLARE @SelectPeriod VARCHAR(1000) \n");
      sb.Append("  DECLARE @SelectNextAppointment VARCHAR(2000) \n");
      sb.Append("  DECLARE @OrderBy VARCHAR(1000) \n");
      sb.Append("  DECLARE @Where VARCHAR(1000) \n");
      sb.Append("  DECLARE @SelectTodayList NVARCHAR(2200) \n");
      sb.Append("  DECLARE @SelectSMSList NVARCHAR(1000) \n");
      sb.Append("  DECLARE @OrderByPeriod VARCHAR(1000) \n");
	  sb.Append(" \n");
      // The day bounds are built as text in the yyyymmdd form, e.g. 5 March 2024 gives
      // '20240305 00:00:00' and '20240305 23:59:59', and are spliced into the dynamic
      // SQL as quoted literals. A NULL @GetDate makes both texts NULL and so the whole statement
      // NULL.
      sb.Append("  SET @FromDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 00:00:00' \n");
      sb.Append("  SET @ToDateText = CONVERT(VARCHAR(8), @GetDate, 112) + ' 23:59:59' \n");
	  sb.Append("  SET @FromNextDay = CONVERT(VARCHAR(8), @NextDay, 112) + ' 00:00:00' \n");
      sb.Append(" \n");
      // The two branches build the same columns, except that @xrayInfo = 1 also returns the
      // patient's X-ray dates and BoxNo. Any column added to one branch has to be added to the
      // other as well.
      sb.Append("  IF( @xrayInfo = 1 ) \n");
      sb.Append("    BEGIN \n");
      // Inside this N'...' literal, each doubled quote becomes a single quote in the dynamic SQL,
      // so '''' yields an empty string for Pride. EmployeeNo is zero-padded to four digits: 7
      // becomes '0007 ' plus the name, and a NULL name adds ''. DentalRecord counts that day's
      // Journal rows for the patient, excluding the listed Kode values, that are dated after
      // arrival or have no arrival time. JournalFinished counts the same rows where
      // JournalFinished = 1.
      sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, C.AddressProtection, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
      sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished, C.XRayDate, C.OPGDate, C.BWDate, C.BoxNo  ' \n");
	  sb.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
      sb.Append("    END \n");
      sb.Append("  ELSE \n");
      sb.Append("    BEGIN \n");
      sb.Append("        SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Business_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, C.Protected, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, C.SMS, C.AddressProtection, E.ActorID As EmployeeID, RIGHT(''0000'' + Convert(varchar, E.EmployeeNo), 4) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null))  AS DentalRecord, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND DATO BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + \n");
      sb.Append("                      ''' AND (Dato > PatientHasArrived  OR PatientHasArrived is null) AND JournalFinished = 1)  AS JournalFinished  ' \n");
      sb.Append("        SET @From = N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID ' \n");
      sb.Append("    END \n");
      sb.Append(" \n");
      // The right outer join keeps every lnkBookingSMS row, so a link without a matching SMS row
      // comes back with NULL Type, Sent and Status. Each selection branch below appends its own
      // filter to this text.
      sb.Append("  SET @SelectSMSList = ' SELECT lnk.Booking_ID, SMS.Type, SMS.Sent, SMS.Status    FROM  SMS RIGHT OUTER JOIN   lnkBookingSMS lnk ON SMS.SMSID = lnk.SMS_ID LEFT OUTER JOIN   Booking BO ON lnk.Booking_ID = BO.BookingID   WHERE BO.Start BETWEEN ''' + @FromDateText + '''  AND ''' + @ToDateText + '''' \n");
      sb.Append(" \n");
      // Each selection branch sets three things together: the booking WHERE clause, the extra
      // filter on the SMS list and the NextAppointment subquery. Changing the filter in one of
      // these means changing the other two to match.
      sb.Append("  IF ( @SelectionType = 1 ) \n");
      sb.Append("    BEGIN \n");
      // Selection type 1 filters on the responsible employee. @ActorID is an INT, so CONVERT only
      // ever adds digits and a sign to the SQL text.
      sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
      sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.RespEmployee_ID = ' + CONVERT(VARCHAR(15), @ActorID) \n");
      // NextAppointment is the earliest booking for the same patient, starting from the next day,
      // with status 1 or 2, under the same scope. In type 1, E.ActorID equals B.RespEmployee_ID,
      // which the WHERE clause ties to @ActorID.
      sb.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.RespEmployee_ID = E.ActorID AND NB.Status IN (1,2)) AS NextAppointment ' \n");
      sb.Append("    END \n");
      sb.Append("  IF ( @SelectionType = 2 ) \n");
      sb.Append("    BEGIN \n");
      // Selection type 2 filters on the business that the booking belongs to.
      sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
      sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID  =  ' + CONVERT(VARCHAR(15), @ActorID) \n");
      sb.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Business_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ' AND NB.Status IN (1,2)) AS NextAppointment ' \n");
      sb.Append("    END \n");
      sb.Append("  IF ( @SelectionType = 4 ) \n");
      sb.Append("    BEGIN \n");
      // Selection type 4 widens the scope to every business whose Enterprise_ID equals @ActorID,
      // using the BusinessActor table.
      sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID IS NULL AND B.Status IN (1, 2) AND B.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') ' \n");
      sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND  BO.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') ' \n");
      sb.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Business_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = ' + CONVERT(VARCHAR(15), @ActorID) + ') AND NB.Status IN (1,2)) AS NextAppointment ' \n");
      sb.Append("    END \n");
      sb.Append("  IF ( @SelectionType = 3 OR @SelectionType > 4 ) \n");
      sb.Append("    BEGIN \n");
      // Type 3 and every value above 4 share this branch, which filters on resources whose
      // ResourceTypeID equals @ActorID.
      sb.Append("        SET @Where = ' WHERE B.Start BETWEEN ' + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
      sb.Append("        SET @SelectSMSList = @SelectSMSList + ' AND BO.Resource_ID  IN  (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) ' \n");
      // Like the day filter above, this uses IN against the subquery, so a resource type with
      // several resources matches bookings on any of them.
      sb.Append("        SET @SelectNextAppointment = ', (SELECT MIN(NB.Start) FROM Booking AS NB WHERE NB.Actor_ID = B.Actor_ID AND Start >= ''' + @FromNextDay + ''' AND NB.Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceTypeID = ' + CONVERT(VARCHAR(15), @ActorID) + ' ) AND NB.Status IN (1,2)) AS NextAppointment ' \n");
      sb.Append("    END \n");
      sb.Append(" \n");
      // Bookings are sorted by start time, then by status, employee and resource, and finally by
      // patient name and CustomerNo.
      sb.Append("  SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo' \n");
      // The Period query reuses @Where, which refers to B.Start, B.Status and other B columns, so
      // Booking has to be joined here under the same alias B.
      sb.Append("  SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID' \n");
      sb.Append("  SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd' \n");
      // The two SELECT statements are joined into one batch, so a single EXEC returns both result
      // sets: bookings first, then Period rows.
      sb.Append("  SET @SelectTodayList = @Select + + @SelectNextAppointment + @From + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod \n");
      sb.Append(" \n");
      sb.Append("  --print @SelectTodayList \n");
      sb.Append("  EXEC Sp_executesql @SelectTodayList \n");
      sb.Append(" \n");
      // The SMS list runs as a separate EXEC, so it only adds a third result set when
      // @SMSBookingInfo = 1.
      sb.Append("  IF( @SMSBookingInfo = 1 ) \n");
      sb.Append("    EXEC Sp_executesql @SelectSMSList \n");
      sb.Append(" \n");
      sb.Append("  RETURN");

      sp.CommandLine = sb.ToString();

      return sp;
    }

    /// <summary>
    /// Builds a procedure that lists WorkPeriod rows with Duration &gt; 0 for the given employees,
    /// optionally narrowed to given resources, a date range and a number of days.
    /// </summary>
    [OpusDB("SelectWorkPeriodList", 2250, OpusAppVer.Opus71, 2962, OPUS.Main.OpusBuild.General)]
    public SP SelectWorkPeriodList()
    {
      SP sp = new SP("SelectWorkPeriodList", OpusAppVer.Opus71, 2962);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodList\n";
      // @EmployeeID and @Resources are comma-separated ID lists. @Resources has no default value,
      // so callers must always pass it.
      _commandLine += "@GetFromDate DateTime = null,\n";
      _commandLine += "@GetToDate DateTime = null,\n";
      _commandLine += "@EmployeeID varchar(500) = '',\n";
      _commandLine += "@NoOfDays int = 0,\n";
      _commandLine += "@Resources varchar(600)\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table \tWorkPeriod \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText varchar(25)\n";
      _commandLine += "DECLARE @ToDateText varchar(25)\n";
      _commandLine += "DECLARE @Select varchar(2000)\n";
      _commandLine += "DECLARE @OrderBy varchar(50)\n";
      _commandLine += "DECLARE @Where varchar(1000)\n";
      _commandLine += "DECLARE @SelectWorkPeriodList nvarchar(2500)\n";
	  _commandLine += "\n";
      _commandLine += "\n";
	  _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart, Duration DESC'\n";
      // The date text is not zero-padded: 5 March 2024 gives '2024-3-5 00:00:00'. The upper bound
      // is set to 23:59:00.
      _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
      _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
      _commandLine += "\n";
      // A NULL @Resources fails the <> '' test and takes the else branch, the same way an empty
      // string does.
      _commandLine += "if (@Resources <> '')\n";
      _commandLine += "BEGIN\n";
      // Both the ID and the list are wrapped in commas, and the spaces are removed from the list.
      // For example, Resource_ID 12 against '3, 12,40' looks for ',12,' in ',3,12,40,' and finds
      // it, while ID 1 cannot match inside 12. Rows with no resource are kept as well.
      _commandLine += "	SET @Where = ' Duration > 0 AND (CHARINDEX('','' + CAST(Resource_ID AS varchar(12)) + '','', '','' + REPLACE(@Resources, '' '', '''') + '','') > 0 OR Resource_ID IS NULL ) '\n";
      // With @EmployeeID left at its default of '', the searched text is ',,', so no row matches
      // and the result is empty.
      _commandLine += "	SET @Where = @Where + '  AND CHARINDEX('','' + CAST(WorkPeriod.Employee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0'\n";
      _commandLine += "END\n";
      _commandLine += "else\n";
      _commandLine += "BEGIN\n";
      _commandLine += "	SET @Where =  ' Duration > 0 AND  CHARINDEX('','' + CAST(WorkPeriod.Employee_ID AS varchar(12)) + '','', '','' + REPLACE(@EmployeeID, '' '', '''') + '','') > 0'\n";
      _commandLine += "END\n";
      _commandLine += "\n";
      // Both dates filter PeriodStart by BETWEEN. Only a from date gives PeriodStart >=, and only
      // a to date gives PeriodEnd <=. With neither date, there is no date filter at all.
      _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
      _commandLine += "\n";
      _commandLine += "else if (not @GetFromDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
      _commandLine += "	\n";
      _commandLine += "else if ( not @GetToDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
	  _commandLine += "\n";
      _commandLine += "SET @Select = N'SELECT * FROM WorkPeriod '\n";
      _commandLine += "\n";
      // When @NoOfDays is nonzero, a derived table WP is cross-joined in and limited to up to
      // @NoOfDays distinct (year, day-of-year) groups taken from rows that match @Where. The outer
      // rows must fall on one of those days and also pass @Where. For example, 3 keeps at most
      // three days.
      _commandLine += "if(@NoOfDays <> 0)\n";
      _commandLine += "BEGIN\n";
      _commandLine += "	SET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' DATEPART(year, PeriodStart) AS YEAR,DATEPART(dayofyear, PeriodStart) AS DAYOFYEAR from WORKPERIOD WHERE ' + @Where\n";
      _commandLine += "	SET @Select = @Select + N' GROUP BY DATEPART(year, PeriodStart),DATEPART(dayofyear, PeriodStart)) as WP WHERE WP.YEAR = DATEPART(year, WorkPeriod.PeriodStart) AND WP.DAYOFYEAR = DATEPART(dayofyear, WorkPeriod.PeriodStart) AND' \n";
      _commandLine += "END\n";
      _commandLine += "else\n";
      // @Where begins with a space, so appending it after ' WHERE' here, or after the trailing AND
      // above, gives valid SQL.
      _commandLine += "	SET @Select = @Select + N' WHERE'\n";
      _commandLine += "\n";
      _commandLine += "SET @SelectWorkPeriodList =  @Select + @Where + @OrderBy\n";
      _commandLine += "\n";
      // @Resources and @EmployeeID are referenced by name inside @Where rather than spliced in as
      // text, so they must be passed to sp_executesql as parameters. The date texts, by contrast,
      // are spliced in as quoted literals.
      _commandLine += "EXEC sp_executesql @SelectWorkPeriodList, N'@Resources varchar(600), @EmployeeID varchar(500)', @Resources = @Resources, @EmployeeID = @EmployeeID\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";

      sp.CommandLine = _commandLine;

      return sp;
    }

    /// <summary>
    /// Same as SelectWorkPeriodList but without an employee filter, so it covers every employee's
    /// work periods.
    /// </summary>
    [OpusDB("SelectWorkPeriodListCallcenter", 2251, OpusAppVer.Opus71, 2962, OPUS.Main.OpusBuild.General)]
    public SP SelectWorkPeriodListCallcenter()
    {
      SP sp = new SP("SelectWorkPeriodListCallcenter", OpusAppVer.Opus71, 2962);

      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodListCallcenter\n";
      _commandLine += "@GetFromDate DateTime = null,\n";
      _commandLine += "@GetToDate DateTime = null,\n";
      _commandLine += "@NoOfDays int = 0,\n";
      _commandLine += "@Resources varchar(600)\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table \tWorkPeriod \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText varchar(25)\n";
      _commandLine += "DECLARE @ToDateText varchar(25)\n";
      _commandLine += "DECLARE @Select varchar(2000)\n";
      _commandLine += "DECLARE @OrderBy varchar(50)\n";
      _commandLine += "DECLARE @Where varchar(1000)\n";
      _commandLine += "DECLARE @SelectWorkPeriodListCallcenter nvarchar(3000)\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart, Duration DESC'\n";
      _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
      _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
      _commandLine += "\n";
      _commandLine += "if (@Resources <> '')\n";
      _commandLine += "BEGIN\n";
      // Unlike SelectWorkPeriodList, there is no OR Resource_ID IS NULL here. A NULL Resource_ID
      // makes CHARINDEX return NULL, so those rows are excluded whenever @Resources is given.
      _commandLine += "	SET @Where = ' Duration > 0 AND CHARINDEX('','' + CAST(Resource_ID AS varchar(12)) + '','', '','' + REPLACE(@Resources, '' '', '''') + '','') > 0 '\n";
      _commandLine += "END\n";
      _commandLine += "ELSE\n";
      _commandLine += "BEGIN\n";
      // With an empty @Resources, the only filter is Duration > 0, plus any date condition added
      // below.
      _commandLine += "	SET @Where =  ' Duration > 0 '\n";
      _commandLine += "END\n";
      _commandLine += "\n";
      _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
      _commandLine += "\n";
      _commandLine += "else if (not @GetFromDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
      _commandLine += "	\n";
      _commandLine += "else if ( not @GetToDate is null)\n";
      _commandLine += "	SET @Where = @Where + ' AND PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
      _commandLine += "\n";
      _commandLine += "SET @Select = N'SELECT * FROM WorkPeriod '\n";
      _commandLine += "\n";
      _commandLine += "if(@NoOfDays <> 0)\n";
      _commandLine += "BEGIN\n";
      // This works the same as the @NoOfDays day limit in SelectWorkPeriodList, using this
      // procedure's own @Where.
      _commandLine += "	SET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' DATEPART(year, PeriodStart) AS YEAR,DATEPART(dayofyear, PeriodStart) AS DAYOFYEAR from WORKPERIOD WHERE ' + @Where\n";
      _commandLine += "	SET @Select = @Select + N' GROUP BY DATEPART(year, PeriodStart),DATEPART(dayofyear, PeriodStart)) as WP WHERE WP.YEAR = DATEPART(year, WorkPeriod.PeriodStart) AND WP.DAYOFYEAR = DATEPART(dayofyear, WorkPeriod.PeriodStart) AND' \n";
      _commandLine += "END\n";
      _commandLine += "else\n";
      _commandLine += "	SET @Select = @Select + N' WHERE'\n";
      _commandLine += "\n";
      _commandLine += "SET @SelectWorkPeriodListCallcenter =  @Select + @Where + @OrderBy\n";
      _commandLine += "\n";
      // Only @Resources appears inside the dynamic text, so it is the only parameter declared and
      // passed.
      _commandLine += "EXEC sp_executesql @SelectWorkPeriodListCallcenter, N'@Resources varchar(600)', @Resources = @Resources\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";
      
      sp.CommandLine = _commandLine;

      return sp;
    }
  }
}
