/*
 * Builds the text of a T-SQL CREATE PROCEDURE statement and returns it in an SP object whose
 * CommandLine holds that text; the C# side only appends lines to a StringBuilder, and all logic
 * lives in the SQL. When run, the procedure drops and recreates a table named PediatricStatistics
 * followed by the four-digit year. It then walks the qualifying actors with a cursor and, for each
 * one, gathers catchment, listing, visit, recall, group and booking data through lookups and
 * nested cursors. Each actor becomes one row, inserted with dynamic SQL, and the procedure ends by
 * selecting the whole table back as its result set.
 */
namespace OPUS.DataAccess
{
    /// <summary>
    /// Contains the Stored Procedures needed by Opus.
    /// </summary>
    internal partial class OpusSP
    {
        #region PDM Planning Statistics
        /// <summary>
        /// The attribute and the SP constructor below carry the same procedure name and version
        /// values, and both spell Createpedstatistics exactly as the CREATE PROCEDURE text does.
        /// </summary>
        [OpusDB("Createpedstatistics", 6000, OpusAppVer.Opus71, 1830, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2516)]
        public SP Createpedstatistics2516()
        {
            //Create SPclass
            SP SPclass = new SP("Createpedstatistics", OpusAppVer.Opus71, 1830, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2516);
            //Set CommandLine
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            // Only the year part of @Year is used; any month, day or time it carries is ignored by
            // every value derived below.
            sb.Append("CREATE PROCEDURE [dbo].[Createpedstatistics] (@Year SMALLDATETIME) \n");
            sb.Append("AS \n");
            sb.Append("  --create some dates that is useful   \n");
            sb.Append("  DECLARE @StartOfYear SMALLDATETIME, \n");
            sb.Append("          @EndOfYear   SMALLDATETIME, \n");
            sb.Append("          @PedFrom     SMALLDATETIME, \n");
            sb.Append("          @YearString  VARCHAR(4), \n");
            sb.Append("          @YearInt     INT \n");
            sb.Append(" \n");
            // Joining the year with '-01-01 00:00:00' and assigning it to SMALLDATETIME relies on
            // implicit string-to-date conversion. For a @Year in year Y, @StartOfYear is midnight
            // on 1 January of Y and @EndOfYear is midnight on 1 January of Y+1, the upper bound
            // used by the date filters below.
            sb.Append("  SET @StartOfYear = CONVERT(VARCHAR(4), Datepart(year, @Year)) + '-01-01 00:00:00' \n");
            sb.Append("  SET @EndOfYear = CONVERT(VARCHAR(4), (Datepart(year, @Year)+1)) + '-01-01 00:00:00' \n");
            sb.Append(" \n");
            // When the requested year is the current one, the end bound is pulled back to now.
            // Listing, catchment and journal checks then see records only up to the moment of the
            // run, and the booking lookup starts from now rather than from the next 1 January.
            sb.Append("  IF @EndOfYear > Getdate() \n");
            sb.Append("    SET @EndOfYear = Getdate() \n");
            sb.Append(" \n");
            // @PedFrom is midnight on 1 January of Y-19. With the strict > filter on BirthDate,
            // actors born during Y-19 or later qualify, except one whose birth date is stored as
            // exactly that midnight.
            sb.Append("  SET @PedFrom = CONVERT(VARCHAR(4), (Datepart(year, @Year)-19)) + '-01-01 00:00:00' \n");
            // @YearString names the per-year table and @YearInt feeds the age arithmetic; both
            // come from the same year part.
            sb.Append("  SET @YearString = CONVERT(VARCHAR(4), Datepart(year, @Year)) \n");
            sb.Append("  SET @YearInt = Datepart(year, @Year) \n");
            sb.Append(" \n");
            sb.Append("  --delete and create table for choosen year  \n");
            // @sql is reused for the drop, the create, each per-actor insert and the final select,
            // and each use overwrites it completely before EXEC.
            sb.Append("  DECLARE @sql NVARCHAR(MAX) \n");
            sb.Append(" \n");
            // Inside these literals a doubled quote yields one quote in the dynamic text, so
            // N''[dbo]...'' becomes N'[dbo].[PediatricStatisticsY]' when executed. Dynamic SQL is
            // used because the table name changes with the year, and a table name cannot be passed
            // as a parameter.
            sb.Append("  SET @sql ='  \n");
            sb.Append("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N''[dbo].[PediatricStatistics' + @YearString + ']''))  \n");
            sb.Append("DROP TABLE [dbo].[PediatricStatistics' + @YearString + ']' \n");
            sb.Append(" \n");
            // Dropping first means a rerun for the same year replaces the earlier table instead of
            // failing on CREATE TABLE or adding duplicate rows.
            sb.Append("  EXEC Sp_executesql @sql \n");
            sb.Append(" \n");
            sb.Append("  SET @sql ='  \n");
            // The column order here differs from the INSERT list below. That list names its
            // columns explicitly, so the two must agree on names but not on order.
            sb.Append("CREATE TABLE [dbo].[PediatricStatistics' + @YearString + '](  \n");
            sb.Append("           [ActorID] [INT]  NOT NULL,  \n");
            sb.Append("           [CustomerNo] [INT]   NULL,  \n");
            sb.Append("           [DisplayedName] [VARCHAR](120) NULL,  \n");
            sb.Append("           [DisplayedPersonalNo] [VARCHAR](20) NULL,  \n");
            sb.Append("           [MandatoryAge] BIT  NULL,  \n");
            sb.Append("           [CatchmentareaBeginningOfYear] BIT  NULL,  \n");
            sb.Append("           [CatchmentareaEndOfYear] BIT  NULL,  \n");
            // The listing and booking dates are stored as text, while the Reg columns use DATE.
            // The insert writes the text dates as yyyymmdd digits and quotes only the DATE values.
            sb.Append("           [ListedStartDate] [VARCHAR](20) NULL,  \n");
            sb.Append("           [ListedEndDate] [VARCHAR](20) NULL,  \n");
            sb.Append("           [NotListedCode] INT NULL,  \n");
            // Each entry in the three list columns is eight date digits plus a ';' separator, so
            // about twenty-two visit dates fit in 200 characters.
            sb.Append("           [ExaminedDatesListed] [VARCHAR](200) NULL,  \n");
            sb.Append("           [ExaminedDatesNotListed] [VARCHAR](200) NULL,  \n");
            sb.Append("           [RecallDates] [VARCHAR](200) NULL,  \n");
            sb.Append("           [NextBookingDate] [VARCHAR](20) NULL,  \n");
            sb.Append("           [Active] BIT NOT NULL,  \n");
            sb.Append("           [RegMoved] DATE NULL,  \n");
            sb.Append("           [RegQuitted] DATE NULL,  \n");
            sb.Append("           [RegDeceased] DATE NULL,  \n");
            sb.Append("           [ActorGroups] [VARCHAR](200) NULL  \n");
            sb.Append("             \n");
            sb.Append("             \n");
            sb.Append(")' \n");
            sb.Append(" \n");
            sb.Append("  EXEC Sp_executesql @sql \n");
            sb.Append(" \n");
            sb.Append("  --Get all children and calculate statistics on them  \n");
            // The outer cursor selects actors with ActorType 1 who were born after @PedFrom and
            // registered before the end bound. The LEFT JOINs keep actors that have no
            // CustomerActor row, in which case CustomerNo arrives as NULL.
            sb.Append("  DECLARE c CURSOR FORWARD_ONLY FOR \n");
            sb.Append("    SELECT MainActor.ActorID, \n");
            sb.Append("           CustomerActor.CustomerNo, \n");
            sb.Append("           MainActor.DisplayedName, \n");
            sb.Append("           MainActor.BirthDate, \n");
            sb.Append("           MainActor.DisplayedPersonalNo, \n");
            sb.Append("           MainActor.Active, \n");
            sb.Append("           PatientActor.RegMoved, \n");
            sb.Append("           PatientActor.RegQuitted, \n");
            sb.Append("           PatientActor.RegDeceased \n");
            sb.Append("    FROM   MainActor \n");
            sb.Append("           LEFT JOIN CustomerActor \n");
            sb.Append("             ON MainActor.ActorID = CustomerActor.ActorID \n");
            // PatientActor is joined through CustomerActor's ActorID, so an actor missing from
            // CustomerActor also gets NULL Reg dates, even if a PatientActor row exists for that
            // actor.
            sb.Append("           LEFT JOIN PatientActor \n");
            sb.Append("             ON CustomerActor.ActorID = PatientActor.ActorID \n");
            sb.Append("    WHERE  ActorType = 1 \n");
            sb.Append("           AND BirthDate > @PedFrom \n");
            sb.Append("           AND RegDate < @EndOfYear \n");
            // These variables hold one actor's state for each loop pass. The flag variables are
            // CHAR and become text through CONVERT(CHAR, ...) when the INSERT is built.
            sb.Append("  DECLARE @ActorID                      INT, \n");
            sb.Append("          @CustomerNo                   INT, \n");
            sb.Append("          @DisplayedName                VARCHAR(100), \n");
            sb.Append("          @BirthDate                    SMALLDATETIME, \n");
            sb.Append("          @DisplayedPersonalNo          VARCHAR(20), \n");
            sb.Append("          @MandatoryAge                 CHAR, \n");
            sb.Append("          @CatchmentareaBeginningOfYear CHAR, \n");
            sb.Append("          @CatchmentareaEndOfYear       CHAR, \n");
            sb.Append("          @ListedStartDate              DATETIME, \n");
            sb.Append("          @ListedEndDate                DATETIME, \n");
            sb.Append("          @NotListedCode                INT, \n");
            sb.Append("          @Listed                       CHAR, \n");
            sb.Append("          @ExaminedDates                VARCHAR(200), \n");
            sb.Append("          @ExaminedDatesListed          VARCHAR(200), \n");
            sb.Append("          @ExaminedDatesNotListed       VARCHAR(200), \n");
            sb.Append("          @RecallDates                  VARCHAR(200), \n");
            sb.Append("          @NextBookingDate              SMALLDATETIME, \n");
            sb.Append("          @Active                       INT, \n");
            sb.Append("          @RegMoved                     DATETIME, \n");
            sb.Append("          @RegQuitted                   DATETIME, \n");
            sb.Append("          @RegDeceased                  DATETIME, \n");
            sb.Append("          @ActorGroups                  VARCHAR(200) \n");
            sb.Append(" \n");
            sb.Append("  OPEN c \n");
            sb.Append(" \n");
            // The outer loop follows the usual cursor pattern: fetch once before the loop, then
            // again as the last statement of the body. The order of the INTO variables must match
            // the cursor's SELECT list column by column.
            sb.Append("  FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased \n");
            sb.Append(" \n");
            // The inner cursors c2, c3 and c4 also set @@FETCH_STATUS. This test stays correct
            // only because the outer FETCH at the end of the body is the last fetch before it
            // runs.
            sb.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("    BEGIN \n");
            // Every per-actor value is reset at the start of its section. T-SQL variables keep the
            // previous actor's value, and a SELECT assignment leaves a variable unchanged when no
            // row matches.
            sb.Append("        SET @MandatoryAge = NULL \n");
            sb.Append("        --Calculate if mandatory age  \n");
            // Age is the difference of calendar years only. An actor born in Y-5 gives 5 and a
            // flag of 1, while one born in Y-4 gives 4 and a flag of 0; only odd differences from
            // 1 through 19 are flagged.
            sb.Append("        SET @MandatoryAge = (SELECT CASE \n");
            sb.Append("                                      WHEN ( ( @YearInt - ( Datepart(year, @BirthDate) ) ) IN ( 1, 3, 5, 7, \n");
            sb.Append("                                                                                                9, 11, 13, 15, \n");
            sb.Append("                                                                                                17, 19 ) ) THEN 1 \n");
            sb.Append("                                      ELSE 0 \n");
            sb.Append("                                    END) \n");
            sb.Append("        --Check catchmentarea beginning of year and end of year  \n");
            // These defaults of 0 stand when the actor has no SePediatricResponsibility row before
            // the relevant bound.
            sb.Append("        SET @CatchmentareaBeginningOfYear = 0 \n");
            sb.Append("        SET @CatchmentareaEndOfYear = 0 \n");
            sb.Append(" \n");
            // The beginning-of-year flag comes from the newest responsibility row registered
            // strictly before 1 January of Y. The end-of-year flag below uses the newest row
            // before the end bound, so a change registered during the year shows only in the
            // second flag.
            sb.Append("        SELECT TOP 1 @CatchmentareaBeginningOfYear = IsInCatchmentarea \n");
            sb.Append("        FROM   SePediatricResponsibility \n");
            sb.Append("        WHERE  PatientActor_ID = @ActorID \n");
            sb.Append("               AND RegDate < @StartOfYear \n");
            sb.Append("        ORDER  BY RegDate DESC \n");
            sb.Append(" \n");
            sb.Append("        SELECT TOP 1 @CatchmentareaEndOfYear = IsInCatchmentarea \n");
            sb.Append("        FROM   SePediatricResponsibility \n");
            sb.Append("        WHERE  PatientActor_ID = @ActorID \n");
            sb.Append("               AND RegDate < @EndOfYear \n");
            sb.Append("        ORDER  BY RegDate DESC \n");
            sb.Append(" \n");
            sb.Append("        --Check listment  \n");
            // Listing state comes from two lookups. The first finds the newest ListedStartDate up
            // to the end bound; the second finds the newest ListedEndDate up to that bound among
            // rows with a nonzero, non-null NotListedCode. How these two dates compare decides
            // @Listed below.
            sb.Append("        SET @ListedStartDate = NULL \n");
            sb.Append("        SET @ListedEndDate = NULL \n");
            sb.Append("        SET @NotListedCode = NULL \n");
            sb.Append("        SET @Listed = NULL \n");
            sb.Append(" \n");
            sb.Append("        --latest listdate  \n");
            sb.Append("        SELECT TOP 1 @ListedStartDate = ListedStartDate \n");
            sb.Append("        FROM   SePediatricResponsibility \n");
            sb.Append("        WHERE  PatientActor_ID = @ActorID \n");
            sb.Append("               AND ListedStartDate <= @EndOfYear \n");
            sb.Append("        ORDER  BY ListedStartDate DESC \n");
            sb.Append(" \n");
            sb.Append("        --latest unlistdate  \n");
            // Only end dates paired with a real NotListedCode count as unlistings. Rows whose code
            // is NULL or 0 are skipped, so their end dates cannot mark the actor as unlisted.
            sb.Append("        SELECT TOP 1 @ListedEndDate = ListedEndDate, \n");
            sb.Append("                     @NotListedCode = NotListedCode \n");
            sb.Append("        FROM   SePediatricResponsibility \n");
            sb.Append("        WHERE  PatientActor_ID = @ActorID \n");
            sb.Append("               AND ListedEndDate <= @EndOfYear \n");
            sb.Append("               AND NOT NotListedCode IS NULL \n");
            sb.Append("               AND NOT NotListedCode = 0 \n");
            sb.Append("        ORDER  BY ListedEndDate DESC \n");
            sb.Append(" \n");
            // In a worked case, the newest start falls in March and the newest qualifying end in
            // January of the same year. The end is then on or before the start, so the actor is
            // treated as listed again and the end date is cleared. If the end falls in May
            // instead, @Listed is 0 and both dates are kept.
            sb.Append("        IF NOT @ListedStartDate IS NULL \n");
            sb.Append("          BEGIN \n");
            sb.Append("              --Have a startdate, check if still listed  \n");
            sb.Append("              IF @ListedEndDate IS NULL \n");
            sb.Append("                  OR @ListedEndDate <= @ListedStartDate \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    SET @Listed = 1 \n");
            sb.Append("                    SET @ListedEndDate = NULL \n");
            sb.Append(" \n");
            // While the actor is listed, the code reported is the one on the row with the newest
            // start date, replacing the code from the unlisting lookup. A NULL there becomes 0, so
            // a listed actor never reports NULL.
            sb.Append("                    SELECT TOP 1 @NotListedCode = NotListedCode \n");
            sb.Append("                    FROM   SePediatricResponsibility \n");
            sb.Append("                    WHERE  PatientActor_ID = @ActorID \n");
            sb.Append("                           AND ListedStartDate <= @EndOfYear \n");
            sb.Append("                    ORDER  BY ListedStartDate DESC \n");
            sb.Append(" \n");
            sb.Append("                    IF @NotListedCode IS NULL \n");
            sb.Append("                      BEGIN \n");
            sb.Append("                          SET @NotListedCode = 0 \n");
            sb.Append("                      END \n");
            sb.Append("                END \n");
            sb.Append("              ELSE \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    --Unlisted during this year  \n");
            // In the unlisted case, @NotListedCode keeps the value from the unlisting lookup,
            // which that lookup's filter keeps nonzero and non-null.
            sb.Append("                    SET @Listed = 0 \n");
            sb.Append("                END \n");
            sb.Append("          END \n");
            sb.Append("        ELSE \n");
            sb.Append("          BEGIN \n");
            sb.Append("              --Never been listed, unknown  \n");
            // With no start date, the code is taken from a row flagged Active = 1. There is no
            // ORDER BY, so the server picks the row when several qualify, and @NotListedCode stays
            // NULL when none match.
            sb.Append("              SELECT TOP 1 @NotListedCode = NotListedCode \n");
            sb.Append("              FROM   SePediatricResponsibility \n");
            sb.Append("              WHERE  PatientActor_ID = @ActorID AND Active = 1 \n");
            sb.Append("              SET @Listed = NULL \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        SET @ExaminedDates = '' \n");
            sb.Append("        SET @ExaminedDatesListed = '' \n");
            sb.Append("        SET @ExaminedDatesNotListed = '' \n");
            sb.Append(" \n");
            // The separators start empty and become ';' after the first append, so each list is
            // joined without a leading or trailing separator. A DECLARE inside a loop does not
            // reset a variable, so the SET lines below are what clear these for each actor.
            sb.Append("        DECLARE @CommaListed    VARCHAR(1), \n");
            sb.Append("                @CommaNotListed VARCHAR(1) \n");
            sb.Append(" \n");
            sb.Append("        SET @CommaListed = '' \n");
            sb.Append("        SET @CommaNotListed = '' \n");
            sb.Append(" \n");
            // The visit cursor reads the actor's Journal rows that match the fixed Kode, Status
            // and TakstID filters and fall within the statistic year. BETWEEN includes the end
            // bound, so for a closed year a visit dated 1 January of Y+1 is also read. With no
            // ORDER BY, the order of dates in the lists follows whatever order the server returns.
            sb.Append("        DECLARE c2 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("          SELECT BehDato \n");
            sb.Append("          FROM   Journal \n");
            sb.Append("          WHERE  Kode = 24000 AND Status = 'U'\n");
            sb.Append("                 AND TakstID IN ( 101, 102 ) \n");
            sb.Append("                 AND PID = @ActorID \n");
            sb.Append("                 AND BehDato BETWEEN @StartOfYear AND @EndOfYear \n");
            sb.Append("        DECLARE @BehDato DATE \n");
            sb.Append(" \n");
            sb.Append("        OPEN c2 \n");
            sb.Append(" \n");
            sb.Append("        FETCH c2 INTO @BehDato \n");
            sb.Append(" \n");
            sb.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("          BEGIN \n");
            // Visits are sorted by listing status. While listed, visits on or after the start date
            // are "listed" and earlier ones are "not listed". When unlisted this year, visits
            // between start and end are "listed" and earlier visits and visits from the end date
            // on are "not listed".
            // When nothing is known, every visit is "not listed". Style 112 writes dates as
            // yyyymmdd.
            sb.Append("              IF @Listed = 1 \n");
            sb.Append("                 AND @BehDato >= Cast(@ListedStartDate AS DATE) \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            sb.Append("                    SET @CommaListed = ';' \n");
            sb.Append("                END \n");
            sb.Append("              ELSE \n");
            sb.Append("                IF @Listed = 1 \n");
            sb.Append("                   AND @BehDato < Cast(@ListedStartDate AS DATE) \n");
            sb.Append("                  BEGIN \n");
            sb.Append("                      SET @ExaminedDatesNotListed = @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            sb.Append("                      SET @CommaNotListed = ';' \n");
            sb.Append("                  END \n");
            sb.Append("                ELSE \n");
            sb.Append("                  IF @Listed = 0 \n");
            sb.Append("                     AND @BehDato >= Cast(@ListedStartDate AS DATE) \n");
            // Here the start is cast to DATE but the end is not. A visit on the end day itself
            // therefore counts as listed only if the end date carries a time later than midnight.
            sb.Append("                     AND @BehDato < @ListedEndDate \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @ExaminedDatesListed = @ExaminedDatesListed + @CommaListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            sb.Append("                        SET @CommaListed = ';' \n");
            sb.Append("                    END \n");
            sb.Append("                  ELSE \n");
            sb.Append("                    IF @Listed = 0 \n");
            sb.Append("                       AND ( @BehDato >= @ListedEndDate OR @BehDato < Cast(@ListedStartDate AS DATE) ) \n");
            sb.Append("                      BEGIN \n");
            sb.Append("                          SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            sb.Append("                          SET @CommaNotListed = ';' \n");
            sb.Append("                      END \n");
            sb.Append("                    ELSE \n");
            // @Listed is 1 or 0 only when a start date exists, and an unlisted end always falls
            // after its start. Together these mean every fetched date lands in exactly one branch
            // of this chain.
            sb.Append("                      IF @Listed IS NULL \n");
            sb.Append("                        BEGIN \n");
            sb.Append("                            SET @ExaminedDatesNotListed= @ExaminedDatesNotListed + @CommaNotListed + CONVERT(VARCHAR(200), @BehDato, 112) \n");
            sb.Append("                            SET @CommaNotListed = ';' \n");
            sb.Append("                        END \n");
            sb.Append(" \n");
            sb.Append("              SET @ExaminedDates = @ExaminedDates + CONVERT(VARCHAR(200), @BehDato, 112) + ';' \n");
            sb.Append(" \n");
            // Fetching at the end of the body drives the inner loop the same way the outer loop is
            // driven.
            sb.Append("              FETCH c2 INTO @BehDato \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        CLOSE c2 \n");
            sb.Append(" \n");
            // c2 is declared inside the outer loop, so it must be closed and deallocated before
            // the next actor; otherwise the next DECLARE of the same name would fail. The same
            // holds for c3 and c4.
            sb.Append("        DEALLOCATE c2 \n");
            sb.Append(" \n");
            sb.Append("        --Adding the current Recallinfo  \n");
            // Recall entries are joined with ';' as 'tag: yyyymmdd', or as the date alone when the
            // tag is NULL. NULL + ': ' gives NULL, and COALESCE then falls back to an empty
            // string.
            sb.Append("        SET @RecallDates = '' \n");
            sb.Append(" \n");
            sb.Append("        DECLARE @CommaRecall VARCHAR(1) \n");
            sb.Append(" \n");
            sb.Append("        SET @CommaRecall = '' \n");
            sb.Append(" \n");
            // All of the actor's recall rows are included, whatever the statistic year, and the
            // order of entries is left to the server.
            sb.Append("        DECLARE c3 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("          SELECT NextRecall, \n");
            sb.Append("                 RecallTag \n");
            sb.Append("          FROM   Recall \n");
            sb.Append("          WHERE  Patient_ID = @ActorID \n");
            sb.Append("        DECLARE @NextRecall SMALLDATETIME, \n");
            sb.Append("                @RecallTag  VARCHAR(50) \n");
            sb.Append(" \n");
            sb.Append("        OPEN c3 \n");
            sb.Append(" \n");
            sb.Append("        FETCH c3 INTO @NextRecall, @RecallTag \n");
            sb.Append(" \n");
            sb.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("          BEGIN \n");
            sb.Append("              SET @RecallDates = @RecallDates + @CommaRecall + CONVERT(VARCHAR(200), COALESCE(@RecallTag+ ': ', '')) + CONVERT(VARCHAR(200), @NextRecall, 112) \n");
            sb.Append("              SET @CommaRecall = ';' \n");
            sb.Append(" \n");
            sb.Append("              FETCH c3 INTO @NextRecall, @RecallTag \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        CLOSE c3 \n");
            sb.Append(" \n");
            sb.Append("        DEALLOCATE c3 \n");
            sb.Append(" \n");
            sb.Append("        --Adding the current Actorgroups   \n");
            // Group names come through the lnkActorGroup links. A NULL group name adds an empty
            // entry but still adds its separator.
            sb.Append("        SET @ActorGroups = '' \n");
            sb.Append(" \n");
            sb.Append("        DECLARE @CommaActorGroups VARCHAR(1) \n");
            sb.Append(" \n");
            sb.Append("        SET @CommaActorGroups = '' \n");
            sb.Append(" \n");
            sb.Append("        DECLARE c4 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("          SELECT GroupName \n");
            sb.Append("          FROM   ActorGroup \n");
            sb.Append("          WHERE  ActorGroupID IN (SELECT ActorGroup_ID \n");
            sb.Append("                                  FROM   lnkActorGroup \n");
            sb.Append("                                  WHERE  Actor_ID = @ActorID) \n");
            sb.Append("        DECLARE @ActorGroupName VARCHAR(50) \n");
            sb.Append(" \n");
            sb.Append("        OPEN c4 \n");
            sb.Append(" \n");
            sb.Append("        FETCH c4 INTO @ActorGroupName \n");
            sb.Append(" \n");
            sb.Append("        WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("          BEGIN \n");
            sb.Append("              SET @ActorGroups = @ActorGroups + @CommaActorGroups + CONVERT(VARCHAR(200), COALESCE(@ActorGroupName, '')) \n");
            sb.Append("              SET @CommaActorGroups = ';' \n");
            sb.Append(" \n");
            sb.Append("              FETCH c4 INTO @ActorGroupName \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        CLOSE c4 \n");
            sb.Append(" \n");
            sb.Append("        DEALLOCATE c4 \n");
            sb.Append(" \n");
            sb.Append("        --Adding the firstbookingdate after statistic-year  \n");
            // This reset is needed because the TOP 1 assignment leaves the variable unchanged when
            // no later booking exists.
            sb.Append("        SET @NextBookingDate = NULL \n");
            sb.Append(" \n");
            // The earliest booking starting strictly after the end bound is kept. For a closed
            // year this is the first booking after midnight on 1 January of Y+1; for the current
            // year it is the first one after now.
            sb.Append("        SELECT TOP 1 @NextBookingDate = Start \n");
            sb.Append("        FROM   Booking \n");
            sb.Append("        WHERE  Booking.Actor_ID = @ActorID \n");
            sb.Append("               AND Start > @EndOfYear \n");
            sb.Append("        ORDER  BY Start ASC \n");
            sb.Append(" \n");
            sb.Append("        --Insert into statisticstable  \n");
            // The INSERT text is built in pieces. Text values are wrapped in quotes with any
            // embedded quote doubled by REPLACE, so a name ab'c becomes 'ab''c' in the dynamic
            // statement. Nullable values become the literal NULL.
            sb.Append("        SET @sql ='  \n");
            sb.Append("                      INSERT INTO [dbo].[PediatricStatistics' + @YearString + '](  \n");
            sb.Append("                                 [ActorID],  \n");
            sb.Append("                                 [CustomerNo],  \n");
            sb.Append("                                 [DisplayedName],  \n");
            sb.Append("                                 [DisplayedPersonalNo],  \n");
            sb.Append("                                 [MandatoryAge],  \n");
            sb.Append("                                 [ActorGroups],  \n");
            sb.Append("                                 [CatchmentareaBeginningOfYear],  \n");
            sb.Append("                                 [CatchmentareaEndOfYear],  \n");
            sb.Append("                                 [ListedStartDate],  \n");
            sb.Append("                                 [ListedEndDate],  \n");
            sb.Append("                                 [NotListedCode],  \n");
            sb.Append("                                 [ExaminedDatesListed],  \n");
            sb.Append("                                 [ExaminedDatesNotListed],  \n");
            sb.Append("                                 [RecallDates],  \n");
            sb.Append("                                 [NextBookingDate],  \n");
            sb.Append("                                 [Active],  \n");
            sb.Append("                                 [RegMoved],  \n");
            sb.Append("                                 [RegQuitted],  \n");
            sb.Append("                                 [RegDeceased]  \n");
            sb.Append("                      )  \n");
            // CONVERT(VARCHAR, ...) without a length defaults to 30 characters, which is enough
            // for any INT.
            sb.Append("                      VALUES (' + CONVERT(VARCHAR, @ActorID) + ',  \n");
            sb.Append("                                   ' + ISNULL(CONVERT(VARCHAR, @CustomerNo), 'NULL') + ',  \n");
            // ISNULL wraps the whole quoted expression. When the name is NULL, the concatenation
            // is NULL, so the bare literal NULL is inserted rather than the quoted text 'NULL'.
            sb.Append("                                   ' + ISNULL('''' + REPLACE(CONVERT(VARCHAR(120), @DisplayedName), '''', '''''') + '''', 'NULL') + ',  \n");
            sb.Append("                                   ' + ISNULL('''' + REPLACE(CONVERT(VARCHAR(20), @DisplayedPersonalNo), '''', '''''') + '''', 'NULL') + ',  \n");
            // @MandatoryAge is 0 or 1 by this point. CONVERT(CHAR, ...) pads the value with
            // trailing spaces, which the parser ignores inside the statement.
            sb.Append("                                   ' + CONVERT(CHAR, @MandatoryAge) + ',   \n");
            sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @ActorGroups), '''', '''''') + ''',   \n");
            sb.Append("                                   ' + CONVERT(CHAR, @CatchmentareaBeginningOfYear) + ',   \n");
            sb.Append("                                   ' + CONVERT(CHAR, @CatchmentareaEndOfYear) + ', ' \n");
            // Each CASE step appends either the literal NULL or a value. The listing dates go in
            // as unquoted yyyymmdd digits, so the server reads them as integers and stores those
            // same digits in the VARCHAR(20) columns.
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @ListedStartDate IS NULL ) THEN @sql + 'NULL, ' \n");
            sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedStartDate, 112) + ', ' \n");
            sb.Append("                           END) \n");
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @ListedEndDate IS NULL ) THEN @sql + 'NULL, ' \n");
            sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @ListedEndDate, 112) + ', ' \n");
            sb.Append("                           END) \n");
            // NotListedCode can be NULL only in the never-listed case when no active row was
            // found; the listed case turns NULL into 0, and the unlisted case is always nonzero.
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @NotListedCode IS NULL ) THEN @sql + 'NULL, ' \n");
            sb.Append("                             ELSE @sql + CONVERT(VARCHAR, @NotListedCode) + ', ' \n");
            sb.Append("                           END) \n");
            // The visit lists contain only digits and ';', so they are quoted without REPLACE. The
            // recall list can contain tag text, so its quotes are doubled.
            sb.Append("        SET @sql = @sql + '''' + CONVERT(VARCHAR(200), @ExaminedDatesListed) + ''',  \n");
            sb.Append("                                   ''' + CONVERT(VARCHAR(200), @ExaminedDatesNotListed) + ''',  \n");
            sb.Append("                                   ''' + REPLACE(CONVERT(VARCHAR(200), @RecallDates), '''', '''''') + ''',  \n");
            // A missing next booking is written as a single space rather than NULL, so the column
            // holds ' ' for an actor with no later booking.
            sb.Append("                                   ''' + COALESCE(CONVERT(VARCHAR(20), @NextBookingDate, 112), ' ') + ''',   \n");
            sb.Append("                                   ' + CONVERT(CHAR, @Active) + ', ' \n");
            // The three Reg dates go in as quoted yyyymmdd strings that convert to the DATE
            // columns. The last CASE closes the VALUES list with ')' in both of its branches.
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @RegMoved IS NULL ) THEN @sql + 'NULL,' \n");
            sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegMoved, 112) + ''', ' \n");
            sb.Append("                           END) \n");
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @RegQuitted IS NULL ) THEN @sql + 'NULL, ' \n");
            sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegQuitted, 112) + ''', ' \n");
            sb.Append("                           END) \n");
            sb.Append("        SET @sql = (SELECT CASE \n");
            sb.Append("                             WHEN ( @RegDeceased IS NULL ) THEN @sql + 'NULL )' \n");
            sb.Append("                             ELSE @sql + '''' + CONVERT(VARCHAR(20), @RegDeceased, 112) + ''' )' \n");
            sb.Append("                           END) \n");
            sb.Append(" \n");
            // Each actor is inserted by its own dynamic statement, so rows build up one at a time
            // in the year table.
            sb.Append("        EXEC Sp_executesql @sql \n");
            sb.Append(" \n");
            sb.Append("        FETCH c INTO @ActorID, @CustomerNo, @DisplayedName, @BirthDate, @DisplayedPersonalNo, @Active, @RegMoved, @RegQuitted, @RegDeceased \n");
            sb.Append("    END \n");
            sb.Append(" \n");
            sb.Append("  CLOSE c \n");
            sb.Append(" \n");
            sb.Append("  DEALLOCATE c \n");
            sb.Append(" \n");
            // The result set is read back from the year table with placeholders for missing
            // values. A NULL DATE in a Reg column becomes 1900-01-01, because ISNULL keeps the
            // DATE type and '' converts to that day. NULL listing dates become '', and a NULL
            // NotListedCode becomes -1.
            sb.Append("  SET @sql = 'SELECT  ActorID, CustomerNo, DisplayedName, DisplayedPersonalNo, MandatoryAge, Active, ISNULL(RegMoved,'''') AS RegMoved, ISNULL(RegQuitted,'''') AS RegQuitted, ISNULL(RegDeceased,'''') AS RegDeceased, CatchmentareaBeginningOfYear, CatchmentareaEndOfYear, ISNULL(ListedStartDate,'''') AS ListedStartDate, ISNULL(ListedEndDate,'''') AS ListedEndDate, ISNULL(NotListedCode,-1) AS NotListedCode, ExaminedDatesListed, ExaminedDatesNotListed, RecallDates, NextBookingDate, ActorGroups FROM [dbo].[PediatricStatistics' + @YearString + ']' \n");
            sb.Append(" \n");
            sb.Append("  EXEC Sp_executesql @sql \n");
            sb.Append(" \n");
            // RETURN without a value ends the procedure with status 0; callers receive the data
            // through the SELECT above.
            sb.Append("  RETURN");
            // CommandLine is assigned only here, after every fragment has been appended, so the
            // returned SP always carries the complete CREATE PROCEDURE text.
            SPclass.CommandLine = sb.ToString();
            return SPclass;
        }
        #endregion
    }
}
