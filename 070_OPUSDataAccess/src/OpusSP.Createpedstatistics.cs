/*
 * Builds, as one text, a SQL Server script that creates the stored procedure Createpedstatistics,
 * and returns it in an SP object with the script stored in CommandLine; nothing is run against a
 * database here. When the procedure runs for a given year, it drops and rebuilds a per-year table
 * named PediatricStatistics plus the four-digit year. It then walks every qualifying child with an
 * outer cursor, gathers listing, catchment, examination, recall, group and booking data, and
 * inserts one row per child through dynamic SQL. Finally it returns the whole table as a result
 * set.
 */
using System.Linq;
using System.Text;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// The name, OpusAppVer.Opus71 and 2611 in this attribute are the same values that the SP
		/// constructor below receives, so a change to one should be matched in the other.
		/// </summary>
		[OpusDB("Createpedstatistics", 6000, OpusAppVer.Opus71, 2611, OPUS.Main.OpusBuild.General)]
		public SP Createpedstatistics()
		{
			// The empty last argument is passed as it stands; the procedure text reaches the
			// object only through CommandLine, assigned at the end of the method.
			SP s = new SP("Createpedstatistics", OpusAppVer.Opus71, 2611, "");
			// Every appended fragment ends with '\n', and that matters: T-SQL "--" comments run to
			// the end of the line, so without the newlines the comment on the next line would
			// swallow the rest of the script.
			var sb = new StringBuilder();
			// Only the year part of @Year is used; its month, day and time are ignored everywhere
			// below.
			sb.Append("CREATE PROCEDURE [dbo].[Createpedstatistics] (@Year SMALLDATETIME) ").Append('\n');
			sb.Append("AS ").Append('\n');
			sb.Append("  --create some dates that is useful   ").Append('\n');
			sb.Append("  DECLARE @StartOfYear    SMALLDATETIME, ").Append('\n');
			sb.Append("          @EndOfYear      SMALLDATETIME, ").Append('\n');
			sb.Append("          @PedFrom        SMALLDATETIME, ").Append('\n');
			sb.Append("          @YearString     VARCHAR(4), ").Append('\n');
			// @MaxPatientAge starts at 19 and is raised by the year checks further down; it sets
			// how far back birth dates may go.
			sb.Append("          @YearInt        INT = Datepart(year, @Year), ").Append('\n');
			sb.Append("          @MaxPatientAge  INT = 19 ").Append('\n');
			sb.Append(" ").Append('\n');
			// The year is turned into text and joined to '-01-01 00:00:00', so @StartOfYear is
			// midnight on the first day of the chosen year and @EndOfYear is midnight on the first
			// day of the next year, an upper bound that is meant to be exclusive.
			sb.Append("  SET @StartOfYear = CONVERT(VARCHAR(4), Datepart(year, @Year)) + '-01-01 00:00:00' ").Append('\n');
			sb.Append("  SET @EndOfYear = CONVERT(VARCHAR(4), (Datepart(year, @Year)+1)) + '-01-01 00:00:00' ").Append('\n');
			sb.Append(" ").Append('\n');
			// For the current year the end bound is pulled back to the present moment, so the
			// catchment, listing, registration and booking checks stop at now instead of at the
			// end of the year.
			sb.Append("  IF @EndOfYear > Getdate() ").Append('\n');
			sb.Append("    SET @EndOfYear = Getdate() ").Append('\n');
			sb.Append(" ").Append('\n');
			// These IFs are not chained with ELSE; each one tests @YearInt on its own, and for any
			// year below the first threshold the default of 19 stays.
			sb.Append("  IF @YearInt = 2017 ").Append('\n');
			sb.Append("    SET @MaxPatientAge = 21 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  IF @YearInt = 2018 ").Append('\n');
			sb.Append("    SET @MaxPatientAge = 22 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  IF @YearInt >= 2019 ").Append('\n');
			sb.Append("    SET @MaxPatientAge = 23 ").Append('\n');
			sb.Append(" ").Append('\n');
			// Example: when @MaxPatientAge is 23 and the year is Y, @PedFrom is the first day of
			// year Y minus 23, and the outer cursor keeps only children born on or after it.
			sb.Append("  SET @PedFrom = CONVERT(VARCHAR(4), (Datepart(year, @Year) - @MaxPatientAge)) + '-01-01 00:00:00' ").Append('\n');
			// @YearString becomes part of the table name, so each year gets its own table and a
			// rerun for a year replaces only that year's table.
			sb.Append("  SET @YearString = CONVERT(VARCHAR(4), Datepart(year, @Year)) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  --delete and create table for choosen year  ").Append('\n');
			// Dynamic SQL is needed because the table name changes with the year; @sql is reused
			// for the drop, the create, every insert and the final select.
			sb.Append("  DECLARE @sql NVARCHAR(MAX) ").Append('\n');
			sb.Append(" ").Append('\n');
			// Inside this literal, doubled quotes become single quotes in the generated text, and
			// the year is joined in before execution. The table is dropped first so that the
			// CREATE below cannot fail on an existing table.
			sb.Append("  SET @sql ='  ").Append('\n');
			sb.Append("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N''[dbo].[PediatricStatistics' + @YearString + ']''))  ").Append('\n');
			sb.Append("DROP TABLE [dbo].[PediatricStatistics' + @YearString + ']' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  EXEC Sp_executesql @sql ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  SET @sql ='  ").Append('\n');
			// The listed start and end dates and the next booking date are stored as VARCHAR(20)
			// text in yyyymmdd form, while the three registration columns are real DATE columns.
			sb.Append("CREATE TABLE [dbo].[PediatricStatistics' + @YearString + '](  ").Append('\n');
			sb.Append("           [ActorID] [INT]  NOT NULL,  ").Append('\n');
			sb.Append("           [CustomerNo] [INT]   NULL,  ").Append('\n');
			sb.Append("           [DisplayedName] [VARCHAR](120) NULL,  ").Append('\n');
			sb.Append("           [DisplayedPersonalNo] [VARCHAR](20) NULL,  ").Append('\n');
			sb.Append("           [MandatoryAge] BIT  NULL,  ").Append('\n');
			sb.Append("           [CatchmentareaBeginningOfYear] BIT  NULL,  ").Append('\n');
			sb.Append("           [CatchmentareaEndOfYear] BIT  NULL,  ").Append('\n');
			sb.Append("           [ListedStartDate] [VARCHAR](20) NULL,  ").Append('\n');
			sb.Append("           [ListedEndDate] [VARCHAR](20) NULL,  ").Append('\n');
			sb.Append("           [NotListedCode] INT NULL,  ").Append('\n');
			sb.Append("           [ExaminedDatesListed] [VARCHAR](200) NULL,  ").Append('\n');
			sb.Append("           [ExaminedDatesNotListed] [VARCHAR](200) NULL,  ").Append('\n');
			sb.Append("           [RecallDates] [VARCHAR](200) NULL,  ").Append('\n');
			sb.Append("           [NextBookingDate] [VARCHAR](20) NULL,  ").Append('\n');
			sb.Append("           [Active] BIT NOT NULL,  ").Append('\n');
			sb.Append("           [RegMoved] DATE NULL,  ").Append('\n');
			sb.Append("           [RegQuitted] DATE NULL,  ").Append('\n');
			sb.Append("           [RegDeceased] DATE NULL,  ").Append('\n');
			sb.Append("           [ActorGroups] [VARCHAR](200) NULL  ").Append('\n');
			sb.Append("             ").Append('\n');
			sb.Append("             ").Append('\n');
			sb.Append(")' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  EXEC Sp_executesql @sql ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  --Get all children and calculate statistics on them  ").Append('\n');
			// The outer cursor selects the children: the INNER JOIN keeps only actors that have a
			// SePatientActor row, and the filters keep ActorType 1, birth dates on or after
			// @PedFrom and registration before @EndOfYear.
			sb.Append("  DECLARE c CURSOR FORWARD_ONLY FOR ").Append('\n');
			sb.Append("    SELECT MainActor.ActorID, ").Append('\n');
			sb.Append("           CustomerActor.CustomerNo, ").Append('\n');
			sb.Append("           MainActor.DisplayedName, ").Append('\n');
			sb.Append("           MainActor.BirthDate, ").Append('\n');
			sb.Append("           MainActor.DisplayedPersonalNo, ").Append('\n');
			sb.Append("           MainActor.Active, ").Append('\n');
			sb.Append("           PatientActor.RegMoved, ").Append('\n');
			sb.Append("           PatientActor.RegQuitted, ").Append('\n');
			sb.Append("           PatientActor.RegDeceased, ").Append('\n');
			// MandatoryAge is taken from the row only when MandatoryAgeResetDate falls in the
			// calendar year of the server clock (GETDATE), not the statistics year; a missing
			// reset date or any other year gives 0.
			sb.Append("           CASE WHEN (MandatoryAgeResetDate IS NULL OR DATEPART(YEAR, GETDATE()) > DATEPART(YEAR, MandatoryAgeResetDate)) THEN 0 ").Append('\n');
			sb.Append("             WHEN (DATEPART(YEAR, GETDATE()) = DATEPART(YEAR, MandatoryAgeResetDate)) THEN MandatoryAge ").Append('\n');
			sb.Append("             ELSE 0 END AS MandatoryAge ").Append('\n');
			sb.Append("    FROM   MainActor ").Append('\n');
			sb.Append("           LEFT JOIN CustomerActor ").Append('\n');
			sb.Append("             ON MainActor.ActorID = CustomerActor.ActorID ").Append('\n');
			sb.Append("           LEFT JOIN PatientActor ").Append('\n');
			sb.Append("             ON CustomerActor.ActorID = PatientActor.ActorID ").Append('\n');
			sb.Append("           INNER JOIN SePatientActor ").Append('\n');
			sb.Append("             ON CustomerActor.ActorID = SePatientActor.ActorID ").Append('\n');
			sb.Append("    WHERE  ActorType = 1 ").Append('\n');
			sb.Append("           AND BirthDate >= @PedFrom ").Append('\n');
			sb.Append("           AND RegDate < @EndOfYear ").Append('\n');
			// The FETCH statements below fill these variables by position, so their order there
			// must match the cursor's SELECT list, with MandatoryAge last.
			sb.Append("  DECLARE @ActorID                      INT, ").Append('\n');
			sb.Append("          @CustomerNo                   INT, ").Append('\n');
			sb.Append("          @DisplayedName                VARCHAR(100), ").Append('\n');
			sb.Append("          @BirthDate                    SMALLDATETIME, ").Append('\n');
			sb.Append("          @DisplayedPersonalNo          VARCHAR(20), ").Append('\n');
			sb.Append("          @MandatoryAge                 BIT, ").Append('\n');
			sb.Append("          @CatchmentareaBeginningOfYear CHAR, ").Append('\n');
			sb.Append("          @CatchmentareaEndOfYear       CHAR, ").Append('\n');
			sb.Append("          @ListedStartDate              DATETIME, ").Append('\n');
			sb.Append("          @ListedEndDate                DATETIME, ").Append('\n');
			sb.Append("          @NotListedCode                INT, ").Append('\n');
			sb.Append("          @Listed                       CHAR, ").Append('\n');
			sb.Append("          @ExaminedDates                VARCHAR(200), ").Append('\n');
			sb.Append("          @ExaminedDatesListed          VARCHAR(200), ").Append('\n');
			sb.Append("          @ExaminedDatesNotListed       VARCHAR(200), ").Append('\n');
			sb.Append("          @RecallDates                  VARCHAR(200), ").Append('\n');
			sb.Append("          @NextBookingDate              SMALLDATETIME, ").Append('\n');
			sb.Append("          @Active                       INT, ").Append('\n');
			sb.Append("          @RegMoved                     DATETIME, ").Append('\n');
			sb.Append("          @RegQuitted                   DATETIME, ").Append('\n');
			sb.Append("          @RegDeceased                  DATETIME, ").Append('\n');
			sb.Append("          @ActorGroups                  VARCHAR(200) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  OPEN c ").Append('\n');
			sb.Append(" ").Append('\n');
			// The usual priming fetch: one fetch before the loop and one at the end of the loop
			// body, with @@FETCH_STATUS 0 meaning a row was read.
			sb.Append("  FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased, @MandatoryAge ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  WHILE( @@FETCH_STATUS = 0 ) ").Append('\n');
			sb.Append("    BEGIN ").Append('\n');
			sb.Append("        --Check catchmentarea beginning of year and end of year  ").Append('\n');
			// These resets run for every child because a SELECT that assigns a variable and
			// matches no row leaves the variable unchanged; without them a child with no
			// responsibility rows would inherit the previous child's values.
			sb.Append("        SET @CatchmentareaBeginningOfYear = 0 ").Append('\n');
			sb.Append("        SET @CatchmentareaEndOfYear = 0 ").Append('\n');
			sb.Append(" ").Append('\n');
			// Catchment at the start of the year is the IsInCatchmentarea value of the latest
			// responsibility row registered before @StartOfYear.
			sb.Append("        SELECT TOP 1 @CatchmentareaBeginningOfYear = IsInCatchmentarea ").Append('\n');
			sb.Append("        FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("        WHERE  PatientActor_ID = @ActorID ").Append('\n');
			sb.Append("               AND RegDate < @StartOfYear ").Append('\n');
			sb.Append("        ORDER  BY RegDate DESC ").Append('\n');
			sb.Append(" ").Append('\n');
			// Catchment at the end is taken the same way, but with rows registered before
			// @EndOfYear, which may be the present moment for the current year.
			sb.Append("        SELECT TOP 1 @CatchmentareaEndOfYear = IsInCatchmentarea ").Append('\n');
			sb.Append("        FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("        WHERE  PatientActor_ID = @ActorID ").Append('\n');
			sb.Append("               AND RegDate < @EndOfYear ").Append('\n');
			sb.Append("        ORDER  BY RegDate DESC ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --Check listment  ").Append('\n');
			// These are cleared for the same reason as the catchment values: the lookups below may
			// match no row.
			sb.Append("        SET @ListedStartDate = NULL ").Append('\n');
			sb.Append("        SET @ListedEndDate = NULL ").Append('\n');
			sb.Append("        SET @NotListedCode = NULL ").Append('\n');
			sb.Append("        SET @Listed = NULL ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --latest listdate  ").Append('\n');
			// The latest listing start up to the end bound; here the comparison is <=, so a start
			// exactly at @EndOfYear still counts.
			sb.Append("        SELECT TOP 1 @ListedStartDate = ListedStartDate ").Append('\n');
			sb.Append("        FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("        WHERE  PatientActor_ID = @ActorID ").Append('\n');
			sb.Append("               AND ListedStartDate <= @EndOfYear ").Append('\n');
			sb.Append("        ORDER  BY ListedStartDate DESC ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --latest unlistdate  ").Append('\n');
			// Only rows with a non-zero NotListedCode count as an unlisting, and the latest such
			// end date on or before the end bound is kept together with its code.
			sb.Append("        SELECT TOP 1 @ListedEndDate = ListedEndDate, ").Append('\n');
			sb.Append("                     @NotListedCode = NotListedCode ").Append('\n');
			sb.Append("        FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("        WHERE  PatientActor_ID = @ActorID ").Append('\n');
			sb.Append("               AND ListedEndDate <= @EndOfYear ").Append('\n');
			sb.Append("               AND NOT NotListedCode IS NULL ").Append('\n');
			sb.Append("               AND NOT NotListedCode = 0 ").Append('\n');
			sb.Append("        ORDER  BY ListedEndDate DESC ").Append('\n');
			sb.Append(" ").Append('\n');
			// A start with no later unlisting means the child is still listed. Example: a start on
			// day 200 and a last unlisting on day 100 gives @Listed 1 and a cleared end date,
			// while a start on day 100 and an unlisting on day 200 gives @Listed 0.
			sb.Append("        IF NOT @ListedStartDate IS NULL ").Append('\n');
			sb.Append("          BEGIN ").Append('\n');
			sb.Append("              --Have a startdate, check if still listed  ").Append('\n');
			sb.Append("              IF @ListedEndDate IS NULL ").Append('\n');
			sb.Append("                  OR @ListedEndDate <= @ListedStartDate ").Append('\n');
			sb.Append("                BEGIN ").Append('\n');
			sb.Append("                    SET @Listed = 1 ").Append('\n');
			sb.Append("                    SET @ListedEndDate = NULL ").Append('\n');
			sb.Append(" ").Append('\n');
			// While the child is still listed, the code comes from the newest listing row instead
			// of the unlisting row, and a NULL there is stored as 0.
			sb.Append("                    SELECT TOP 1 @NotListedCode = NotListedCode ").Append('\n');
			sb.Append("                    FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("                    WHERE  PatientActor_ID = @ActorID ").Append('\n');
			sb.Append("                           AND ListedStartDate <= @EndOfYear ").Append('\n');
			sb.Append("                    ORDER  BY ListedStartDate DESC ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("                    IF @NotListedCode IS NULL ").Append('\n');
			sb.Append("                      BEGIN ").Append('\n');
			sb.Append("                          SET @NotListedCode = 0 ").Append('\n');
			sb.Append("                      END ").Append('\n');
			sb.Append("                END ").Append('\n');
			sb.Append("              ELSE ").Append('\n');
			sb.Append("                BEGIN ").Append('\n');
			sb.Append("                    --Unlisted during this year  ").Append('\n');
			sb.Append("                    SET @Listed = 0 ").Append('\n');
			sb.Append("                END ").Append('\n');
			sb.Append("          END ").Append('\n');
			// With no listing start at all, the code is read from an active responsibility row;
			// there is no ORDER BY, so which row wins when several are active is not fixed.
			// @Listed stays NULL, which puts every examination in the not-listed list.
			sb.Append("        ELSE ").Append('\n');
			sb.Append("          BEGIN ").Append('\n');
			sb.Append("              --Never been listed, unknown  ").Append('\n');
			sb.Append("              SELECT TOP 1 @NotListedCode = NotListedCode ").Append('\n');
			sb.Append("              FROM   SePediatricResponsibility ").Append('\n');
			sb.Append("              WHERE  PatientActor_ID = @ActorID AND Active = 1 ").Append('\n');
			sb.Append("              SET @Listed = NULL ").Append('\n');
			sb.Append("          END ").Append('\n');
			sb.Append(" ").Append('\n');
			// Each list starts empty and its separator variable starts empty too, so the first
			// item gets no leading ';' and later items do.
			sb.Append("        SET @ExaminedDates = '' ").Append('\n');
			sb.Append("        SET @ExaminedDatesListed = '' ").Append('\n');
			sb.Append("        SET @ExaminedDatesNotListed = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DECLARE @CommaListed    VARCHAR(1), ").Append('\n');
			sb.Append("                @CommaNotListed VARCHAR(1) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        SET @CommaListed = '' ").Append('\n');
			sb.Append("        SET @CommaNotListed = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			// This cursor is declared inside the outer loop, so it must be closed and deallocated
			// at the end of each pass; otherwise the next child's DECLARE of c2 would fail because
			// the cursor already exists.
			sb.Append("        DECLARE c2 CURSOR FORWARD_ONLY FOR ").Append('\n');
			sb.Append("          SELECT BehDato ").Append('\n');
			sb.Append("          FROM   Journal ").Append('\n');
			sb.Append("          WHERE  Kode = 24000 AND Status = 'U'").Append('\n');
			sb.Append("                 AND TakstID IN ( 101, 102 ) ").Append('\n');
			sb.Append("                 AND PID = @ActorID ").Append('\n');
			// BETWEEN includes both ends, so an examination falling exactly on @EndOfYear is also
			// included.
			sb.Append("                 AND BehDato BETWEEN @StartOfYear AND @EndOfYear ").Append('\n');
			sb.Append("        DECLARE @BehDato DATE ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        OPEN c2 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        FETCH c2 INTO @BehDato ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        WHILE( @@FETCH_STATUS = 0 ) ").Append('\n');
			sb.Append("          BEGIN ").Append('\n');
			// Each examination is sorted by listing state. Listed (1): on or after the listing
			// start counts as listed, earlier counts as not listed. Unlisted (0): from the start
			// up to, but not including, the end date counts as listed, and earlier or from the end
			// date on counts as not listed. Unknown (NULL): always not listed.
			sb.Append("              IF @Listed = 1 ").Append('\n');
			sb.Append("                 AND @BehDato >= Cast(@ListedStartDate AS DATE) ").Append('\n');
			sb.Append("                BEGIN ").Append('\n');
			// CONVERT style 112 writes a date as eight digits, yyyymmdd, so two examinations give
			// text like eight digits, a semicolon, then eight more digits.
			sb.Append("                    SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) ").Append('\n');
			sb.Append("                    SET @CommaListed = ';' ").Append('\n');
			sb.Append("                END ").Append('\n');
			sb.Append("              ELSE ").Append('\n');
			sb.Append("                IF @Listed = 1 ").Append('\n');
			sb.Append("                   AND @BehDato < Cast(@ListedStartDate AS DATE) ").Append('\n');
			sb.Append("                  BEGIN ").Append('\n');
			sb.Append("                      SET @ExaminedDatesNotListed = @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) ").Append('\n');
			sb.Append("                      SET @CommaNotListed = ';' ").Append('\n');
			sb.Append("                  END ").Append('\n');
			sb.Append("                ELSE ").Append('\n');
			// Example for an unlisted child: with a listing start on day 100 and an end on day
			// 250, an examination on day 180 goes to the listed list, while examinations on day 90
			// or on day 250 go to the not-listed list.
			sb.Append("                  IF @Listed = 0 ").Append('\n');
			sb.Append("                     AND @BehDato >= Cast(@ListedStartDate AS DATE) ").Append('\n');
			sb.Append("                     AND @BehDato < @ListedEndDate ").Append('\n');
			sb.Append("                    BEGIN ").Append('\n');
			sb.Append("                        SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) ").Append('\n');
			sb.Append("                        SET @CommaListed = ';' ").Append('\n');
			sb.Append("                    END ").Append('\n');
			sb.Append("                  ELSE ").Append('\n');
			sb.Append("                    IF @Listed = 0 ").Append('\n');
			sb.Append("                       AND ( @BehDato >= @ListedEndDate OR @BehDato < Cast(@ListedStartDate AS DATE) ) ").Append('\n');
			sb.Append("                      BEGIN ").Append('\n');
			sb.Append("                          SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) ").Append('\n');
			sb.Append("                          SET @CommaNotListed = ';' ").Append('\n');
			sb.Append("                      END ").Append('\n');
			sb.Append("                    ELSE ").Append('\n');
			sb.Append("                      IF @Listed IS NULL ").Append('\n');
			sb.Append("                        BEGIN ").Append('\n');
			sb.Append("                            SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) ").Append('\n');
			sb.Append("                            SET @CommaNotListed = ';' ").Append('\n');
			sb.Append("                        END ").Append('\n');
			sb.Append(" ").Append('\n');
			// This running list takes every examination date with a trailing ';', whatever the
			// listing state.
			sb.Append("              SET @ExaminedDates = @ExaminedDates + CONVERT(VARCHAR(200), @BehDato, 112) + ';' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("              FETCH c2 INTO @BehDato ").Append('\n');
			sb.Append("          END ").Append('\n');
			sb.Append(" ").Append('\n');
			// Closing and deallocating here frees the name c2 for the next child's DECLARE.
			sb.Append("        CLOSE c2 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DEALLOCATE c2 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --Adding the current Recallinfo  ").Append('\n');
			sb.Append("        SET @RecallDates = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DECLARE @CommaRecall VARCHAR(1) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        SET @CommaRecall = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			// All recall rows of the child are read, with no date filter. Each item is written as
			// "tag: yyyymmdd", or as the date alone when the tag is NULL: NULL plus ': ' is NULL
			// under the default concatenation setting, and COALESCE then turns it into ''.
			sb.Append("        DECLARE c3 CURSOR FORWARD_ONLY FOR ").Append('\n');
			sb.Append("          SELECT NextRecall, ").Append('\n');
			sb.Append("                 RecallTag ").Append('\n');
			sb.Append("          FROM   Recall ").Append('\n');
			sb.Append("          WHERE  Patient_ID = @ActorID ").Append('\n');
			sb.Append("        DECLARE @NextRecall SMALLDATETIME, ").Append('\n');
			sb.Append("                @RecallTag  VARCHAR(50) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        OPEN c3 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        FETCH c3 INTO @NextRecall, @RecallTag ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        WHILE( @@FETCH_STATUS = 0 ) ").Append('\n');
			sb.Append("          BEGIN ").Append('\n');
			sb.Append("              SET @RecallDates = @RecallDates + @CommaRecall + CONVERT(VARCHAR(200), COALESCE(@RecallTag+ ': ', '')) + CONVERT(VARCHAR(200), @NextRecall, 112) ").Append('\n');
			sb.Append("              SET @CommaRecall = ';' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("              FETCH c3 INTO @NextRecall, @RecallTag ").Append('\n');
			sb.Append("          END ").Append('\n');
			sb.Append(" ").Append('\n');
			// Like c2, c3 must be released on every pass so that it can be declared again for the
			// next child.
			sb.Append("        CLOSE c3 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DEALLOCATE c3 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --Adding the current Actorgroups   ").Append('\n');
			sb.Append("        SET @ActorGroups = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DECLARE @CommaActorGroups VARCHAR(1) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        SET @CommaActorGroups = '' ").Append('\n');
			sb.Append(" ").Append('\n');
			// Group names are found through the lnkActorGroup link rows and joined with ';', with
			// a NULL name added as an empty item.
			sb.Append("        DECLARE c4 CURSOR FORWARD_ONLY FOR ").Append('\n');
			sb.Append("          SELECT GroupName ").Append('\n');
			sb.Append("          FROM   ActorGroup ").Append('\n');
			sb.Append("          WHERE  ActorGroupID IN (SELECT ActorGroup_ID ").Append('\n');
			sb.Append("                                  FROM   lnkActorGroup ").Append('\n');
			sb.Append("                                  WHERE  Actor_ID = @ActorID) ").Append('\n');
			sb.Append("        DECLARE @ActorGroupName VARCHAR(50) ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        OPEN c4 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        FETCH c4 INTO @ActorGroupName ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        WHILE( @@FETCH_STATUS = 0 ) ").Append('\n');
			sb.Append("          BEGIN ").Append('\n');
			sb.Append("              SET @ActorGroups = @ActorGroups + @CommaActorGroups + CONVERT(VARCHAR(200), COALESCE(@ActorGroupName, '')) ").Append('\n');
			sb.Append("              SET @CommaActorGroups = ';' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("              FETCH c4 INTO @ActorGroupName ").Append('\n');
			sb.Append("          END ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        CLOSE c4 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        DEALLOCATE c4 ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --Adding the firstbookingdate after statistic-year  ").Append('\n');
			sb.Append("        SET @NextBookingDate = NULL ").Append('\n');
			sb.Append(" ").Append('\n');
			// The earliest booking that starts strictly after the end bound; when no booking
			// matches, the NULL set just above stays.
			sb.Append("        SELECT TOP 1 @NextBookingDate = Start ").Append('\n');
			sb.Append("        FROM   Booking ").Append('\n');
			sb.Append("        WHERE  Booking.Actor_ID = @ActorID ").Append('\n');
			sb.Append("               AND Start > @EndOfYear ").Append('\n');
			sb.Append("        ORDER  BY Start ASC ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("        --Insert into statisticstable  ").Append('\n');
			// The INSERT is built as text. Numbers go in bare, and text values are wrapped in
			// quotes with any single quote doubled by REPLACE, so a name such as O'Neil becomes
			// 'O''Neil' and does not end the literal early.
			sb.Append("        SET @sql ='  ").Append('\n');
			sb.Append("                      INSERT INTO [dbo].[PediatricStatistics' + @YearString + '](  ").Append('\n');
			sb.Append("                                 [ActorID],  ").Append('\n');
			sb.Append("                                 [CustomerNo],  ").Append('\n');
			sb.Append("                                 [DisplayedName],  ").Append('\n');
			sb.Append("                                 [DisplayedPersonalNo],  ").Append('\n');
			sb.Append("                                 [MandatoryAge],  ").Append('\n');
			sb.Append("                                 [ActorGroups],  ").Append('\n');
			sb.Append("                                 [CatchmentareaBeginningOfYear],  ").Append('\n');
			sb.Append("                                 [CatchmentareaEndOfYear],  ").Append('\n');
			sb.Append("                                 [ListedStartDate],  ").Append('\n');
			sb.Append("                                 [ListedEndDate],  ").Append('\n');
			sb.Append("                                 [NotListedCode],  ").Append('\n');
			sb.Append("                                 [ExaminedDatesListed],  ").Append('\n');
			sb.Append("                                 [ExaminedDatesNotListed],  ").Append('\n');
			sb.Append("                                 [RecallDates],  ").Append('\n');
			sb.Append("                                 [NextBookingDate],  ").Append('\n');
			sb.Append("                                 [Active],  ").Append('\n');
			sb.Append("                                 [RegMoved],  ").Append('\n');
			sb.Append("                                 [RegQuitted],  ").Append('\n');
			sb.Append("                                 [RegDeceased]  ").Append('\n');
			sb.Append("                      )  ").Append('\n');
			sb.Append("                      VALUES (' + CONVERT(VARCHAR, @ActorID) + ',  ").Append('\n');
			sb.Append("                                   ' + CONVERT(VARCHAR, @CustomerNo) + ',  ").Append('\n');
			sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(120), @DisplayedName), '''', '''''') + ''',  ").Append('\n');
			sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR, @DisplayedPersonalNo), '''', '''''') + ''',  ").Append('\n');
			// CONVERT to CHAR without a length pads the bit value with trailing spaces; as SQL
			// text that padding is only whitespace after the number.
			sb.Append("                                   ' + CONVERT(CHAR, @MandatoryAge) + ',   ").Append('\n');
			sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @ActorGroups), '''', '''''') + ''',   ").Append('\n');
			sb.Append("                                   ' + CONVERT(CHAR, @CatchmentareaBeginningOfYear) + ',   ").Append('\n');
			sb.Append("                                   ' + CONVERT(CHAR, @CatchmentareaEndOfYear) + ', ' ").Append('\n');
			// Nullable values are added through CASE so that a NULL becomes the keyword NULL;
			// joining a NULL variable straight into @sql would make the whole string NULL.
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @ListedStartDate IS NULL ) THEN @sql + 'NULL, ' ").Append('\n');
			// The style-112 date is appended without quotes, so it goes in as an integer literal
			// that SQL Server converts into the VARCHAR column as the same eight digits.
			sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedStartDate, 112) + ', ' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @ListedEndDate IS NULL ) THEN @sql + 'NULL, ' ").Append('\n');
			sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedEndDate, 112) + ', ' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @NotListedCode IS NULL ) THEN @sql + 'NULL, ' ").Append('\n');
			sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @NotListedCode) + ', ' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			// The two examination lists are quoted but not passed through REPLACE, since they
			// contain only digits and semicolons.
			sb.Append("        SET @sql = @sql + '''' + CONVERT(VARCHAR(200), @ExaminedDatesListed) + ''',  ").Append('\n');
			sb.Append("                                   ''' + CONVERT(VARCHAR(200), @ExaminedDatesNotListed) + ''',  ").Append('\n');
			sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @RecallDates), '''', '''''') + ''',  ").Append('\n');
			// A missing next booking is stored as a single space rather than NULL.
			sb.Append("                                   ''' + COALESCE(CONVERT(VARCHAR(20), @NextBookingDate, 112), ' ') + ''',   ").Append('\n');
			sb.Append("                                   ' + CONVERT(CHAR, @Active) + ', ' ").Append('\n');
			// The registration dates are quoted yyyymmdd text, which SQL Server converts into the
			// DATE columns. The last CASE also closes the VALUES parenthesis, so these three must
			// stay in this order.
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @RegMoved IS NULL ) THEN @sql + 'NULL,' ").Append('\n');
			sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegMoved, 112) + ''', ' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @RegQuitted IS NULL ) THEN @sql + 'NULL, ' ").Append('\n');
			sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegQuitted, 112) + ''', ' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			sb.Append("        SET @sql = (SELECT CASE ").Append('\n');
			sb.Append("                             WHEN ( @RegDeceased IS NULL ) THEN @sql + 'NULL )' ").Append('\n');
			sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegDeceased, 112) + ''' )' ").Append('\n');
			sb.Append("                           END) ").Append('\n');
			sb.Append(" ").Append('\n');
			// Each child is inserted by its own EXEC, right after its values are gathered.
			sb.Append("        EXEC Sp_executesql @sql ").Append('\n');
			sb.Append(" ").Append('\n');
			// Fetching at the end of the loop body updates @@FETCH_STATUS, which the WHILE checks
			// to end the loop after the last child.
			sb.Append("        FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased, @MandatoryAge ").Append('\n');
			sb.Append("    END ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  CLOSE c ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  DEALLOCATE c ").Append('\n');
			sb.Append(" ").Append('\n');
			// The finished table is returned as the procedure's result set. NULL text and date
			// values are replaced through ISNULL with an empty string, and a NULL NotListedCode
			// with -1, so callers can tell it apart from a real code of 0.
			sb.Append("  SET @sql = 'SELECT  ActorID, CustomerNo, DisplayedName, DisplayedPersonalNo, MandatoryAge, Active, ISNULL(RegMoved,'''') AS RegMoved, ISNULL(RegQuitted,'''') AS RegQuitted, ISNULL(RegDeceased,'''') AS RegDeceased, CatchmentareaBeginningOfYear, CatchmentareaEndOfYear, ISNULL(ListedStartDate,'''') AS ListedStartDate, ISNULL(ListedEndDate,'''') AS ListedEndDate, ISNULL(NotListedCode,-1) AS NotListedCode, ExaminedDatesListed, ExaminedDatesNotListed, RecallDates, NextBookingDate, ActorGroups FROM [dbo].[PediatricStatistics' + @YearString + ']' ").Append('\n');
			sb.Append(" ").Append('\n');
			sb.Append("  EXEC Sp_executesql @sql ").Append('\n');
			sb.Append(" ").Append('\n');
			// A RETURN with no value gives the caller a status of 0.
			sb.Append("  RETURN");
			// The full script text becomes the command; running it creates the procedure, which
			// then performs all of the steps above whenever it is called with a year.
			s.CommandLine = sb.ToString();
			return s;
		}
	}
}
