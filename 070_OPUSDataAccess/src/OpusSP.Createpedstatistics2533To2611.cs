/*
 * Builds the CREATE PROCEDURE text for four stored procedures and returns each inside an SP
 * object; none of the methods runs the text. The largest script takes a year and drops and
 * recreates a statistics table named for that year. It then walks the matching actors with a
 * cursor, gathers catchment, listing, examination, recall, group and booking data for each one,
 * inserts one row per actor through dynamic SQL, and finally selects the whole table. The other
 * three scripts are short: one reads a health record, one reads the latest periodontal examination
 * plus journal rows, and one inserts a previous last name. Three methods reuse the class member
 * _commandLine as a scratch buffer, so each one empties it before appending.
 */
using System.Text;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        #region DATABASE STORED PROCEDURES FIXED
        
        /// <summary>
        /// Create table with opus-reports recall-statistics, all info on pediatrics that is going to be recalled
        /// </summary>
        [OpusDB("Createpedstatistics", 6000, OpusAppVer.Opus71, 2516, OPUS.Main.OpusBuild.Internal, OpusAppVer.Opus71, 2611)]
        public SP Createpedstatistics2611()
        {
            // The procedure name, versions and build passed here repeat those given in the OpusDB
            // attribute above. The generated script is attached to this object further down.
            SP sp = new SP("Createpedstatistics", OpusAppVer.Opus71, 2516, "", OPUS.Main.OpusBuild.Internal, OpusAppVer.Opus71, 2611);

            // The whole T-SQL script is appended piece by piece. Every piece ends in "\n", so the
            // T-SQL line structure survives, which matters for the "--" line comments embedded in
            // the script.
            StringBuilder strBuffer = new StringBuilder();

            strBuffer.Append("CREATE PROCEDURE [dbo].[Createpedstatistics] (@Year SMALLDATETIME) \n");
            strBuffer.Append("AS \n");
            strBuffer.Append("  --create some dates that is useful   \n");
            strBuffer.Append("  DECLARE @StartOfYear    SMALLDATETIME, \n");
            strBuffer.Append("          @EndOfYear      SMALLDATETIME, \n");
            strBuffer.Append("          @PedFrom        SMALLDATETIME, \n");
            strBuffer.Append("          @YearString     VARCHAR(4), \n");
            // @YearInt is set in its DECLARE from the year part of @Year. The later age-window
            // checks and the mandatory-age test compare against this integer.
            strBuffer.Append("          @YearInt        INT = Datepart(year, @Year), \n");
            strBuffer.Append("          @MaxPatientAge  INT = 19 \n");
            strBuffer.Append(" \n");
            // The year is turned into text, and the literal date suffix is appended to it. The
            // result converts implicitly to SMALLDATETIME. For example, @Year in 2020 gives
            // '2020-01-01 00:00:00'.
            strBuffer.Append("  SET @StartOfYear = CONVERT(VARCHAR(4), Datepart(year, @Year)) + '-01-01 00:00:00' \n");
            // This is the first instant of the following year, used as an exclusive or upper
            // bound. For 2020 it is 2021-01-01 00:00.
            strBuffer.Append("  SET @EndOfYear = CONVERT(VARCHAR(4), (Datepart(year, @Year)+1)) + '-01-01 00:00:00' \n");
            strBuffer.Append(" \n");
            // When the requested year has not ended yet, the upper bound is pulled back to the
            // current time. The registration filter, end-of-year catchment, listing lookups and
            // examination range then stop at now. The "next booking" lookup then starts after now.
            strBuffer.Append("  IF @EndOfYear > Getdate() \n");
            strBuffer.Append("    SET @EndOfYear = Getdate() \n");
            strBuffer.Append(" \n");
            // The upper age limit depends on the statistics year: 19 by default, 21 for 2017, 22
            // for 2018, and 23 for 2019 or later.
            strBuffer.Append("  IF @YearInt = 2017 \n");
            strBuffer.Append("    SET @MaxPatientAge = 21 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  IF @YearInt = 2018 \n");
            strBuffer.Append("    SET @MaxPatientAge = 22 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  IF @YearInt >= 2019 \n");
            strBuffer.Append("    SET @MaxPatientAge = 23 \n");
            strBuffer.Append(" \n");
            // @PedFrom is the earliest birth date included. For 2020 with a limit of 23 it is
            // 1997-01-01, and for 2015 with the default of 19 it is 1996-01-01.
            strBuffer.Append("  SET @PedFrom = CONVERT(VARCHAR(4), (Datepart(year, @Year) - @MaxPatientAge)) + '-01-01 00:00:00' \n");
            strBuffer.Append("  SET @YearString = CONVERT(VARCHAR(4), Datepart(year, @Year)) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  --delete and create table for choosen year  \n");
            // @sql is reused for the drop, the create, each per-actor insert and the final select.
            // The table name is only known at run time, so every statement that touches the table
            // goes through sp_executesql.
            strBuffer.Append("  DECLARE @sql NVARCHAR(MAX) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  SET @sql ='  \n");
            // The doubled quotes inside the T-SQL literal become single quotes in the executed
            // text. For 2020 this becomes OBJECT_ID(N'[dbo].[PediatricStatistics2020]').
            strBuffer.Append("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N''[dbo].[PediatricStatistics' + @YearString + ']''))  \n");
            // The existing table for the year is dropped. A rerun for the same year therefore
            // replaces the earlier results completely instead of adding to them.
            strBuffer.Append("DROP TABLE [dbo].[PediatricStatistics' + @YearString + ']' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  EXEC Sp_executesql @sql \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  SET @sql ='  \n");
            // The listing dates and the next booking date are stored as VARCHAR text. The Reg*
            // columns are stored as DATE.
            strBuffer.Append("CREATE TABLE [dbo].[PediatricStatistics' + @YearString + '](  \n");
            strBuffer.Append("           [ActorID] [INT]  NOT NULL,  \n");
            strBuffer.Append("           [CustomerNo] [INT]   NULL,  \n");
            strBuffer.Append("           [DisplayedName] [VARCHAR](120) NULL,  \n");
            strBuffer.Append("           [DisplayedPersonalNo] [VARCHAR](20) NULL,  \n");
            strBuffer.Append("           [MandatoryAge] BIT  NULL,  \n");
            strBuffer.Append("           [CatchmentareaBeginningOfYear] BIT  NULL,  \n");
            strBuffer.Append("           [CatchmentareaEndOfYear] BIT  NULL,  \n");
            strBuffer.Append("           [ListedStartDate] [VARCHAR](20) NULL,  \n");
            strBuffer.Append("           [ListedEndDate] [VARCHAR](20) NULL,  \n");
            strBuffer.Append("           [NotListedCode] INT NULL,  \n");
            strBuffer.Append("           [ExaminedDatesListed] [VARCHAR](200) NULL,  \n");
            strBuffer.Append("           [ExaminedDatesNotListed] [VARCHAR](200) NULL,  \n");
            strBuffer.Append("           [RecallDates] [VARCHAR](200) NULL,  \n");
            strBuffer.Append("           [NextBookingDate] [VARCHAR](20) NULL,  \n");
            strBuffer.Append("           [Active] BIT NOT NULL,  \n");
            strBuffer.Append("           [RegMoved] DATE NULL,  \n");
            strBuffer.Append("           [RegQuitted] DATE NULL,  \n");
            strBuffer.Append("           [RegDeceased] DATE NULL,  \n");
            strBuffer.Append("           [ActorGroups] [VARCHAR](200) NULL  \n");
            strBuffer.Append("             \n");
            strBuffer.Append("             \n");
            strBuffer.Append(")' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  EXEC Sp_executesql @sql \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  --Get all children and calculate statistics on them  \n");
            // The outer cursor yields one row per actor. Each pass through the loop below computes
            // that actor's statistics and inserts exactly one table row.
            strBuffer.Append("  DECLARE c CURSOR FORWARD_ONLY FOR \n");
            strBuffer.Append("    SELECT MainActor.ActorID, \n");
            strBuffer.Append("           CustomerActor.CustomerNo, \n");
            strBuffer.Append("           MainActor.DisplayedName, \n");
            strBuffer.Append("           MainActor.BirthDate, \n");
            strBuffer.Append("           MainActor.DisplayedPersonalNo, \n");
            strBuffer.Append("           MainActor.Active, \n");
            strBuffer.Append("           PatientActor.RegMoved, \n");
            strBuffer.Append("           PatientActor.RegQuitted, \n");
            strBuffer.Append("           PatientActor.RegDeceased \n");
            strBuffer.Append("    FROM   MainActor \n");
            // PatientActor is joined through CustomerActor. When an actor has no CustomerActor
            // row, CustomerNo and the three Reg* dates all come back NULL.
            strBuffer.Append("           LEFT JOIN CustomerActor \n");
            strBuffer.Append("             ON MainActor.ActorID = CustomerActor.ActorID \n");
            strBuffer.Append("           LEFT JOIN PatientActor \n");
            strBuffer.Append("             ON CustomerActor.ActorID = PatientActor.ActorID \n");
            strBuffer.Append("    WHERE  ActorType = 1 \n");
            // Actors enter only if born on or after @PedFrom and registered before @EndOfYear.
            strBuffer.Append("           AND BirthDate >= @PedFrom \n");
            strBuffer.Append("           AND RegDate < @EndOfYear \n");
            strBuffer.Append("  DECLARE @ActorID                      INT, \n");
            strBuffer.Append("          @CustomerNo                   INT, \n");
            strBuffer.Append("          @DisplayedName                VARCHAR(100), \n");
            strBuffer.Append("          @BirthDate                    SMALLDATETIME, \n");
            strBuffer.Append("          @DisplayedPersonalNo          VARCHAR(20), \n");
            strBuffer.Append("          @MandatoryAge                 CHAR, \n");
            strBuffer.Append("          @CatchmentareaBeginningOfYear CHAR, \n");
            strBuffer.Append("          @CatchmentareaEndOfYear       CHAR, \n");
            strBuffer.Append("          @ListedStartDate              DATETIME, \n");
            strBuffer.Append("          @ListedEndDate                DATETIME, \n");
            strBuffer.Append("          @NotListedCode                INT, \n");
            strBuffer.Append("          @Listed                       CHAR, \n");
            strBuffer.Append("          @ExaminedDates                VARCHAR(200), \n");
            strBuffer.Append("          @ExaminedDatesListed          VARCHAR(200), \n");
            strBuffer.Append("          @ExaminedDatesNotListed       VARCHAR(200), \n");
            strBuffer.Append("          @RecallDates                  VARCHAR(200), \n");
            strBuffer.Append("          @NextBookingDate              SMALLDATETIME, \n");
            strBuffer.Append("          @Active                       INT, \n");
            strBuffer.Append("          @RegMoved                     DATETIME, \n");
            strBuffer.Append("          @RegQuitted                   DATETIME, \n");
            strBuffer.Append("          @RegDeceased                  DATETIME, \n");
            strBuffer.Append("          @ActorGroups                  VARCHAR(200) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  OPEN c \n");
            strBuffer.Append(" \n");
            // The INTO list must follow the SELECT column order of cursor c. The same list is
            // repeated in the FETCH at the end of the loop, and both must be changed together.
            strBuffer.Append("  FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased \n");
            strBuffer.Append(" \n");
            // @@FETCH_STATUS reflects the most recent FETCH on any cursor. The inner cursors below
            // change it, so the FETCH of c at the very end of the loop body is what this test
            // actually reads.
            strBuffer.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            strBuffer.Append("    BEGIN \n");
            strBuffer.Append("        SET @MandatoryAge = NULL \n");
            strBuffer.Append("        --Calculate if mandatory age  \n");
            // The mandatory-age flag is 1 when the difference in calendar years is odd and between
            // 1 and 23. For example, for 2020, a birth in 2013 gives 7 and so 1, while a birth in
            // 2012 gives 8 and so 0.
            strBuffer.Append("        SET @MandatoryAge = (SELECT CASE \n");
            strBuffer.Append("                                      WHEN ( ( @YearInt - ( Datepart(year, @BirthDate) ) ) IN ( 1, 3, 5, 7, \n");
            strBuffer.Append("                                                                                                9, 11, 13, 15, \n");
            strBuffer.Append("                                                                                                17, 19, 21, 23 ) ) THEN 1 \n");
            strBuffer.Append("                                      ELSE 0 \n");
            strBuffer.Append("                                    END) \n");
            strBuffer.Append("        --Check catchmentarea beginning of year and end of year  \n");
            // Both flags are reset to 0 for each actor. A SELECT that assigns from zero rows
            // leaves a variable unchanged, so without the reset the previous actor's value would
            // carry over.
            strBuffer.Append("        SET @CatchmentareaBeginningOfYear = 0 \n");
            strBuffer.Append("        SET @CatchmentareaEndOfYear = 0 \n");
            strBuffer.Append(" \n");
            // The flag comes from the most recent responsibility row registered before the year
            // started.
            strBuffer.Append("        SELECT TOP 1 @CatchmentareaBeginningOfYear = IsInCatchmentarea \n");
            strBuffer.Append("        FROM   SePediatricResponsibility \n");
            strBuffer.Append("        WHERE  PatientActor_ID = @ActorID \n");
            strBuffer.Append("               AND RegDate < @StartOfYear \n");
            strBuffer.Append("        ORDER  BY RegDate DESC \n");
            strBuffer.Append(" \n");
            // The end-of-year flag uses the most recent row registered before @EndOfYear, or
            // before now when that bound was capped.
            strBuffer.Append("        SELECT TOP 1 @CatchmentareaEndOfYear = IsInCatchmentarea \n");
            strBuffer.Append("        FROM   SePediatricResponsibility \n");
            strBuffer.Append("        WHERE  PatientActor_ID = @ActorID \n");
            strBuffer.Append("               AND RegDate < @EndOfYear \n");
            strBuffer.Append("        ORDER  BY RegDate DESC \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --Check listment  \n");
            // These four values are cleared for the same reason as the catchment flags: the
            // assignment SELECTs below keep old values when they find no row.
            strBuffer.Append("        SET @ListedStartDate = NULL \n");
            strBuffer.Append("        SET @ListedEndDate = NULL \n");
            strBuffer.Append("        SET @NotListedCode = NULL \n");
            strBuffer.Append("        SET @Listed = NULL \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --latest listdate  \n");
            // @ListedStartDate takes the latest listing start on or before the upper bound.
            strBuffer.Append("        SELECT TOP 1 @ListedStartDate = ListedStartDate \n");
            strBuffer.Append("        FROM   SePediatricResponsibility \n");
            strBuffer.Append("        WHERE  PatientActor_ID = @ActorID \n");
            strBuffer.Append("               AND ListedStartDate <= @EndOfYear \n");
            strBuffer.Append("        ORDER  BY ListedStartDate DESC \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --latest unlistdate  \n");
            // @ListedEndDate takes the latest listing end on or before the bound, but only from
            // rows with a non-zero NotListedCode. The same row also supplies @NotListedCode.
            strBuffer.Append("        SELECT TOP 1 @ListedEndDate = ListedEndDate, \n");
            strBuffer.Append("                     @NotListedCode = NotListedCode \n");
            strBuffer.Append("        FROM   SePediatricResponsibility \n");
            strBuffer.Append("        WHERE  PatientActor_ID = @ActorID \n");
            strBuffer.Append("               AND ListedEndDate <= @EndOfYear \n");
            strBuffer.Append("               AND NOT NotListedCode IS NULL \n");
            strBuffer.Append("               AND NOT NotListedCode = 0 \n");
            strBuffer.Append("        ORDER  BY ListedEndDate DESC \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        IF NOT @ListedStartDate IS NULL \n");
            strBuffer.Append("          BEGIN \n");
            strBuffer.Append("              --Have a startdate, check if still listed  \n");
            // When the latest end date is missing, or is not later than the latest start, the
            // actor counts as still listed. The end date is then dropped, so the row stores NULL
            // instead of an older end date.
            strBuffer.Append("              IF @ListedEndDate IS NULL \n");
            strBuffer.Append("                  OR @ListedEndDate <= @ListedStartDate \n");
            strBuffer.Append("                BEGIN \n");
            strBuffer.Append("                    SET @Listed = 1 \n");
            strBuffer.Append("                    SET @ListedEndDate = NULL \n");
            strBuffer.Append(" \n");
            // For a still-listed actor, the code is read again from the row with the latest start
            // date. This overwrites any code picked up from an earlier end row, and a NULL code
            // becomes 0.
            strBuffer.Append("                    SELECT TOP 1 @NotListedCode = NotListedCode \n");
            strBuffer.Append("                    FROM   SePediatricResponsibility \n");
            strBuffer.Append("                    WHERE  PatientActor_ID = @ActorID \n");
            strBuffer.Append("                           AND ListedStartDate <= @EndOfYear \n");
            strBuffer.Append("                    ORDER  BY ListedStartDate DESC \n");
            strBuffer.Append(" \n");
            strBuffer.Append("                    IF @NotListedCode IS NULL \n");
            strBuffer.Append("                      BEGIN \n");
            strBuffer.Append("                          SET @NotListedCode = 0 \n");
            strBuffer.Append("                      END \n");
            strBuffer.Append("                END \n");
            strBuffer.Append("              ELSE \n");
            strBuffer.Append("                BEGIN \n");
            strBuffer.Append("                    --Unlisted during this year  \n");
            // This branch means the latest end date falls after the latest start. @Listed becomes
            // 0, and the end date is kept for the examination split below.
            strBuffer.Append("                    SET @Listed = 0 \n");
            strBuffer.Append("                END \n");
            strBuffer.Append("          END \n");
            strBuffer.Append("        ELSE \n");
            strBuffer.Append("          BEGIN \n");
            strBuffer.Append("              --Never been listed, unknown  \n");
            // With no start date at all, the code comes from a responsibility row marked Active =
            // 1. Because there is no ORDER BY, TOP 1 takes whichever matching row the server
            // returns first.
            strBuffer.Append("              SELECT TOP 1 @NotListedCode = NotListedCode \n");
            strBuffer.Append("              FROM   SePediatricResponsibility \n");
            strBuffer.Append("              WHERE  PatientActor_ID = @ActorID AND Active = 1 \n");
            strBuffer.Append("              SET @Listed = NULL \n");
            strBuffer.Append("          END \n");
            strBuffer.Append(" \n");
            // The list variables and separators are reset for each actor. A DECLARE inside the
            // loop does not reinitialise a variable on later passes, so these SETs are what clear
            // the previous actor's values.
            strBuffer.Append("        SET @ExaminedDates = '' \n");
            strBuffer.Append("        SET @ExaminedDatesListed = '' \n");
            strBuffer.Append("        SET @ExaminedDatesNotListed = '' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        DECLARE @CommaListed    VARCHAR(1), \n");
            strBuffer.Append("                @CommaNotListed VARCHAR(1) \n");
            strBuffer.Append(" \n");
            // Each separator starts empty and becomes ';' after the first item. This gives lists
            // such as 20200115;20200620 with no leading separator.
            strBuffer.Append("        SET @CommaListed = '' \n");
            strBuffer.Append("        SET @CommaNotListed = '' \n");
            strBuffer.Append(" \n");
            // The inner cursor lists the actor's examination dates in the statistics year,
            // selected by the Journal code, status and TakstID values shown. It is re-declared on
            // every pass of the outer loop.
            strBuffer.Append("        DECLARE c2 CURSOR FORWARD_ONLY FOR \n");
            strBuffer.Append("          SELECT BehDato \n");
            strBuffer.Append("          FROM   Journal \n");
            strBuffer.Append("          WHERE  Kode = 24000 AND Status = 'U'\n");
            strBuffer.Append("                 AND TakstID IN ( 101, 102 ) \n");
            strBuffer.Append("                 AND PID = @ActorID \n");
            // BETWEEN includes both ends. A date equal to @EndOfYear as a DATE therefore also
            // falls inside the range.
            strBuffer.Append("                 AND BehDato BETWEEN @StartOfYear AND @EndOfYear \n");
            strBuffer.Append("        DECLARE @BehDato DATE \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        OPEN c2 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        FETCH c2 INTO @BehDato \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            strBuffer.Append("          BEGIN \n");
            // This splits examinations by whether the child was listed on that date. While listed,
            // dates from the start date on count as listed and earlier dates do not. When
            // unlisted, dates in [start, end) count as listed and earlier dates and dates from the
            // end on do not.
            // When the status is unknown, every date counts as not listed.
            strBuffer.Append("              IF @Listed = 1 \n");
            // @ListedStartDate is cast to DATE so its time of day is dropped. An examination on
            // the listing day itself then counts as listed.
            strBuffer.Append("                 AND @BehDato >= Cast(@ListedStartDate AS DATE) \n");
            strBuffer.Append("                BEGIN \n");
            // Style 112 gives yyyymmdd digits, for example 20200315, so the list holds only digits
            // and ';'.
            strBuffer.Append("                    SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            strBuffer.Append("                    SET @CommaListed = ';' \n");
            strBuffer.Append("                END \n");
            strBuffer.Append("              ELSE \n");
            strBuffer.Append("                IF @Listed = 1 \n");
            strBuffer.Append("                   AND @BehDato < Cast(@ListedStartDate AS DATE) \n");
            strBuffer.Append("                  BEGIN \n");
            strBuffer.Append("                      SET @ExaminedDatesNotListed = @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            strBuffer.Append("                      SET @CommaNotListed = ';' \n");
            strBuffer.Append("                  END \n");
            strBuffer.Append("                ELSE \n");
            strBuffer.Append("                  IF @Listed = 0 \n");
            strBuffer.Append("                     AND @BehDato >= Cast(@ListedStartDate AS DATE) \n");
            // @ListedEndDate is compared without a cast, so @BehDato is treated as midnight of
            // that day. With an end of 2020-05-10 14:00, an examination dated 2020-05-10 still
            // counts as listed.
            strBuffer.Append("                     AND @BehDato < @ListedEndDate \n");
            strBuffer.Append("                    BEGIN \n");
            strBuffer.Append("                        SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            strBuffer.Append("                        SET @CommaListed = ';' \n");
            strBuffer.Append("                    END \n");
            strBuffer.Append("                  ELSE \n");
            strBuffer.Append("                    IF @Listed = 0 \n");
            strBuffer.Append("                       AND ( @BehDato >= @ListedEndDate OR @BehDato < Cast(@ListedStartDate AS DATE) ) \n");
            strBuffer.Append("                      BEGIN \n");
            strBuffer.Append("                          SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            strBuffer.Append("                          SET @CommaNotListed = ';' \n");
            strBuffer.Append("                      END \n");
            strBuffer.Append("                    ELSE \n");
            strBuffer.Append("                      IF @Listed IS NULL \n");
            strBuffer.Append("                        BEGIN \n");
            strBuffer.Append("                            SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            strBuffer.Append("                            SET @CommaNotListed = ';' \n");
            strBuffer.Append("                        END \n");
            strBuffer.Append(" \n");
            strBuffer.Append("              SET @ExaminedDates = @ExaminedDates + CONVERT(VARCHAR(200), @BehDato, 112) + ';' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("              FETCH c2 INTO @BehDato \n");
            strBuffer.Append("          END \n");
            strBuffer.Append(" \n");
            // The cursor must be closed and deallocated before the outer loop repeats. Otherwise
            // the next DECLARE c2 would fail because a cursor with that name already exists.
            strBuffer.Append("        CLOSE c2 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        DEALLOCATE c2 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --Adding the current Recallinfo  \n");
            strBuffer.Append("        SET @RecallDates = '' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        DECLARE @CommaRecall VARCHAR(1) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        SET @CommaRecall = '' \n");
            strBuffer.Append(" \n");
            // All recall rows for the actor are read, with no date filter, so this reflects the
            // recall information as it stands at run time.
            strBuffer.Append("        DECLARE c3 CURSOR FORWARD_ONLY FOR \n");
            strBuffer.Append("          SELECT NextRecall, \n");
            strBuffer.Append("                 RecallTag \n");
            strBuffer.Append("          FROM   Recall \n");
            strBuffer.Append("          WHERE  Patient_ID = @ActorID \n");
            strBuffer.Append("        DECLARE @NextRecall SMALLDATETIME, \n");
            strBuffer.Append("                @RecallTag  VARCHAR(50) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        OPEN c3 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        FETCH c3 INTO @NextRecall, @RecallTag \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            strBuffer.Append("          BEGIN \n");
            // Each entry is "tag: yyyymmdd", or just the date when the tag is NULL, because NULL
            // plus ': ' stays NULL and COALESCE then supplies ''. For example, tag A with
            // 2021-03-05 gives "A: 20210305".
            strBuffer.Append("              SET @RecallDates = @RecallDates + @CommaRecall + CONVERT(VARCHAR(200), COALESCE(@RecallTag+ ': ', '')) + CONVERT(VARCHAR(200), @NextRecall, 112) \n");
            strBuffer.Append("              SET @CommaRecall = ';' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("              FETCH c3 INTO @NextRecall, @RecallTag \n");
            strBuffer.Append("          END \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        CLOSE c3 \n");
            strBuffer.Append(" \n");
            // c3 is deallocated each pass for the same reason as c2, since it is declared again
            // for the next actor.
            strBuffer.Append("        DEALLOCATE c3 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --Adding the current Actorgroups   \n");
            strBuffer.Append("        SET @ActorGroups = '' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        DECLARE @CommaActorGroups VARCHAR(1) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        SET @CommaActorGroups = '' \n");
            strBuffer.Append(" \n");
            // Group names come from the link table. A NULL name is added as an empty entry, so the
            // separators still line up.
            strBuffer.Append("        DECLARE c4 CURSOR FORWARD_ONLY FOR \n");
            strBuffer.Append("          SELECT GroupName \n");
            strBuffer.Append("          FROM   ActorGroup \n");
            strBuffer.Append("          WHERE  ActorGroupID IN (SELECT ActorGroup_ID \n");
            strBuffer.Append("                                  FROM   lnkActorGroup \n");
            strBuffer.Append("                                  WHERE  Actor_ID = @ActorID) \n");
            strBuffer.Append("        DECLARE @ActorGroupName VARCHAR(50) \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        OPEN c4 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        FETCH c4 INTO @ActorGroupName \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            strBuffer.Append("          BEGIN \n");
            strBuffer.Append("              SET @ActorGroups = @ActorGroups + @CommaActorGroups + CONVERT(VARCHAR(200), COALESCE(@ActorGroupName, '')) \n");
            strBuffer.Append("              SET @CommaActorGroups = ';' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("              FETCH c4 INTO @ActorGroupName \n");
            strBuffer.Append("          END \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        CLOSE c4 \n");
            strBuffer.Append(" \n");
            // c4 is freed each pass like the other inner cursors.
            strBuffer.Append("        DEALLOCATE c4 \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --Adding the firstbookingdate after statistic-year  \n");
            // @NextBookingDate is reset so an actor with no later booking gets NULL here and not
            // the previous actor's date.
            strBuffer.Append("        SET @NextBookingDate = NULL \n");
            strBuffer.Append(" \n");
            // This picks the earliest booking that starts strictly after @EndOfYear, or after now
            // when the bound was capped.
            strBuffer.Append("        SELECT TOP 1 @NextBookingDate = Start \n");
            strBuffer.Append("        FROM   Booking \n");
            strBuffer.Append("        WHERE  Booking.Actor_ID = @ActorID \n");
            strBuffer.Append("               AND Start > @EndOfYear \n");
            strBuffer.Append("        ORDER  BY Start ASC \n");
            strBuffer.Append(" \n");
            strBuffer.Append("        --Insert into statisticstable  \n");
            // The INSERT column list uses a different order from the CREATE TABLE, with
            // ActorGroups placed sixth. The VALUES text built below must follow this list, not the
            // table layout.
            strBuffer.Append("        SET @sql ='  \n");
            strBuffer.Append("                      INSERT INTO [dbo].[PediatricStatistics' + @YearString + '](  \n");
            strBuffer.Append("                                 [ActorID],  \n");
            strBuffer.Append("                                 [CustomerNo],  \n");
            strBuffer.Append("                                 [DisplayedName],  \n");
            strBuffer.Append("                                 [DisplayedPersonalNo],  \n");
            strBuffer.Append("                                 [MandatoryAge],  \n");
            strBuffer.Append("                                 [ActorGroups],  \n");
            strBuffer.Append("                                 [CatchmentareaBeginningOfYear],  \n");
            strBuffer.Append("                                 [CatchmentareaEndOfYear],  \n");
            strBuffer.Append("                                 [ListedStartDate],  \n");
            strBuffer.Append("                                 [ListedEndDate],  \n");
            strBuffer.Append("                                 [NotListedCode],  \n");
            strBuffer.Append("                                 [ExaminedDatesListed],  \n");
            strBuffer.Append("                                 [ExaminedDatesNotListed],  \n");
            strBuffer.Append("                                 [RecallDates],  \n");
            strBuffer.Append("                                 [NextBookingDate],  \n");
            strBuffer.Append("                                 [Active],  \n");
            strBuffer.Append("                                 [RegMoved],  \n");
            strBuffer.Append("                                 [RegQuitted],  \n");
            strBuffer.Append("                                 [RegDeceased]  \n");
            strBuffer.Append("                      )  \n");
            // Each value is spliced into the statement text as a literal. Numbers are written
            // bare, and a missing CustomerNo becomes the keyword NULL.
            strBuffer.Append("                      VALUES (' + CONVERT(VARCHAR, @ActorID) + ',  \n");
            strBuffer.Append("                                   ' + COALESCE(CONVERT(VARCHAR, @CustomerNo), 'NULL') + ',  \n");
            // Single quotes inside a text value are doubled before the value is wrapped in quotes.
            // A name a'b becomes 'a''b'. A NULL name makes the quoted expression NULL, so COALESCE
            // writes NULL instead.
            strBuffer.Append("                                   ' + COALESCE('''' + REPLACE(CONVERT(VARCHAR(120), @DisplayedName), '''', '''''') + '''', 'NULL') + ',  \n");
            strBuffer.Append("                                   ' + COALESCE('''' + REPLACE(CONVERT(VARCHAR, @DisplayedPersonalNo), '''', '''''') + '''', 'NULL') + ',  \n");
            // @MandatoryAge holds '1' or '0' and is written unquoted into the BIT column. The
            // catchment flags below are handled the same way.
            strBuffer.Append("                                   ' + CONVERT(CHAR, @MandatoryAge) + ',   \n");
            strBuffer.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @ActorGroups), '''', '''''') + ''',   \n");
            strBuffer.Append("                                   ' + CONVERT(CHAR, @CatchmentareaBeginningOfYear) + ',   \n");
            strBuffer.Append("                                   ' + CONVERT(CHAR, @CatchmentareaEndOfYear) + ', ' \n");
            // Each nullable value is checked before it is appended. Appending a NULL would make
            // the whole @sql NULL, and nothing would be inserted for that actor.
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            strBuffer.Append("                             WHEN ( @ListedStartDate IS NULL ) THEN @sql + 'NULL, ' \n");
            // The yyyymmdd date is appended without quotes, so it is parsed as an integer literal
            // and stored as its digits in the VARCHAR(20) column. For example, 20200315 is stored
            // as '20200315'.
            strBuffer.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedStartDate, 112) + ', ' \n");
            strBuffer.Append("                           END) \n");
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            strBuffer.Append("                             WHEN ( @ListedEndDate IS NULL ) THEN @sql + 'NULL, ' \n");
            strBuffer.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedEndDate, 112) + ', ' \n");
            strBuffer.Append("                           END) \n");
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            strBuffer.Append("                             WHEN ( @NotListedCode IS NULL ) THEN @sql + 'NULL, ' \n");
            strBuffer.Append("                             ELSE @sql + CONVERT(VARCHAR, @NotListedCode) + ', ' \n");
            strBuffer.Append("                           END) \n");
            // The examination lists are quoted without quote doubling. They only ever contain
            // yyyymmdd digits and ';'.
            strBuffer.Append("        SET @sql = @sql + '''' + CONVERT(VARCHAR(200), @ExaminedDatesListed) + ''',  \n");
            strBuffer.Append("                                   ''' + CONVERT(VARCHAR(200), @ExaminedDatesNotListed) + ''',  \n");
            // Recall text is quote-doubled because recall tags are free text.
            strBuffer.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @RecallDates), '''', '''''') + ''',  \n");
            // When there is no later booking, NextBookingDate is stored as a single space rather
            // than NULL.
            strBuffer.Append("                                   ''' + COALESCE(CONVERT(VARCHAR(20), @NextBookingDate, 112), ' ') + ''',   \n");
            strBuffer.Append("                                   ' + CONVERT(CHAR, @Active) + ', ' \n");
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            strBuffer.Append("                             WHEN ( @RegMoved IS NULL ) THEN @sql + 'NULL,' \n");
            // Reg* dates are passed as quoted yyyymmdd strings. That format converts to the DATE
            // column regardless of language settings.
            strBuffer.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegMoved, 112) + ''', ' \n");
            strBuffer.Append("                           END) \n");
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            strBuffer.Append("                             WHEN ( @RegQuitted IS NULL ) THEN @sql + 'NULL, ' \n");
            strBuffer.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegQuitted, 112) + ''', ' \n");
            strBuffer.Append("                           END) \n");
            strBuffer.Append("        SET @sql = (SELECT CASE \n");
            // The last value closes the VALUES parenthesis, so this CASE has to stay last in the
            // chain.
            strBuffer.Append("                             WHEN ( @RegDeceased IS NULL ) THEN @sql + 'NULL )' \n");
            strBuffer.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegDeceased, 112) + ''' )' \n");
            strBuffer.Append("                           END) \n");
            strBuffer.Append(" \n");
            // One dynamic INSERT runs per actor, inside the cursor loop.
            strBuffer.Append("        EXEC Sp_executesql @sql \n");
            strBuffer.Append(" \n");
            // This FETCH must remain the last statement in the loop body. It moves to the next
            // actor and sets the @@FETCH_STATUS that the outer WHILE tests.
            strBuffer.Append("        FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased \n");
            strBuffer.Append("    END \n");
            strBuffer.Append(" \n");
            // After the last actor the outer cursor is released, so the procedure can run again in
            // the same session.
            strBuffer.Append("  CLOSE c \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  DEALLOCATE c \n");
            strBuffer.Append(" \n");
            // The procedure returns the table as its result set. ISNULL(...,'') on the DATE
            // columns yields 1900-01-01, while on the VARCHAR listing dates it yields an empty
            // string. A missing NotListedCode is reported as -1.
            strBuffer.Append("  SET @sql = 'SELECT  ActorID, CustomerNo, DisplayedName, DisplayedPersonalNo, MandatoryAge, Active, ISNULL(RegMoved,'''') AS RegMoved, ISNULL(RegQuitted,'''') AS RegQuitted, ISNULL(RegDeceased,'''') AS RegDeceased, CatchmentareaBeginningOfYear, CatchmentareaEndOfYear, ISNULL(ListedStartDate,'''') AS ListedStartDate, ISNULL(ListedEndDate,'''') AS ListedEndDate, ISNULL(NotListedCode,-1) AS NotListedCode, ExaminedDatesListed, ExaminedDatesNotListed, RecallDates, NextBookingDate, ActorGroups FROM [dbo].[PediatricStatistics' + @YearString + ']' \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  EXEC Sp_executesql @sql \n");
            strBuffer.Append(" \n");
            strBuffer.Append("  RETURN");

            // The finished script is stored on the SP object. The caller decides when to execute
            // it.
            sp.CommandLine = strBuffer.ToString();

            return sp;

        }

        /// <summary>
        /// Henter opp Health posten med gitt HealthID fra tabellen Health.  
        /// I tillegg returneres alle poster fra HealthProp (med Priority fra HealthField) for gitt HealthID
        /// samt alle felter fra HealthField.
        /// </summary>
        [OpusDB("SelectHealthFullByID", 550, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2533)]
        public SP SelectHealthFullByID2533()
        {
            // This SP is built from the same name, versions and build as the OpusDB attribute.
            SP sp = new SP("SelectHealthFullByID", OpusAppVer.Opus60, 0, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2533);

            // _commandLine is a class member shared with other methods, so it is emptied first to
            // avoid carrying over text they appended.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectHealthFullByID \n";
            _commandLine += "@HealthID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \t\tHealth \n";
            _commandLine += "Table 1\t\tHealthProp with help fields from HealthField (dont use this HealthField fields in update) \n";
            _commandLine += "Table 2\t\tHealthField \n";
            _commandLine += "*/ \n";
            // NOCOUNT suppresses row-count messages, so the caller receives only the three result
            // sets.
            _commandLine += "SET NOCOUNT ON; \n";
            // The first result set holds the health row with the given ID, or no rows if the ID
            // does not exist.
            _commandLine += "Select * from Health where HealthID =  @HealthID \n";
            // The second result set holds the record's properties, each joined to its field
            // definition for Priority, FieldName, GenCave and Code. Properties without a matching
            // field are dropped by the inner join.
            _commandLine += "Select HealthProp.*,Priority,FieldName,GenCave,Code from HealthProp  \n";
            _commandLine += "inner join HealthField on HealthProp.HealthField_ID = HealthField.HealthFieldID \n";
            _commandLine += "where Health_ID = @HealthID \n";
            // The third result set lists every field definition, whether or not this record uses
            // it.
            _commandLine += "Select * from HealthField \n";
            _commandLine += "RETURN \n";

            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// Returnerer siste periodontale undersøkelse og tilhørende journalposter for gitt pasient
        /// </summary>
        [OpusDB("SelectPeriodontalDeepestPocketByPatientID", 2410, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2549)]
        public SP SelectPeriodontalDeepestPocketByPatientID2549()
        {
            // The script built below goes into this SP, and the method does not execute it.
            SP sp = new SP("SelectPeriodontalDeepestPocketByPatientID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2549);

            // The shared _commandLine buffer is emptied before this script is written into it.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPeriodontalDeepestPocketByPatientID\n";
            _commandLine += "@PatientID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPeriodontalEx \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // This picks the actor's latest examination with Status 0. When two rows share the
            // same PDate, the higher PeriodontalExID wins.
            _commandLine += "SELECT TOP 1 PeriodontalExID, PDate, Pocket \n";
            _commandLine += "FROM PeriodontalEx \n";
            _commandLine += "WHERE Customer_ID = @PatientID AND Status = 0\n";
            _commandLine += "ORDER BY PDate DESC, PeriodontalExID DESC\n";
            _commandLine += "\n";
            // The second result set holds journal rows with code 28000 whose status is not 'P',
            // plus every row with code 10300, for the same patient.
            _commandLine += "SELECT * FROM Journal WHERE PID = @PatientID AND ((Kode = 28000 AND NOT Status = 'P') OR ( Kode = 10300))\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Legge til nytt etternavn i patientens regoversikt (PreLastName / DG 2569)
        /// </summary>
        [OpusDB("InsertPreLastName", 488, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2569)]
        public SP InsertPreLastName2569()
        {
            // The script for inserting a previous last name is placed into this SP below.
            SP sp = new SP("InsertPreLastName", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2569);

            // _commandLine is cleared again because it still holds whatever the last method built.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertPreLastName\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@Actor_ID int,\n";
            _commandLine += "\t@RegDate smalldatetime,\n";
            _commandLine += "\t@LastName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // A NULL @RegDate falls back to the current server time, so callers may omit the date.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO PreLastName (Actor_ID, RegDate, LastName)\n";
            _commandLine += "\tVALUES  (@Actor_ID,@RegDate, @LastName)\n";
            _commandLine += "\n";
            // The inserted row is read back through @@IDENTITY, which gives the caller the
            // generated PreLastNameID along with the stored values.
            _commandLine += "\tSELECT * FROM PreLastName WHERE PreLastNameID = @@Identity\n";

            sp.CommandLine = _commandLine;

            // The caller receives the SP with its CommandLine filled.
            return sp;
        }




        #endregion
    }
}
