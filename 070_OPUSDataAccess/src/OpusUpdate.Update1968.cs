/*
 * Replaces the body of the Insertghostbooking stored procedure. The procedure writes a booking row
 * to BaseBookingObject and a linked row to GhostBookingObject inside one transaction, then returns
 * the result of Selectghostbookingbyid for the new key. The C# side only assembles the T-SQL text
 * line by line in a StringBuilder and sends it as a single batch. Inside the procedure, a NULL
 * @TS_Booking inserts unconditionally. A non-NULL one inserts only if the original Booking row
 * still carries that timestamp, which gives optimistic concurrency against changes to the source
 * booking.
 */
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(1968, OpusAppVer.Opus70, 1968, OPUS.Main.OpusBuild.General)]
        public void Update1968()
        {
            // The text is built with explicit \n line ends, so the stored definition keeps one
            // clause per line. No parameters are bound; the whole definition is literal SQL.
            StringBuilder insertGhostBookingSP = new StringBuilder();
            // ALTER rather than CREATE means the batch fails if the procedure does not already
            // exist in dbo. ALTER PROCEDURE must also be the first statement of its batch, which
            // is why nothing is appended before it.
            insertGhostBookingSP.Append("ALTER PROCEDURE [dbo].[Insertghostbooking] (@Business_ID          INT, \n");
            insertGhostBookingSP.Append("                                            @BookingDuration_ID   INT, \n");
            insertGhostBookingSP.Append("                                            @Meeting_ID           INT, \n");
            insertGhostBookingSP.Append("                                            @BookingCategory_GUID UNIQUEIDENTIFIER, \n");
            insertGhostBookingSP.Append("                                            @RegByUser_ID         INT, \n");
            // @RegDate and @RevDate default to NULL and are filled from GETDATE() further down.
            // Assigning to SMALLDATETIME rounds to the minute, so 10:15:31 is stored as 10:16.
            insertGhostBookingSP.Append("                                            @RegDate              SMALLDATETIME = NULL, \n");
            insertGhostBookingSP.Append("                                            @RevDate              SMALLDATETIME = NULL, \n");
            insertGhostBookingSP.Append("                                            @Duration             INT, \n");
            insertGhostBookingSP.Append("                                            @AllDayEvent          BIT, \n");
            insertGhostBookingSP.Append("                                            @IsRecurring          BIT, \n");
            // Parameters are declared with fixed lengths, so a 350-character description is cut to
            // its first 300 characters on the way in, with no error; @Notes likewise keeps at most
            // 1000.
            insertGhostBookingSP.Append("                                            @Description          VARCHAR(300), \n");
            insertGhostBookingSP.Append("                                            @BookingCode          INT, \n");
            insertGhostBookingSP.Append("                                            @Busy                 BIT, \n");
            insertGhostBookingSP.Append("                                            @Private              BIT, \n");
            insertGhostBookingSP.Append("                                            @Actor_ID             INT, \n");
            insertGhostBookingSP.Append("                                            @RespEmployee_ID      INT, \n");
            insertGhostBookingSP.Append("                                            @OriginalBooking_ID   INT, \n");
            insertGhostBookingSP.Append("                                            @GhostType            TINYINT, \n");
            insertGhostBookingSP.Append("                                            @ShortNotice          BIT, \n");
            insertGhostBookingSP.Append("                                            @Priority             TINYINT, \n");
            insertGhostBookingSP.Append("                                            @Notes                VARCHAR(1000), \n");
            // @TS_Booking has no default, so every call must pass it, possibly as NULL; that NULL
            // is what selects the unchecked branch below.
            insertGhostBookingSP.Append("                                            @TS_Booking           TIMESTAMP) \n");
            insertGhostBookingSP.Append("AS \n");
            // NOCOUNT OFF leaves the row-count messages of both inserts in the stream the caller
            // reads ahead of the result of the closing EXEC.
            insertGhostBookingSP.Append("  SET NOCOUNT OFF \n");
            // With XACT_ABORT ON, a runtime error in either insert rolls back the whole
            // transaction. A BaseBookingObject row is then rolled back rather than left without
            // its GhostBookingObject partner.
            insertGhostBookingSP.Append("  SET XACT_ABORT ON \n");
            insertGhostBookingSP.Append("  DECLARE @ID AS INT \n");
            insertGhostBookingSP.Append(" \n");
            // Defaults are applied before BEGIN TRAN, so both branches insert the same resolved
            // dates.
            insertGhostBookingSP.Append("  IF ( @RegDate IS NULL ) \n");
            insertGhostBookingSP.Append("    SET @RegDate = Getdate() \n");
            insertGhostBookingSP.Append(" \n");
            insertGhostBookingSP.Append("  IF ( @RevDate IS NULL ) \n");
            insertGhostBookingSP.Append("    SET @RevDate = Getdate() \n");
            insertGhostBookingSP.Append(" \n");
            // The transaction spans both branches, and COMMIT runs before the EXEC, so the
            // returned data reflects committed rows.
            insertGhostBookingSP.Append("  BEGIN TRAN \n");
            insertGhostBookingSP.Append(" \n");
            insertGhostBookingSP.Append("  IF ( @TS_Booking IS NULL ) --Inget timestamp är inskickat och det finns ingen anledning att kontrollera \n");
            insertGhostBookingSP.Append("    BEGIN \n");
            insertGhostBookingSP.Append("        INSERT INTO BaseBookingObject \n");
            insertGhostBookingSP.Append("                    (Business_ID, \n");
            insertGhostBookingSP.Append("                     BookingDuration_ID, \n");
            insertGhostBookingSP.Append("                     Meeting_ID, \n");
            insertGhostBookingSP.Append("                     BookingCategory_GUID, \n");
            insertGhostBookingSP.Append("                     RegByUser_ID, \n");
            insertGhostBookingSP.Append("                     RegDate, \n");
            insertGhostBookingSP.Append("                     RevDate, \n");
            insertGhostBookingSP.Append("                     Duration, \n");
            insertGhostBookingSP.Append("                     AllDayEvent, \n");
            insertGhostBookingSP.Append("                     IsRecurring, \n");
            insertGhostBookingSP.Append("                     [Description], \n");
            insertGhostBookingSP.Append("                     BookingCode, \n");
            insertGhostBookingSP.Append("                     Busy, \n");
            insertGhostBookingSP.Append("                     Private) \n");
            insertGhostBookingSP.Append("        VALUES      ( @Business_ID, \n");
            insertGhostBookingSP.Append("                      @BookingDuration_ID, \n");
            insertGhostBookingSP.Append("                      @Meeting_ID, \n");
            insertGhostBookingSP.Append("                      @BookingCategory_GUID, \n");
            insertGhostBookingSP.Append("                      @RegByUser_ID, \n");
            insertGhostBookingSP.Append("                      @RegDate, \n");
            insertGhostBookingSP.Append("                      @RevDate, \n");
            insertGhostBookingSP.Append("                      @Duration, \n");
            insertGhostBookingSP.Append("                      @AllDayEvent, \n");
            insertGhostBookingSP.Append("                      @IsRecurring, \n");
            insertGhostBookingSP.Append("                      @Description, \n");
            insertGhostBookingSP.Append("                      @BookingCode, \n");
            insertGhostBookingSP.Append("                      @Busy, \n");
            insertGhostBookingSP.Append("                      @Private) \n");
            insertGhostBookingSP.Append(" \n");
            // The new BaseBookingObject key is read through @@IDENTITY and reused as
            // GhostBookingID, so the ghost row shares the base row's key; the two inserts must
            // stay in this order.
            insertGhostBookingSP.Append("        SET @ID = @@IDENTITY \n");
            insertGhostBookingSP.Append(" \n");
            // GhostBookingObject carries only the ghost-specific parameters; the shared booking
            // fields live in the BaseBookingObject row with the same key.
            insertGhostBookingSP.Append("        INSERT INTO GhostBookingObject \n");
            insertGhostBookingSP.Append("                    (GhostBookingID, \n");
            insertGhostBookingSP.Append("                     OriginalBooking_ID, \n");
            insertGhostBookingSP.Append("                     Actor_ID, \n");
            insertGhostBookingSP.Append("                     RespEmployee_ID, \n");
            insertGhostBookingSP.Append("                     GhostType, \n");
            insertGhostBookingSP.Append("                     ShortNotice, \n");
            insertGhostBookingSP.Append("                     Priority, \n");
            insertGhostBookingSP.Append("                     Notes) \n");
            insertGhostBookingSP.Append("        VALUES      (@ID, \n");
            insertGhostBookingSP.Append("                     @OriginalBooking_ID, \n");
            insertGhostBookingSP.Append("                     @Actor_ID, \n");
            insertGhostBookingSP.Append("                     @RespEmployee_ID, \n");
            insertGhostBookingSP.Append("                     @GhostType, \n");
            insertGhostBookingSP.Append("                     @ShortNotice, \n");
            insertGhostBookingSP.Append("                     @Priority, \n");
            insertGhostBookingSP.Append("                     @Notes) \n");
            insertGhostBookingSP.Append("    END \n");
            insertGhostBookingSP.Append("  ELSE --Timestamp är inskickat och vi kontrollerar att bokningen inte har ändrats \n");
            insertGhostBookingSP.Append("    BEGIN \n");
            insertGhostBookingSP.Append("        INSERT INTO BaseBookingObject \n");
            insertGhostBookingSP.Append("                    (Business_ID, \n");
            insertGhostBookingSP.Append("                     BookingDuration_ID, \n");
            insertGhostBookingSP.Append("                     Meeting_ID, \n");
            insertGhostBookingSP.Append("                     BookingCategory_GUID, \n");
            insertGhostBookingSP.Append("                     RegByUser_ID, \n");
            insertGhostBookingSP.Append("                     RegDate, \n");
            insertGhostBookingSP.Append("                     RevDate, \n");
            insertGhostBookingSP.Append("                     Duration, \n");
            insertGhostBookingSP.Append("                     AllDayEvent, \n");
            insertGhostBookingSP.Append("                     IsRecurring, \n");
            insertGhostBookingSP.Append("                     [Description], \n");
            insertGhostBookingSP.Append("                     BookingCode, \n");
            insertGhostBookingSP.Append("                     Busy, \n");
            insertGhostBookingSP.Append("                     Private) \n");
            // INSERT ... SELECT TOP 1 FROM Booking turns the check into the row source. The values
            // still come from the parameters, but a row is produced only when booking
            // @OriginalBooking_ID has TS_Booking equal to @TS_Booking, and TOP 1 caps it at one
            // row. Example: a caller passes booking 42 with the timestamp it read; if another
            // session updated booking 42 since then, the values differ and nothing is inserted.
            insertGhostBookingSP.Append("        SELECT TOP 1 @Business_ID, \n");
            insertGhostBookingSP.Append("                     @BookingDuration_ID, \n");
            insertGhostBookingSP.Append("                     @Meeting_ID, \n");
            insertGhostBookingSP.Append("                     @BookingCategory_GUID, \n");
            insertGhostBookingSP.Append("                     @RegByUser_ID, \n");
            insertGhostBookingSP.Append("                     @RegDate, \n");
            insertGhostBookingSP.Append("                     @RevDate, \n");
            insertGhostBookingSP.Append("                     @Duration, \n");
            insertGhostBookingSP.Append("                     @AllDayEvent, \n");
            insertGhostBookingSP.Append("                     @IsRecurring, \n");
            insertGhostBookingSP.Append("                     @Description, \n");
            insertGhostBookingSP.Append("                     @BookingCode, \n");
            insertGhostBookingSP.Append("                     @Busy, \n");
            insertGhostBookingSP.Append("                     @Private \n");
            insertGhostBookingSP.Append("        FROM   Booking \n");
            insertGhostBookingSP.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            insertGhostBookingSP.Append("                 AND TS_Booking = @TS_Booking ) \n");
            // @@ROWCOUNT must be read in the statement right after the conditional INSERT, because
            // the next statement resets it; the blank Append here adds no SQL between them.
            insertGhostBookingSP.Append(" \n");
            // If no row was inserted, @ID stays NULL.
            insertGhostBookingSP.Append("        SET @ID = CASE WHEN @@ROWCOUNT > 0 THEN @@IDENTITY END \n");
            insertGhostBookingSP.Append(" \n");
            // The ghost insert repeats the same Booking filter, so on a timestamp mismatch it also
            // inserts nothing instead of writing a row keyed by the NULL @ID.
            insertGhostBookingSP.Append("        INSERT INTO GhostBookingObject \n");
            insertGhostBookingSP.Append("                    (GhostBookingID, \n");
            insertGhostBookingSP.Append("                     OriginalBooking_ID, \n");
            insertGhostBookingSP.Append("                     Actor_ID, \n");
            insertGhostBookingSP.Append("                     RespEmployee_ID, \n");
            insertGhostBookingSP.Append("                     GhostType, \n");
            insertGhostBookingSP.Append("                     ShortNotice, \n");
            insertGhostBookingSP.Append("                     Priority, \n");
            insertGhostBookingSP.Append("                     Notes) \n");
            insertGhostBookingSP.Append("        SELECT TOP 1 @ID, \n");
            insertGhostBookingSP.Append("                     @OriginalBooking_ID, \n");
            insertGhostBookingSP.Append("                     @Actor_ID, \n");
            insertGhostBookingSP.Append("                     @RespEmployee_ID, \n");
            insertGhostBookingSP.Append("                     @GhostType, \n");
            insertGhostBookingSP.Append("                     @ShortNotice, \n");
            insertGhostBookingSP.Append("                     @Priority, \n");
            insertGhostBookingSP.Append("                     @Notes \n");
            insertGhostBookingSP.Append("        FROM   Booking \n");
            insertGhostBookingSP.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            insertGhostBookingSP.Append("                 AND TS_Booking = @TS_Booking ) \n");
            insertGhostBookingSP.Append("    END \n");
            insertGhostBookingSP.Append(" \n");
            // COMMIT runs even when the checked branch inserted nothing; the transaction then
            // simply holds no changes.
            insertGhostBookingSP.Append("  COMMIT TRAN \n");
            insertGhostBookingSP.Append(" \n");
            // Returns the stored row through Selectghostbookingbyid. After a timestamp mismatch
            // @ID is NULL, and the caller receives whatever that procedure yields for NULL.
            insertGhostBookingSP.Append("  EXEC Selectghostbookingbyid @ID ");
            // The StringBuilder output goes to ExecuteSQL as one batch without GO separators, as
            // ALTER PROCEDURE requires; the procedure is only redefined here, not called.
            this.MSSQLDM.ExecuteSQL(insertGhostBookingSP.ToString());
        }
    }
}
