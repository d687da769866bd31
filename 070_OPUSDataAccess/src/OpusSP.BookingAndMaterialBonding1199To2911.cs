/*
 * Builds the SQL Server creation scripts for three stored procedures and returns each one as an SP
 * object. The SP pairs the procedure name with the app version and build at which that script
 * starts and ends. Every builder follows the same steps: create the SP, clear the shared
 * _commandLine field, append the CREATE PROCEDURE text to it, copy the text to sp.CommandLine, and
 * return the SP. Because _commandLine is a single field for the whole class, those steps must run
 * in that order within one call, and two builders must not run on the same instance at once. The
 * two SelectMaterialbondingByOCode builders give adjacent build ranges under one procedure name,
 * so together they span Opus60 build 0 to Opus71 build 2911.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The attribute and the SP constructor describe the same version range, from Opus60 build
        /// 1159 to Opus60 build 1199, and they must be kept in step.
        /// </summary>
        [OpusDB("SelectBookingDynamicByID", 1780, OpusAppVer.Opus60, 1159, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1199)]
        public SP SelectBookingDynamicByID1199()
        {
            // The SP carries the same procedure name and version range as the OpusDB attribute
            // above, so a change to one has to be made in the other too.
            SP sp = new SP("SelectBookingDynamicByID",
            OpusAppVer.Opus60, 1159, "",
            OpusAppVer.Opus60, 1199);

            // _commandLine is shared by every builder in this partial class, and the script below
            // is added with +=. Clearing the field first keeps text left by an earlier builder
            // from ending up in front of CREATE PROCEDURE, which would give a script with two
            // procedures or a broken one.
            _commandLine = "";

            // Each optional table is returned only when its bit flag is 1, and every flag defaults
            // to 0. A caller has to read the result sets in the order written here and skip the
            // ones it did not request, or it will map the wrong table.
            _commandLine += " CREATE PROCEDURE dbo.SelectBookingDynamicByID\n" +
            "@BookingID int,\n" +
            "@Period bit = 0,\n" +
            "@Resource bit = 0,\n" +
            "@Employee bit = 0,\n" +
            "@Patient bit = 0,\n" +
            "@User	bit = 0,\n" +
            "@Treatment bit = 0,\n" +
            "@BookingHistory bit = 0,\n" +
            "@SMS bit = 0\n" +
            "AS \n" +
            "/* \n" +
            "Returns: \n" +
            "Table 	Booking		always \n" +
            "Table	Period		optional\n" +
            "Table	Resource	optional\n" +
            "Table 	Employee	optional\n" +
            "Table 	Patient	optional\n" +
            "Table	User		optional\n" +
            "Table 	Treatment	optional\n" +
            "Table	BookingHistory	optional\n" +
            "*/ \n" +
            "SET NOCOUNT ON; \n" +
            "\n" +
            "Exec SelectBookingByID @BookingID\n" +
            "\n" +
            "if (@Period  = 1)	\n" +
            "	SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking\n" +
            "	FROM (Period INNER JOIN Booking ON BookingID = Booking_ID) \n" +
            "	WHERE Booking_ID = @BookingID\n" +
            "\n" +
            "if (@Resource  = 1)	\n" +
            "	SELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n" +
            "	FROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n" +
            "	WHERE BookingID = @BookingID\n" +
            "\n" +
            "if (@Employee  = 1)	\n" +
            "	SELECT BookingID,  ActorID, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo\n" +
            "	FROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n" +
            "	WHERE BookingID = @BookingID\n" +
            "\n" +
            "if (@Patient  = 1)	\n" +
            "	SELECT BookingID,  MA.ActorID, ActorType, CustomerNo, FirstName, LastName, BirthDate, DisplayedPersonalNo, PersonalNo, DisplayedName\n" +
            "	FROM MainActor MA INNER JOIN CustomerActor CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID\n" +
            "	WHERE BookingID = @BookingID\n" +
            "\n" +
            "if (@User  = 1)	\n" +
            "	SELECT BookingID,  UserID, ShortName\n" +
            "	FROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n" +
            "	WHERE BookingID = @BookingID\n" +
            "\n" +
            "if (@Treatment = 1)	\n" +
            "BEGIN\n" +
            "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n" +
            "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n" +
            "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n" +
            "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n" +
            "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n" +
            "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n" +
            "	WHERE BookingID = @BookingID\n" +
            "\n" +
            "	\n" +
            "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n" +
            "	FROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n" +
            "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n" +
            "	WHERE BookingID = @BookingID \n" +
            "END\n" +
            "\n" +
            "\n" +
            "if (@BookingHistory = 1)	\n" +
            "	SELECT BookingHistory.*, BookingID\n" +
            "	FROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n" +
            "	WHERE BookingID = @BookingID	\n" +
            "		\n" +
            "			\n" +
            "if (@SMS = 1)	\n" +
            "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status \n" +
            "	FROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n" +
            "	INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n" +
            "	WHERE BookingID = @BookingID	\n" +
            "\n" +
            "RETURN\n";

            // The treatment branch returns two result sets: the treatment rows, then the journal
            // rows linked through DentalRecord_ID. With @Period = 1 and @Treatment = 1, the sets
            // after the SelectBookingByID output are Period, treatment, journal. If a treatment's
            // Name is '', the Name column falls back to the first 20 characters of Text, or to 20
            // spaces when Text is null. EmployeeNo is padded or cut to three characters, so 7
            // becomes '007' and 1234 becomes '234'.
            sp.CommandLine = _commandLine;

            // The employee query uses a LEFT JOIN. A booking with no responsible employee
            // therefore still yields one row, with null ActorID and EmployeeNo. The resource,
            // patient and user queries use INNER JOIN, so a missing link gives an empty result
            // set. That empty set is still sent, which keeps the position of the later tables
            // unchanged.
            return sp;
        }

        /// <summary>
        /// This is the first definition of this procedure, starting from build 0. It is followed by
        /// the 2911 variant below, which starts where this one ends, at build 1201.
        /// </summary>
        [OpusDB("SelectMaterialbondingByOCode", 2165, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1201)]
        public SP SelectMaterialbondingByOCode1201()
        {
            // The only parameter is the int @oCode, which is compared with TreatmentCode_ID in
            // four tables. Each set uses SELECT *, so its columns follow the current schema of
            // that table. A column added to Material changes the first result set with no change
            // here.
            SP sp = new SP("SelectMaterialbondingByOCode",
            OpusAppVer.Opus60, 0, "",
            OpusAppVer.Opus60, 1201);

            // Cleared for the same reason as in the other builders. SET NOCOUNT ON in the script
            // stops the server from sending a row-count message after each SELECT, so the client
            // receives only the result sets themselves.
            _commandLine = "";

            // The six result sets are Material, Bonding, Etch, Liner, TreatmentColour and
            // Measurement, in that order. The last two are not filtered by @oCode.
            _commandLine += 
            "CREATE PROCEDURE [dbo].[SelectMaterialbondingByOCode]" + "\n" +
            "	@oCode int" + "\n" +
            "AS" + "\n" +
            "	SET NOCOUNT ON;" + "\n" +
            "    -- Insert statements for procedure here" + "\n" +
            "	SELECT * from Material where TreatmentCode_ID = @oCode" + "\n" +
            "	select * from Bonding where TreatmentCode_ID = @oCode" + "\n" +
            "	select * from Etch where TreatmentCode_ID = @oCode" + "\n" +
            "	SELECT * FROM Liner where TreatmentCode_ID = @oCode" + "\n" +
            "	select * from TreatmentColour" + "\n" +
            "	select * from Measurement" + "\n";
            
            // For an @oCode that has no rows in Material, Bonding, Etch or Liner, the caller still
            // gets six result sets. The first four are empty, and the last two hold the whole
            // TreatmentColour and Measurement tables.
            sp.CommandLine = _commandLine;

            // Only the script is stored in the SP here. Nothing in this method runs it against a
            // database.
            return sp;
        }
        /// <summary>
        /// This variant starts at build 1201, which is where SelectMaterialbondingByOCode1201 ends,
        /// so the two ranges meet without a gap.
        /// </summary>
        [OpusDB("SelectMaterialbondingByOCode", 2165, OpusAppVer.Opus60, 1201, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2911)]

        public SP SelectMaterialbondingByOCode2911()
        {
            // This range crosses app versions. It starts at Opus60 build 1201 and ends at Opus71
            // build 2911. The attribute repeats the procedure name and the number 2165 used by the
            // 1201 variant, and only the ranges differ between the two.
            SP sp = new SP("SelectMaterialbondingByOCode",
            OpusAppVer.Opus60, 1201, "",
            OpusAppVer.Opus71, 2911);

            // Cleared before appending, as in every builder. This script returns seven result
            // sets: five from MaterialRegister, then TreatmentColour and Measurement. The 1201
            // variant returns six, so code that reads the sets by position must expect the count
            // that matches the variant in force.
            _commandLine = "";

            // It reads all article kinds from MaterialRegister, told apart by OpusArticleType: 1
            // for material, 3 for bonding, 4 for etch, 2 for liner and 5 for cement. The sets come
            // out in the order material, bonding, etch, liner, cement, which is not the numeric
            // order of the type values.
            _commandLine +=
            "CREATE PROCEDURE [dbo].[SelectMaterialbondingByOCode]" + "\n" +
            "	@oCode int" + "\n" +
            "AS" + "\n" +
            "	SET NOCOUNT ON;" + "\n" +
            "" + "\n" +

                "	SELECT	MaterialRegisterGUID as MaterialGUID, TS_Material," + "\n" +
                "			ArticleID, ArticleNumber, ArticleName as MaterialName, PrintOutText, " + "\n" +
                "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID" + "\n" +
                "	from MaterialRegister left join " + "\n" +
                "					lnkMaterialTreatmentCode on " + "\n" +
                "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID" + "\n" +
                "	where	TreatmentCode_ID = @oCode and" + "\n" +
                "			InUse = 1 and OpusArticleType = 1" + "\n" +
            "" + "\n" +


                "	SELECT	MaterialRegisterGUID as BondingGUID, TS_Material as TS_Bonding," + "\n" +
                "			ArticleID, ArticleNumber, ArticleName as BondingName, PrintOutText, " + "\n" +
                "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID" + "\n" +
                "	from MaterialRegister left join " + "\n" +
                "					lnkMaterialTreatmentCode on " + "\n" +
                "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID" + "\n" +
                "	where TreatmentCode_ID = @oCode and" + "\n" +
                        "								InUse = 1 and OpusArticleType = 3" + "\n" +
            "" + "\n" +


                "	SELECT	MaterialRegisterGUID as EtchGUID, TS_Material as TS_Etch," + "\n" +
                "			ArticleID, ArticleNumber, ArticleName as EtchName, PrintOutText, " + "\n" +
                "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID" + "\n" +
                "	from MaterialRegister left join " + "\n" +
                "					lnkMaterialTreatmentCode on " + "\n" +
                "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID" + "\n" +
                "	where TreatmentCode_ID = @oCode and" + "\n" +
                        "								InUse = 1 and OpusArticleType = 4" + "\n" +
            "" + "\n" +

                

                "	SELECT	MaterialRegisterGUID as LinerGUID, TS_Material as TS_Liner," + "\n" +
                "			ArticleID, ArticleNumber, ArticleName as LinerName, PrintOutText, " + "\n" +
                "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID" + "\n" +
                "	from MaterialRegister left join " + "\n" +
                "					lnkMaterialTreatmentCode on " + "\n" +
                "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID" + "\n" +
                "	where TreatmentCode_ID = @oCode and" + "\n" +
                        "								InUse = 1 and OpusArticleType = 2" + "\n" +
            "" + "\n" +


                "	SELECT	MaterialRegisterGUID as CementGUID, TS_Material as TS_Cement," + "\n" +
                "			ArticleID, ArticleNumber, ArticleName as CementName, PrintOutText, " + "\n" +
                "			OpusRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, TreatmentCode_ID" + "\n" +
                "	from MaterialRegister left join " + "\n" +
                "					lnkMaterialTreatmentCode on " + "\n" +
                "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID" + "\n" +
                "	where TreatmentCode_ID = @oCode and" + "\n" +
                        "								InUse = 1 and OpusArticleType = 5" + "\n" +
            "" + "\n" +

            "	" + "\n" +

            "	select * from TreatmentColour" + "\n" +
            "	select * from Measurement" + "\n";

            // Each of the five MaterialRegister queries renames its GUID, timestamp and name
            // columns for its kind, such as BondingGUID, TS_Bonding and BondingName. A reader can
            // therefore tell the sets apart by column name as well as by position. The WHERE test
            // on TreatmentCode_ID drops register rows that have no matching
            // lnkMaterialTreatmentCode row, so only articles linked to @oCode with InUse = 1 come
            // back. An article with OpusArticleType 2 appears in the fourth set, not the second.
            sp.CommandLine = _commandLine;

            // As with the other builders, the returned SP only carries the script and its version
            // range.
            return sp;
        }

        /// <summary>
        /// The range runs from Opus60 build 1186 to build 1204, and the SP constructor below must
        /// carry the same values.
        /// </summary>
        [OpusDB("SelectGhostBookingDynamic", 2630, OpusAppVer.Opus60, 1186, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1204)]
        public SP SelectGhostBookingDynamic1204()
        {
            // The procedure has the same name in the attribute and in this constructor. The start
            // build 1186 and end build 1204 appear in both places.
            SP sp = new SP("SelectGhostBookingDynamic",
            OpusAppVer.Opus60, 1186, "",
            OpusAppVer.Opus60, 1204);

            // Cleared before appending. @FromDateText is today's date at midnight: CONVERT style
            // 112 gives yyyymmdd, and ' 00:00:00' is added to it. If the procedure runs at 15:30,
            // a booking that started at 09:00 the same day still passes the [Start] >=
            // @FromDateText test in the appointments query, while one from the day before does
            // not.
            _commandLine = "";

            // A value of 0 for @Business_ID, @Employee_ID or @Patient_ID turns that filter off,
            // and the same three filters are repeated in every query.
            _commandLine += 
            "                     CREATE PROCEDURE dbo.SelectGhostBookingDynamic\n" +
            "@Business_ID int,\n" +
            "@Employee_ID int,\n" +
            "@Patient_ID int,\n" +
            "@Period bit = 0,\n" +
            "@Appointments bit = 0,\n" +
            "@Treatment bit = 0,\n" +
            "@DentalRecord bit = 0,\n" +
            "@BookingHistory bit = 0\n" +
            "AS \n" +
            "/* \n" +
            "Returns: \n" +
            "Table 	GhostBooking	always \n" +
            "*/ \n" +
            "SET NOCOUNT ON; \n" +
            "\n" +
            "DECLARE @FromDateText DateTime\n" +
            "SET @FromDateText = CONVERT(varchar(8), GetDate(), 112) + ' 00:00:00'\n" +
            "\n" +
            "	SELECT GhostBooking.*, Booking.OriginalBookingID AS BookingOriginalID, \n" +
            "	Customer.CustomerNo, Customer.DisplayedPersonalNo, Customer.LastName, Customer.FirstName, Customer.[Home], Customer.[Work], Customer.Mobile,  \n" +
            "	RIGHT('000' + Convert(varchar, RegEmployee.EmployeeNo), 3)  + ' ' + RegEmployee.DisplayedName AS EmpRegdisplayedName,  \n" +
            "	RIGHT('000' + Convert(varchar, EmployeeSimple.EmployeeNo), 3)  + ' ' + EmployeeSimple.DisplayedName AS EmpDisplayedName\n" +
            "	FROM GhostBooking LEFT JOIN Customer ON GhostBooking.Actor_ID = Customer.ActorID\n" +
            "	LEFT JOIN EmployeeSimple AS RegEmployee ON Customer.RespEmployee_ID = RegEmployee.ActorID\n" +
            "	LEFT JOIN EmployeeSimple ON GhostBooking.RespEmployee_ID = EmployeeSimple.ActorID\n" +
            "	LEFT JOIN Booking ON GhostBooking.OriginalBooking_ID = Booking.BookingID\n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "	ORDER BY GhostBookingID\n" +
            "\n" +
            "if (@Period  = 1)	\n" +
            "BEGIN\n" +
            "	SELECT   GhostBooking.GhostBookingID, Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, EmployeeSimple.Colour, GhostBooking.TS_Booking\n" +
            "	FROM (Period INNER JOIN GhostBooking ON GhostBookingID = Booking_ID) LEFT JOIN EmployeeSimple ON EmployeeSimple.ActorID = Period.Employee_ID\n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "END" + "\n" +
            "\n" +
            "if (@Appointments  = 1)	\n" +
            "BEGIN" + "\n" +
            "	SELECT GhostBooking.GhostBookingID, EmployeeSimple.DisplayedName AS BookingEmployee, Booking.*\n" +
            "	FROM Booking INNER JOIN GhostBooking  ON GhostBooking.Actor_ID = Booking.Actor_ID \n" +
            "	LEFT JOIN EmployeeSimple ON Booking.RespEmployee_ID = EmployeeSimple.ActorID\n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "	AND [Start] >= @FromDateText\n" +
            "	ORDER BY GhostBooking.GhostBookingID, Booking.[Start]\n" +
            "END\n" +
            "\n" +
            "if (@Treatment = 1)	\n" +
            "BEGIN\n" +
            "	SELECT GhostBookingID,  lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, PriceList_GUID, InsurancePriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, Treatment.TreatmentCode_ID,  Price.PriceCode \n" +
            "	FROM lnkBookingTreatment  INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n" +
            "	INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n" +
            "	INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n" +
            "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n" +
            "	INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n" +
            "	LEFT JOIN Price ON Price.PriceGUID = Price_GUID  \n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "END\n" +
            "	\n" +
            "if (@DentalRecord = 1)	\n" +
            "BEGIN\n" +
            "	SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n" +
            "	FROM lnkBookingTreatment \n" +
            "	INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n" +
            "	INNER JOIN GhostBooking ON GhostBooking.GhostBookingID = lnkBookingTreatment.Booking_ID \n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "\n" +
            "\n" +
            "END\n" +
            "\n" +
            "	\n" +
            "if (@BookingHistory = 1)	\n" +
            "BEGIN\n" +
            "	SELECT  GhostBooking.GhostBookingID, BookingHistory.*\n" +
            "	FROM BookingHistory \n" +
            "	LEFT JOIN GhostBooking ON   GhostBooking.OriginalBooking_ID = BookingHistory.OldBooking_ID\n" +
            "	WHERE (GhostBooking.RespEmployee_ID = @Employee_ID OR @Employee_ID = 0)\n" +
            "	AND (GhostBooking.Business_ID = @Business_ID OR @Business_ID = 0)\n" +
            "	AND (GhostBooking.Actor_ID = @Patient_ID OR @Patient_ID = 0)\n" +
            "	AND Type IN (3, 4, 5)\n" +
            "	ORDER BY GhostBookingID\n" +
            "	\n" +
            "END\n" +
            "\n" +
            "RETURN\n";

            // The appointments query joins bookings to ghost bookings by patient Actor_ID. One
            // ghost booking therefore lists every booking of that patient from today on, sorted by
            // ghost booking and then by start. The history query uses a LEFT JOIN. When all three
            // filters are 0, history rows of type 3, 4 or 5 that match no ghost booking still come
            // back, with a null GhostBookingID. In the treatment query, PriceCode is null where no
            // Price row matches.
            sp.CommandLine = _commandLine;

            // The first ghost-booking query is not inside any if, so it runs even when every flag
            // is 0. For example, @Business_ID = 5 with @Employee_ID = 0 and @Patient_ID = 0
            // returns every ghost booking of business 5, whatever its employee or patient.
            return sp;
        }

    }
}
