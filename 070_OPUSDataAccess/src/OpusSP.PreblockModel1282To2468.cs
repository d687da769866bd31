/*
 * Builds the T-SQL text of several stored procedures as CREATE PROCEDURE scripts and returns each
 * one in an SP object after setting its CommandLine. The scripts read booking models with their
 * periods and treatment links, pick a free customer number from a configured or sliding range, and
 * read, insert or update preblock models. Each method carries an OpusDB attribute whose procedure
 * name and version values match the ones passed to the SP constructor. Every method except
 * SelectBookingModelDynamic2120 assembles its text in the shared _commandLine field and clears it
 * first, so that text stays in the field until the next such call resets it.
 */
namespace OPUS.DataAccess
{
    using System;

    internal partial class OpusSP
    {

        [OpusDB("SelectBookingModelDynamic", 1980, OpusAppVer.Opus71, 2079, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
        public OPUS.DataAccess.SP SelectBookingModelDynamic2120()
        {
            // The name and the two version pairs passed here are the same values the attribute
            // above carries; the empty string sits between them.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("SelectBookingModelDynamic", OpusAppVer.Opus71, 2079, "", OpusAppVer.Opus71, 2120);
            // This method builds its text in a local StringBuilder and leaves the shared
            // _commandLine field untouched.
            System.Text.StringBuilder builder = new System.Text.StringBuilder();
            // All three parameters default to 0, so a call that passes none takes the all-users
            // branch and returns only the sets that are not behind a flag.
            builder.Append("CREATE PROCEDURE dbo.Selectbookingmodeldynamic @Period    BIT = 0, \n");
            builder.Append("                                               @Treatment BIT = 0, \n");
            builder.Append("                                               @User_ID   INT = 0 \n");
            builder.Append("AS \n");
            builder.Append("    /* \n");
            builder.Append("    Returns: \n");
            builder.Append("    Table \tBookingModel \n");
            builder.Append("    */ \n");
            // NOCOUNT ON suppresses the "rows affected" messages that would otherwise arrive
            // between the result sets.
            builder.Append("    SET NOCOUNT ON \n");
            // A @User_ID of 0 means no user filter: the model list comes from
            // Selectbookingmodellist, and the dependent sets below cover every booking model.
            builder.Append("    IF ( @User_ID = 0 ) \n");
            builder.Append("      BEGIN \n");
            // Whatever result sets Selectbookingmodellist returns come first in this branch, ahead
            // of the optional period and treatment sets.
            builder.Append("          EXEC Selectbookingmodellist \n");
            builder.Append(" \n");
            // The period set is emitted only when @Period is 1; with @Period = 0 the treatment set
            // moves up one position in the output.
            builder.Append("          IF ( @Period = 1 ) \n");
            builder.Append("            SELECT Period.PeriodID, \n");
            builder.Append("                   Period.Booking_ID, \n");
            builder.Append("                   Period.Employee_ID, \n");
            builder.Append("                   Period.PeriodStart, \n");
            builder.Append("                   Period.PeriodEnd, \n");
            builder.Append("                   Period.PeriodDuration, \n");
            builder.Append("                   Period.Pride, \n");
            builder.Append("                   EmployeeSimple.Colour, \n");
            builder.Append("                   BookingModel.TS_Booking \n");
            // The INNER JOIN drops periods whose Booking_ID matches no booking model, and the LEFT
            // JOIN keeps periods with no EmployeeSimple match, giving a NULL Colour.
            builder.Append("            FROM   (Period \n");
            builder.Append("                    INNER JOIN BookingModel \n");
            builder.Append("                      ON BookingModelID = Booking_ID) \n");
            builder.Append("                   LEFT JOIN EmployeeSimple \n");
            builder.Append("                     ON EmployeeSimple.ActorID = Period.Employee_ID \n");
            builder.Append("            ORDER  BY BookingModel.Priority DESC \n");
            builder.Append(" \n");
            // The treatment set is emitted only when @Treatment is 1.
            builder.Append("          IF ( @Treatment = 1 ) \n");
            builder.Append("            SELECT lnkBookingTreatmentID, \n");
            builder.Append("                   Booking_ID, \n");
            builder.Append("                   lnkBookingTreatment.Treatment_GUID, \n");
            builder.Append("                   IsMain, \n");
            // When Name is the empty string, the first 20 characters of Text are shown instead, or
            // 20 spaces if Text is NULL. A NULL Name matches no WHEN and falls to ELSE, so it
            // stays NULL.
            builder.Append("                   CASE Treatment.Name \n");
            builder.Append("                     WHEN '' THEN Substring(Isnull(Treatment.Text, '                    '), 1, 20) \n");
            builder.Append("                     ELSE Treatment.Name \n");
            builder.Append("                   END AS [Name], \n");
            builder.Append("                   [Text], \n");
            builder.Append("                   PrintoutText, \n");
            builder.Append("                   PriceRateType, \n");
            builder.Append("                   PriceList_GUID, \n");
            builder.Append("                   InsurancePriceList_GUID, \n");
            builder.Append("                   DentalRecord_ID, \n");
            builder.Append("                   OldRecord_ID, \n");
            builder.Append("                   lnkBookingTreatment.Amount, \n");
            builder.Append("                   ItemCodeGroup.ColourInScheduler, \n");
            builder.Append("                   Treatment.TreatmentCode_ID, \n");
            builder.Append("                   Price.PriceCode, \n");
            builder.Append("                   ItemCode.ItemCodeGroup_ID \n");
            // Each INNER JOIN in this chain drops a link whose treatment has no matching treatment
            // code, item code or item code group. Only the Price join is LEFT, so PriceCode is
            // NULL when no price matches.
            builder.Append("            FROM   lnkBookingTreatment \n");
            builder.Append("                   INNER JOIN BookingModel \n");
            builder.Append("                     ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n");
            builder.Append("                   INNER JOIN Treatment \n");
            builder.Append("                     ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n");
            builder.Append("                   INNER JOIN TreatmentCode \n");
            builder.Append("                     ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n");
            builder.Append("                   INNER JOIN ItemCode \n");
            // The item code is found by equating the treatment code ID with the item code ID, not
            // through a foreign-key column.
            builder.Append("                     ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n");
            builder.Append("                   INNER JOIN ItemCodeGroup \n");
            builder.Append("                     ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n");
            builder.Append("                   LEFT JOIN Price \n");
            builder.Append("                     ON Price.PriceGUID = Price_GUID \n");
            builder.Append("            ORDER  BY BookingModel.Priority DESC \n");
            builder.Append(" \n");
            // This set has no flag and is always the last one in this branch. It pairs each
            // treatment link with its Journal row and renames the Journal columns to the names
            // shown.
            builder.Append("          SELECT lnkBookingTreatmentID, \n");
            builder.Append("                 Booking_ID, \n");
            builder.Append("                 lnkBookingTreatment.Treatment_GUID, \n");
            builder.Append("                 lnkBookingTreatment.InsurancePriceList_GUID, \n");
            builder.Append("                 lnkBookingTreatment.PriceList_GUID, \n");
            builder.Append("                 lnkBookingTreatment.Amount, \n");
            builder.Append("                 Journal.ID    AS RecordID, \n");
            builder.Append("                 Journal.PID   AS CustomerID, \n");
            builder.Append("                 Journal.BID   AS EmployeeLicenseID, \n");
            builder.Append("                 Journal.RID   AS BusinessLicenseID, \n");
            builder.Append("                 Journal.User_ID, \n");
            builder.Append("                 Journal.Status, \n");
            builder.Append("                 Journal.Takst AS PriceRate \n");
            builder.Append("          FROM   lnkBookingTreatment \n");
            builder.Append("                 INNER JOIN BookingModel \n");
            builder.Append("                   ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n");
            // The INNER JOIN keeps only links whose DentalRecord_ID points to an existing Journal
            // row.
            builder.Append("                 INNER JOIN Journal \n");
            builder.Append("                   ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n");
            builder.Append("          ORDER  BY BookingModel.Priority DESC \n");
            builder.Append("      END \n");
            builder.Append("    ELSE \n");
            builder.Append("      BEGIN \n");
            // In the per-user branch the model list is built here instead of by
            // Selectbookingmodellist: every BookingModel column plus the business display name and
            // the user's full name.
            builder.Append("          SELECT BM.*, \n");
            builder.Append("                 B.DisplayedName AS BusinessName, \n");
            builder.Append("                 U.FullName      AS UserName \n");
            builder.Append("          FROM   BookingModel BM \n");
            // Both joins are LEFT, so a model without a matching business or user is still
            // returned, with NULL names.
            builder.Append("                 LEFT JOIN Business B \n");
            builder.Append("                   ON BM.Business_ID = B.ActorID \n");
            builder.Append("                 LEFT JOIN [User] U \n");
            builder.Append("                   ON BM.User_ID = U.UserID \n");
            // Only models owned by the given user are returned. An ID that no model has yields an
            // empty first set, and the later sets are empty as well.
            builder.Append("          WHERE  BM.User_ID = @User_ID \n");
            builder.Append("          ORDER  BY BM.Priority ASC \n");
            builder.Append(" \n");
            // Same period query as in the all-users branch, limited to the user's models through
            // the joined BookingModel.
            builder.Append("          IF ( @Period = 1 ) \n");
            builder.Append("            SELECT Period.PeriodID, \n");
            builder.Append("                   Period.Booking_ID, \n");
            builder.Append("                   Period.Employee_ID, \n");
            builder.Append("                   Period.PeriodStart, \n");
            builder.Append("                   Period.PeriodEnd, \n");
            builder.Append("                   Period.PeriodDuration, \n");
            builder.Append("                   Period.Pride, \n");
            builder.Append("                   EmployeeSimple.Colour, \n");
            builder.Append("                   BookingModel.TS_Booking \n");
            builder.Append("            FROM   (Period \n");
            builder.Append("                    INNER JOIN BookingModel \n");
            builder.Append("                      ON BookingModelID = Booking_ID) \n");
            builder.Append("                   LEFT JOIN EmployeeSimple \n");
            builder.Append("                     ON EmployeeSimple.ActorID = Period.Employee_ID \n");
            builder.Append("            WHERE  BookingModel.User_ID = @User_ID \n");
            builder.Append("            ORDER  BY BookingModel.Priority DESC \n");
            builder.Append(" \n");
            // Same treatment query as in the all-users branch, limited by the same user filter.
            builder.Append("          IF ( @Treatment = 1 ) \n");
            builder.Append("            SELECT lnkBookingTreatmentID, \n");
            builder.Append("                   Booking_ID, \n");
            builder.Append("                   lnkBookingTreatment.Treatment_GUID, \n");
            builder.Append("                   IsMain, \n");
            builder.Append("                   CASE Treatment.Name \n");
            builder.Append("                     WHEN '' THEN Substring(Isnull(Treatment.Text, '                    '), 1, 20) \n");
            builder.Append("                     ELSE Treatment.Name \n");
            builder.Append("                   END AS [Name], \n");
            builder.Append("                   [Text], \n");
            builder.Append("                   PrintoutText, \n");
            builder.Append("                   PriceRateType, \n");
            builder.Append("                   PriceList_GUID, \n");
            builder.Append("                   InsurancePriceList_GUID, \n");
            builder.Append("                   DentalRecord_ID, \n");
            builder.Append("                   OldRecord_ID, \n");
            builder.Append("                   lnkBookingTreatment.Amount, \n");
            builder.Append("                   ItemCodeGroup.ColourInScheduler, \n");
            builder.Append("                   Treatment.TreatmentCode_ID, \n");
            builder.Append("                   Price.PriceCode, \n");
            builder.Append("                   ItemCode.ItemCodeGroup_ID \n");
            builder.Append("            FROM   lnkBookingTreatment \n");
            builder.Append("                   INNER JOIN BookingModel \n");
            builder.Append("                     ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n");
            builder.Append("                   INNER JOIN Treatment \n");
            builder.Append("                     ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n");
            builder.Append("                   INNER JOIN TreatmentCode \n");
            builder.Append("                     ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n");
            builder.Append("                   INNER JOIN ItemCode \n");
            builder.Append("                     ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n");
            builder.Append("                   INNER JOIN ItemCodeGroup \n");
            builder.Append("                     ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n");
            builder.Append("                   LEFT JOIN Price \n");
            builder.Append("                     ON Price.PriceGUID = Price_GUID \n");
            builder.Append("            WHERE  BookingModel.User_ID = @User_ID \n");
            builder.Append("            ORDER  BY BookingModel.Priority DESC \n");
            builder.Append(" \n");
            // Same Journal-linked query as in the all-users branch; it is always emitted and is
            // always the last set of this branch too.
            builder.Append("          SELECT lnkBookingTreatmentID, \n");
            builder.Append("                 Booking_ID, \n");
            builder.Append("                 lnkBookingTreatment.Treatment_GUID, \n");
            builder.Append("                 lnkBookingTreatment.InsurancePriceList_GUID, \n");
            builder.Append("                 lnkBookingTreatment.PriceList_GUID, \n");
            builder.Append("                 lnkBookingTreatment.Amount, \n");
            builder.Append("                 Journal.ID    AS RecordID, \n");
            builder.Append("                 Journal.PID   AS CustomerID, \n");
            builder.Append("                 Journal.BID   AS EmployeeLicenseID, \n");
            builder.Append("                 Journal.RID   AS BusinessLicenseID, \n");
            builder.Append("                 Journal.User_ID, \n");
            builder.Append("                 Journal.Status, \n");
            builder.Append("                 Journal.Takst AS PriceRate \n");
            builder.Append("          FROM   lnkBookingTreatment \n");
            builder.Append("                 INNER JOIN BookingModel \n");
            builder.Append("                   ON BookingModel.BookingModelID = lnkBookingTreatment.Booking_ID \n");
            builder.Append("                 INNER JOIN Journal \n");
            builder.Append("                   ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n");
            builder.Append("          WHERE  BookingModel.User_ID = @User_ID \n");
            builder.Append("          ORDER  BY BookingModel.Priority DESC \n");
            builder.Append("      END \n");
            builder.Append(" \n");
            // The text ends at RETURN with no trailing newline.
            builder.Append("    RETURN ");
            // The finished script becomes the SP's command text; nothing else on the SP is set
            // here.
            sp.CommandLine = builder.ToString();
            return sp;
        }

        /// <summary>
        /// Produces the script for SelectNewCustomerNo, which finds an unused customer number and
        /// returns it through the output parameter. Types 1 and 2 count upward from a range read
        /// from NumberHolder, possibly by following UseEmployee_ID from one holder row to another;
        /// every other type counts downward in the negative range -1000 to -1.
        /// </summary>
        [OpusDB("SelectNewCustomerNo", 135, OpusAppVer.Opus60, 1140, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1282)]
        public OPUS.DataAccess.SP SelectNewCustomerNo1282()
        {
            // The name and version values match the attribute above, with the empty string between
            // the two pairs.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("SelectNewCustomerNo", OpusAppVer.Opus60, 1140, "", OpusAppVer.Opus60, 1282);
            // Clearing the shared field first keeps text from an earlier call on this instance out
            // of this script.
            this._commandLine = "";
            this._commandLine = this._commandLine + " CREATE PROCEDURE dbo.SelectNewCustomerNo\n";
            // @CustomerNo is read as well as written: the search loop runs only while it is 0 or
            // NULL, so a caller that passes a nonzero value gets it back unchanged.
            this._commandLine = this._commandLine + "@CustomerNo int out,\n";
            this._commandLine = this._commandLine + "@ActorType int,\n";
            this._commandLine = this._commandLine + "@Employee_ID int\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "/*\n";
            this._commandLine = this._commandLine + "Returns:\n";
            this._commandLine = this._commandLine + "CustomerNo\n";
            this._commandLine = this._commandLine + "*/\n";
            this._commandLine = this._commandLine + "SET NOCOUNT ON;\n";
            this._commandLine = this._commandLine + "DECLARE @Max int\n";
            this._commandLine = this._commandLine + "DECLARE @Min int\n";
            this._commandLine = this._commandLine + "DECLARE @Employee_cursor CURSOR\n";
            this._commandLine = this._commandLine + "DECLARE @Patient_cursor CURSOR\n";
            this._commandLine = this._commandLine + "DECLARE @StartNo int\n";
            this._commandLine = this._commandLine + "DECLARE @Correct int\n";
            this._commandLine = this._commandLine + "DECLARE @Match bit\n";
            this._commandLine = this._commandLine + "DECLARE @LastNo int\n";
            this._commandLine = this._commandLine + "DECLARE @UseEmployee_ID int\n";
            this._commandLine = this._commandLine + "DECLARE @NoLimits bit\n";
            this._commandLine = this._commandLine + "DECLARE @Loop bit\n";
            this._commandLine = this._commandLine + "DECLARE @Passes int\n";
            this._commandLine = this._commandLine + "\n";
            // Types 1 and 2 start from the range 1 to 1000 and try to narrow it from the
            // NumberHolder row of the given employee.
            this._commandLine = this._commandLine + "if(@ActorType = 1 or @ActorType = 2)\n";
            this._commandLine = this._commandLine + "begin\n";
            this._commandLine = this._commandLine + "\tSET @Max = 1000\n";
            this._commandLine = this._commandLine + "\tSET @Min = 1\n";
            this._commandLine = this._commandLine + "\t\n";
            // @Correct is the step to a neighbouring number; it is +1 here and -1 in the negative
            // branch.
            this._commandLine = this._commandLine + "\tSET @Correct = 1\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tSET @NoLimits = 0\n";
            this._commandLine = this._commandLine + "\tSET @Match = 0\n";
            // @Passes caps how many holder rows can be followed. For example, 3 rows of type 1
            // give passes at 3, 2, 1 and 0, so at most four lookups, which ends any cycle of
            // UseEmployee_ID links.
            this._commandLine = this._commandLine + "\tSET @Passes = (SELECT COUNT(*) FROM NumberHolder WHERE Type = 1)\n";
            this._commandLine = this._commandLine + "\tWHILE (@Match = 0 AND @NoLimits = 0 AND @Passes >= 0)\n";
            this._commandLine = this._commandLine + "\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\tSET @Passes = @Passes - 1\n";
            // Each pass opens a new cursor for the current @Employee_ID, takes only its first
            // holder row and closes the cursor before the next pass.
            this._commandLine = this._commandLine + "\t\tSET @Employee_cursor = CURSOR LOCAL SCROLL FOR\n";
            this._commandLine = this._commandLine + "\t\tSELECT LastNo, MinNo, MaxNo, UseEmployee_ID FROM NumberHolder WHERE Type = 1 AND Employee_ID = @Employee_ID\n";
            this._commandLine = this._commandLine + "\t\tOPEN @Employee_cursor\n";
            this._commandLine = this._commandLine + "\t\tFETCH NEXT FROM @Employee_cursor INTO @LastNo, @Min, @Max, @UseEmployee_ID\n";
            // With no holder row for this employee, @NoLimits ends the loop, and the range falls
            // back to the defaults further down.
            this._commandLine = this._commandLine + "\t\tif(@@FETCH_STATUS <> 0)\n";
            this._commandLine = this._commandLine + "\t\t\tSET @NoLimits = 1\n";
            this._commandLine = this._commandLine + "\t\telse\n";
            this._commandLine = this._commandLine + "\t\tBEGIN\n";
            // A NULL UseEmployee_ID, or one equal to the current employee, accepts this row's
            // range. Any other value makes the next pass look up that employee's row instead.
            // @Employee_ID is not an output parameter, so the caller never sees this change.
            this._commandLine = this._commandLine + "\t\t\tif(@UseEmployee_ID IS NULL)\n";
            this._commandLine = this._commandLine + "\t\t\t\tSET @Match = 1\n";
            this._commandLine = this._commandLine + "\t\t\telse\n";
            this._commandLine = this._commandLine + "\t\t\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\t\t\tif(@UseEmployee_ID = @Employee_ID)\n";
            this._commandLine = this._commandLine + "\t\t\t\t\tSET @Match = 1\n";
            this._commandLine = this._commandLine + "\t\t\t\telse\n";
            this._commandLine = this._commandLine + "\t\t\t\t\tSET @Employee_ID = @UseEmployee_ID\n";
            this._commandLine = this._commandLine + "\t\t\tEND\n";
            this._commandLine = this._commandLine + "\t\tEND\n";
            this._commandLine = this._commandLine + "\t\n";
            this._commandLine = this._commandLine + "\t\tCLOSE @Employee_cursor\n";
            this._commandLine = this._commandLine + "\t\tDEALLOCATE @Employee_cursor\n";
            this._commandLine = this._commandLine + "\tEND\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\t\n";
            // A holder row with a NULL MinNo starts the range at 1 and makes it unlimited, so the
            // window can slide later.
            this._commandLine = this._commandLine + "\tif(@Min IS NULL)\n";
            this._commandLine = this._commandLine + "\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\tSET @Min = 1\n";
            this._commandLine = this._commandLine + "\t\tSET @NoLimits = 1\n";
            this._commandLine = this._commandLine + "\tEND\n";
            // A NULL MaxNo gives a window of 1000 above the minimum, e.g. MinNo 500 gives 500 to
            // 1500, and the range becomes unlimited.
            this._commandLine = this._commandLine + "\tif(@Max IS NULL)\n";
            this._commandLine = this._commandLine + "\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\tSET @Max = @Min + 1000\n";
            this._commandLine = this._commandLine + "\t\tSET @NoLimits = 1\n";
            this._commandLine = this._commandLine + "\tEND\n";
            this._commandLine = this._commandLine + "\n";
            // Without a match, because no row existed or the passes ran out, the range is reset to
            // 1 to 1000 and marked unlimited, overriding any values left by an earlier fetch.
            this._commandLine = this._commandLine + "\tif(@Match = 0)\n";
            this._commandLine = this._commandLine + "\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\tSET @Max = 1000\n";
            this._commandLine = this._commandLine + "\t\tSET @Min = 1\n";
            this._commandLine = this._commandLine + "\t\tSET @NoLimits = 1\n";
            this._commandLine = this._commandLine + "\tEND\n";
            // @StartNo is the value a NULL CustomerNo stands for in the candidate query below.
            this._commandLine = this._commandLine + "\tSET @StartNo = @Min\n";
            this._commandLine = this._commandLine + "END\n";
            this._commandLine = this._commandLine + "else\n";
            this._commandLine = this._commandLine + "begin\n";
            // Other actor types search the window -1000 to -1, always unlimited; @StartNo -2 and
            // @Correct -1 make the neighbours of a NULL number -1 and -3.
            this._commandLine = this._commandLine + "\tSET @Max = -1\n";
            this._commandLine = this._commandLine + "\tSET @Min = -1000\n";
            this._commandLine = this._commandLine + "\tSET @StartNo = -2\n";
            this._commandLine = this._commandLine + "\tSET @Correct = -1\n";
            this._commandLine = this._commandLine + "\tSET @Match = 0\n";
            this._commandLine = this._commandLine + "\tSET @NoLimits = 1\n";
            this._commandLine = this._commandLine + "end\n";
            this._commandLine = this._commandLine + "\n";
            // The search repeats until a number is found or @Loop is cleared after an empty fetch.
            this._commandLine = this._commandLine + "\tSET @Loop = 1\n";
            this._commandLine = this._commandLine + "\tWHILE (@Loop = 1 AND (@CustomerNo = 0 OR @CustomerNo IS NULL))\n";
            this._commandLine = this._commandLine + "\tBEGIN\n";
            // Candidates are the neighbours of every existing customer number, with NULL replaced
            // by @StartNo, that lie inside the window and are not already taken there. For
            // example, with the window 1 to 1000 and numbers 1, 2 and 3 in use, the candidates are
            // 0, which is outside the window, and 4, so 4 is chosen.
            this._commandLine = this._commandLine + "\t\tSET @Patient_cursor = CURSOR LOCAL SCROLL FOR\n";
            this._commandLine = this._commandLine + "\t\t\tSELECT  ISNULL(CustomerNo, @StartNo) - @Correct AS NewNumber\n";
            this._commandLine = this._commandLine + "\t\t\tFROM CustomerActor\n";
            this._commandLine = this._commandLine + "\t\t\tWHERE ISNULL(CustomerNo, @StartNo) - @Correct\n";
            this._commandLine = this._commandLine + "\t\t\tNOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
            // The range check on this branch subtracts @Correct, so the window test matches the
            // selected value for either step.
            this._commandLine = this._commandLine + "\t\t\tAND ISNULL(CustomerNo, @StartNo) - @Correct BETWEEN @Min AND @Max\n";
            // UNION merges the minus-step and plus-step candidates and drops duplicates, such as a
            // gap that two existing numbers on either side both produce.
            this._commandLine = this._commandLine + "\t\t\tUNION\n";
            this._commandLine = this._commandLine + "\t\t\tSELECT  ISNULL(CustomerNo, @StartNo) + @Correct as NewNumber\n";
            this._commandLine = this._commandLine + "\t\t\tFROM CustomerActor\n";
            this._commandLine = this._commandLine + "\t\t\tWHERE ISNULL(CustomerNo, @StartNo) + @Correct\n";
            this._commandLine = this._commandLine + "\t\t\tNOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
            this._commandLine = this._commandLine + "\t\t\tAND ISNULL(CustomerNo, @StartNo) + @Correct BETWEEN @Min AND @Max\n";
            // Ascending order makes the first fetched row the lowest candidate. In the negative
            // branch that is the most negative free neighbour: with -1 and -2 in use, -3 is
            // picked.
            this._commandLine = this._commandLine + "\t\t\tORDER BY NewNumber\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\t\tOPEN @Patient_cursor\n";
            this._commandLine = this._commandLine + "\t\t--Get the first one in the sorted list\n";
            // A successful fetch writes a nonzero number into @CustomerNo, which ends the outer
            // loop after this pass.
            this._commandLine = this._commandLine + "\t\tFETCH NEXT FROM @Patient_cursor INTO @CustomerNo\n";
            // An empty fetch leaves @CustomerNo unchanged and clears @Loop, so the loop ends after
            // this pass, unless the range is unlimited and the current window is fully used.
            this._commandLine = this._commandLine + "\t\tif(@@FETCH_STATUS <> 0)\n";
            this._commandLine = this._commandLine + "\t\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\t\t--if(@NoLimits = 0)\n";
            this._commandLine = this._commandLine + "\t\t\t--\tSET @Loop = 0\n";
            this._commandLine = this._commandLine + "\t\t\t--else\n";
            // For an unlimited range, an empty fetch ends the loop only when the window contains
            // no customer numbers at all. @CustomerNo then keeps the value the caller passed, and
            // no error is raised, because the unlimited branch below is taken instead.
            this._commandLine = this._commandLine + "\t\t\tif(@NoLimits = 0 OR NOT EXISTS(SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min AND @Max))\n";
            this._commandLine = this._commandLine + "\t\t\t\tSET @Loop = 0\t\t\n";
            this._commandLine = this._commandLine + "\t\tEND\n";
            this._commandLine = this._commandLine + "\t\t\t\n";
            this._commandLine = this._commandLine + "\n";
            // Closing and deallocating every pass lets the next pass declare the cursor again over
            // the moved window.
            this._commandLine = this._commandLine + "\t\tCLOSE @Patient_cursor\n";
            this._commandLine = this._commandLine + "\t\tDEALLOCATE @Patient_cursor\n";
            this._commandLine = this._commandLine + "\n";
            // An unlimited range slides its window by 1000 on every pass, even the one that found
            // a number: 1 to 1000 becomes 1000 to 2000. The old maximum is reused as the new
            // minimum.
            this._commandLine = this._commandLine + "\t\tif(@NoLimits = 1)\n";
            this._commandLine = this._commandLine + "\t\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\t\tSET @Min = @Max\t\n";
            this._commandLine = this._commandLine + "\t\t\tif(@ActorType = 1 or @ActorType = 2)\n";
            this._commandLine = this._commandLine + "\t\t\tbegin SET @Max = @Max + 1000 end\n";
            this._commandLine = this._commandLine + "\t\t\telse\n";
            this._commandLine = this._commandLine + "\t\t\tbegin SET @Max = @Max - 1000 end\n";
            this._commandLine = this._commandLine + "\t\tEND\n";
            // With a fixed range from NumberHolder, an empty fetch leaves no number to return, and
            // severity 18 raises an error to the caller.
            this._commandLine = this._commandLine + "\t\telse if(@CustomerNo = 0 OR @CustomerNo IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tBEGIN\n";
            this._commandLine = this._commandLine + "\t\t\tRAISERROR ('All available patients number are used for this provider', 18, 1)\n";
            this._commandLine = this._commandLine + "\t\tEND\n";
            this._commandLine = this._commandLine + "\t\t\t\t\n";
            this._commandLine = this._commandLine + "\tEND\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "RETURN\n";
            // The accumulated text in the shared field becomes the SP's command text.
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Produces the earlier script for SelectPreblockModelDynamic. It always returns every
        /// PreblockModel row and can add up to two more sets after it, each behind its own flag.
        /// </summary>
        [OpusDB("SelectPreblockModelDynamic", 2650, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1283)]
        public OPUS.DataAccess.SP SelectPreblockModelDynamic1283()
        {
            // The second version pair given here is the first pair of
            // SelectPreblockModelDynamic2120, which builds the same procedure with one more result
            // set.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("SelectPreblockModelDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1283);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.SelectPreblockModelDynamic\n";
            // Both flags default to 0, so a call without arguments returns only the PreblockModel
            // set.
            this._commandLine = this._commandLine + "@lnkPreblockModelItemCodeGroup bit = 0,\n";
            this._commandLine = this._commandLine + "@ItemCodeGroupList bit = 0\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "/*\n";
            this._commandLine = this._commandLine + "Returns:\n";
            this._commandLine = this._commandLine + "Table \tPreblockModel always\n";
            this._commandLine = this._commandLine + "Table \tlnkPreblockModelItemCodeGroup optional\n";
            this._commandLine = this._commandLine + "Table \tItemCodeGroup optional\n";
            this._commandLine = this._commandLine + "*/\n";
            this._commandLine = this._commandLine + "SET NOCOUNT ON;\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM PreblockModel\n";
            this._commandLine = this._commandLine + "\n";
            // When only the second flag is 1, the item code group set comes second instead of
            // third.
            this._commandLine = this._commandLine + "if (@lnkPreblockModelItemCodeGroup  = 1)\t\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM lnkPreblockModelItemCodeGroup\n";
            this._commandLine = this._commandLine + "\n";
            // Only item code groups that hold at least one item code whose ID is also a treatment
            // code ID are listed.
            this._commandLine = this._commandLine + "if (@ItemCodeGroupList  = 1)\t\n";
            this._commandLine = this._commandLine + "\t--lista över valbara treatment grupper\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM itemcodegroup \n";
            this._commandLine = this._commandLine + "\tWHERE itemcodegroupid in \n";
            this._commandLine = this._commandLine + "\t(select itemcodegroup_ID from itemcode where itemcodeid in \n";
            this._commandLine = this._commandLine + "\t(select treatmentcodeid from treatmentcode))\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "RETURN\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Produces the later script for SelectPreblockModelDynamic, which matches the earlier one
        /// except for an extra set at the end.
        /// </summary>
        [OpusDB("SelectPreblockModelDynamic", 2650, OpusAppVer.Opus60, 1283, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
        public OPUS.DataAccess.SP SelectPreblockModelDynamic2120()
        {
            // The first version pair here is the second pair of SelectPreblockModelDynamic1283.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("SelectPreblockModelDynamic", OpusAppVer.Opus60, 1283, "", OpusAppVer.Opus71, 2120);
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.SelectPreblockModelDynamic\n";
            this._commandLine = this._commandLine + "@lnkPreblockModelItemCodeGroup bit = 0,\n";
            this._commandLine = this._commandLine + "@ItemCodeGroupList bit = 0\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "/*\n";
            this._commandLine = this._commandLine + "Returns:\n";
            this._commandLine = this._commandLine + "Table \tPreblockModel always\n";
            this._commandLine = this._commandLine + "Table \tlnkPreblockModelItemCodeGroup optional\n";
            this._commandLine = this._commandLine + "Table \tItemCodeGroup optional\n";
            this._commandLine = this._commandLine + "*/\n";
            this._commandLine = this._commandLine + "SET NOCOUNT ON;\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM PreblockModel\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "if (@lnkPreblockModelItemCodeGroup  = 1)\t\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM lnkPreblockModelItemCodeGroup\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "if (@ItemCodeGroupList  = 1)\t\n";
            this._commandLine = this._commandLine + "\t--lista över valbara treatment grupper\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM itemcodegroup \n";
            this._commandLine = this._commandLine + "\tWHERE itemcodegroupid in \n";
            this._commandLine = this._commandLine + "\t(select itemcodegroup_ID from itemcode where itemcodeid in \n";
            this._commandLine = this._commandLine + "\t(select treatmentcodeid from treatmentcode))\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\n";
            // The @lnkPreblockModelItemCodeGroup flag controls two sets: the item code group link
            // table, and this booking category link table after the optional item code group list.
            // With both flags set the order is models, item code group links, item code groups,
            // booking category links.
            this._commandLine = this._commandLine + "if (@lnkPreblockModelItemCodeGroup  = 1)\t\n";
            this._commandLine = this._commandLine + "\tSELECT * FROM lnkPreblockModelBookingCategory\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "RETURN\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Produces the script for InsertPreblockModel, which inserts one preblock model and
        /// returns the new row as a result set.
        /// </summary>
        [OpusDB("InsertPreblockModel", 2651, OpusAppVer.Opus60, 1872, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
        public OPUS.DataAccess.SP InsertPreblockModel2468()
        {
            // The name and version values match the attribute above.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("InsertPreblockModel", OpusAppVer.Opus60, 1872, "", OpusAppVer.Opus71, 2468);
            this._commandLine = "";
            this._commandLine = this._commandLine + "            CREATE PROCEDURE dbo.InsertPreblockModel\n";
            this._commandLine = this._commandLine + "( \n";
            // @Name and @Code are declared varchar(20) and varchar(5); under SQL Server's
            // parameter rules, longer text passed in is cut to those lengths before the insert.
            this._commandLine = this._commandLine + "@Name varchar(20), \n";
            this._commandLine = this._commandLine + "@Description varchar(1000), \n";
            this._commandLine = this._commandLine + "@Code varchar(5),\n";
            this._commandLine = this._commandLine + "@Colour int,\n";
            this._commandLine = this._commandLine + "@ValidFor tinyint,\n";
            this._commandLine = this._commandLine + "@PreblockType tinyint,\n";
            this._commandLine = this._commandLine + "@Expires smallint,\n";
            // A decimal parameter without precision is decimal(18,0) in SQL Server, so a value
            // such as 2.5 is rounded to a whole number when it is passed in.
            this._commandLine = this._commandLine + "@AmountEachHour decimal,\n";
            this._commandLine = this._commandLine + "@UseAccumulatedAmount bit,\n";
            this._commandLine = this._commandLine + "@IsBlocking bit,\n";
            this._commandLine = this._commandLine + "@PatientHealthGroup tinyint,\n";
            this._commandLine = this._commandLine + "@PatientHealthGroupNone tinyint\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS \n";
            // NOCOUNT OFF keeps the "rows affected" message for the insert, so the caller receives
            // a row count ahead of the returned row.
            this._commandLine = this._commandLine + "SET NOCOUNT OFF; \n";
            this._commandLine = this._commandLine + "\n";
            // The ID and timestamp columns are left out of the insert; the read below picks them
            // up from the new row.
            this._commandLine = this._commandLine + "\tINSERT INTO PreblockModel ([Name],  [Description], Code, Colour, ValidFor, PreblockType, Expires, AmountEachHour, UseAccumulatedAmount, IsBlocking, PatientHealthGroup, PatientHealthGroupNone)\n";
            this._commandLine = this._commandLine + "\tVALUES(@Name,  @Description, @Code, @Colour, @ValidFor, @PreblockType, @Expires, @AmountEachHour, @UseAccumulatedAmount, @IsBlocking, @PatientHealthGroup, @PatientHealthGroupNone)\n";
            this._commandLine = this._commandLine + "\n";
            // @@Identity holds the last identity value created in the session, so this select
            // returns the inserted row with its generated ID and timestamp.
            this._commandLine = this._commandLine + "\tSELECT * FROM PreblockModel WHERE PreblockModelID = @@Identity\n";
            sp.CommandLine = this._commandLine;
            return sp;
        }

        /// <summary>
        /// Produces the script for UpdatePreblockModel, which overwrites every editable column of
        /// one preblock model and then returns that row.
        /// </summary>
        [OpusDB("UpdatePreblockModel", 2652, OpusAppVer.Opus60, 1872, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2468)]
        public OPUS.DataAccess.SP UpdatePreblockModel2468()
        {
            // The name and version values match the attribute above.
            OPUS.DataAccess.SP sp = new OPUS.DataAccess.SP("UpdatePreblockModel", OpusAppVer.Opus60, 1872, "", OpusAppVer.Opus71, 2468);
            this._commandLine = "";
            this._commandLine = this._commandLine + "           CREATE PROCEDURE dbo.UpdatePreblockModel\n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "@PreblockModelID int,\n";
            // The timestamp the caller read earlier is passed back and acts as the concurrency
            // check in the WHERE clause below.
            this._commandLine = this._commandLine + "@TS_PreblockModel timestamp,\n";
            this._commandLine = this._commandLine + "@Name varchar(20), \n";
            this._commandLine = this._commandLine + "@Description varchar(1000), \n";
            this._commandLine = this._commandLine + "@Code varchar(5),\n";
            this._commandLine = this._commandLine + "@Colour int,\n";
            this._commandLine = this._commandLine + "@ValidFor tinyint,\n";
            this._commandLine = this._commandLine + "@PreblockType tinyint,\n";
            this._commandLine = this._commandLine + "@Expires smallint,\n";
            // As in the insert script, a decimal without precision is decimal(18,0), so a
            // fractional amount is rounded when it is passed in.
            this._commandLine = this._commandLine + "@AmountEachHour decimal,\n";
            this._commandLine = this._commandLine + "@UseAccumulatedAmount bit,\n";
            this._commandLine = this._commandLine + "@IsBlocking bit,\n";
            this._commandLine = this._commandLine + "@PatientHealthGroup tinyint,\n";
            this._commandLine = this._commandLine + "@PatientHealthGroupNone tinyint\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS \n";
            this._commandLine = this._commandLine + "SET NOCOUNT OFF; \n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "UPDATE PreblockModel\n";
            this._commandLine = this._commandLine + "\tSET [Name] = @Name, [Description] = @Description, Code = @Code, \n";
            this._commandLine = this._commandLine + "\tColour = @Colour,  ValidFor = @ValidFor, PreblockType = @PreblockType, Expires = @Expires, \n";
            this._commandLine = this._commandLine + "\tAmountEachHour = @AmountEachHour, UseAccumulatedAmount = @UseAccumulatedAmount, IsBlocking = @IsBlocking, PatientHealthGroup = @PatientHealthGroup, PatientHealthGroupNone = @PatientHealthGroupNone\n";
            // If the row changed since it was read, its timestamp no longer matches, and the
            // update affects 0 rows. NOCOUNT OFF passes that count to the caller.
            this._commandLine = this._commandLine + "\tWHERE PreblockModelID = @PreblockModelID AND TS_PreblockModel = @TS_PreblockModel\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\n";
            // This select runs whether or not the update matched, so the caller gets the current
            // row, with its current timestamp, in both cases.
            this._commandLine = this._commandLine + " SELECT * FROM PreblockModel WHERE PreblockModelID = @PreblockModelID\n";
            // The accumulated text in the shared field becomes the SP's command text.
            sp.CommandLine = this._commandLine;
            return sp;
        }
    }
}
