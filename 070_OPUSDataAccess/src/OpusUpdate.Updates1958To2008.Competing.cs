/*
 * Applies a numbered run of database upgrade steps. Each step is a public method tagged with an
 * OpusDB attribute that carries its step number, an app version value and, in two cases, a build
 * value. A step either calls the DM helper or sends raw T-SQL through MSSQLDM.ExecuteSQL. The DM
 * calls check for objects, create or update columns, tables, views, functions, indexes and stored
 * procedures, and refresh predefined rows. Many steps check ObjectExist before creating or
 * altering, so they can meet a database that already has, or lacks, the object. Text from
 * resources or login info goes through SqlLiteral before it is placed inside a quoted SQL literal,
 * and several steps have empty bodies and do no work.
 */
using System;
using System.Text;
using OPUS;
using OPUS.Main;
using OPUS.DataAccess;
using OPUS.DataAccess.Properties;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {

        /// <summary>
        /// Makes a string fit inside a single-quoted T-SQL literal by doubling every apostrophe, so
        /// that "it's" becomes "it''s". Null becomes an empty string. The caller must still add the
        /// surrounding quotes itself, as Update1981, Update1990 and Update1997 do.
        /// </summary>
        private static string SqlLiteral(string value)
        {
            return (value ?? string.Empty).Replace("'", "''");
        }

        #region UPDATES =============================================================================================

        [OpusDB(1958, OpusAppVer.Opus70, 1958)]
        public void Update1958()
        {
        }

        [OpusDB(1959, OpusAppVer.Opus71, 1959)]
        public void Update1959()
        {
            // Hands entry 150 of the PermissionEntity predefined data table to
            // DM.UpdatePreDefValue with the flag true, the same pattern the later permission and
            // setting steps use.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 150, true);
        }

        [OpusDB(1960, OpusAppVer.Opus70, 1960)]
        public void Update1960()
        {
        }

        [OpusDB(1961, OpusAppVer.Opus70, 1961)]
        public void Update1961()
        {
        }

        [OpusDB(1962, OpusAppVer.Opus70, 1962)]
        public void Update1962()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 152, true);
        }

        [OpusDB(1963, OpusAppVer.Opus71, 1963)]
        public void Update1963()
        {
            // Without the existence check, a second run would try to add the Color column to
            // Journal again.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "Color"))
            {
                DM.CreateField("Journal", "Color");
            }
        }

        [OpusDB(1964, OpusAppVer.Opus70, 1964)]
        public void Update1964()
        {
        }

        [OpusDB(1965, OpusAppVer.Opus70, 1965)]
        public void Update1965()
        {
            // Only an existing XmlMessage column is updated, so on a database without it this step
            // does nothing.
            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "XmlMessage"))
            {
                DM.UpdateField("MessageCentral", "XmlMessage");
            }
        }

        [OpusDB(1966, OpusAppVer.Opus70, 1966)]
        public void Update1966()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 151, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 11, true);

            // Runs after entries 151 and 11 are refreshed. It rewrites only rows of permission
            // entity 11 whose Permission is 271, setting them to 32, and leaves rows with any
            // other value unchanged.
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission=32 where PermissionEntity_ID = 11 AND Permission = 271");
        }

        [OpusDB(1967, OpusAppVer.Opus70, 1967, build: OPUS.Main.OpusBuild.General)]
        public void Update1967()
        {
        }

        [OpusDB(1968, OpusAppVer.Opus70, 1968)]
        public void Update1968()
        {
            #region SQL


            // Builds one ALTER PROCEDURE batch for Insertghostbooking. ALTER fails unless the
            // procedure already exists in the database.
            StringBuilder sql1 = new StringBuilder();
            sql1.Append("ALTER PROCEDURE [dbo].[Insertghostbooking] (@Business_ID          INT, \n");
            sql1.Append("                                            @BookingDuration_ID   INT, \n");
            sql1.Append("                                            @Meeting_ID           INT, \n");
            sql1.Append("                                            @BookingCategory_GUID UNIQUEIDENTIFIER, \n");
            sql1.Append("                                            @RegByUser_ID         INT, \n");
            // RegDate and RevDate default to NULL and are replaced with GETDATE() inside the
            // procedure, so callers may omit them.
            sql1.Append("                                            @RegDate              SMALLDATETIME = NULL, \n");
            sql1.Append("                                            @RevDate              SMALLDATETIME = NULL, \n");
            sql1.Append("                                            @Duration             INT, \n");
            sql1.Append("                                            @AllDayEvent          BIT, \n");
            sql1.Append("                                            @IsRecurring          BIT, \n");
            sql1.Append("                                            @Description          VARCHAR(300), \n");
            sql1.Append("                                            @BookingCode          INT, \n");
            sql1.Append("                                            @Busy                 BIT, \n");
            sql1.Append("                                            @Private              BIT, \n");
            sql1.Append("                                            @Actor_ID             INT, \n");
            sql1.Append("                                            @RespEmployee_ID      INT, \n");
            sql1.Append("                                            @OriginalBooking_ID   INT, \n");
            sql1.Append("                                            @GhostType            TINYINT, \n");
            sql1.Append("                                            @ShortNotice          BIT, \n");
            sql1.Append("                                            @Priority             TINYINT, \n");
            sql1.Append("                                            @Notes                VARCHAR(1000), \n");
            sql1.Append("                                            @TS_Booking           TIMESTAMP) \n");
            sql1.Append("AS \n");
            sql1.Append("  SET NOCOUNT OFF \n");
            // With XACT_ABORT ON, a runtime error in either INSERT rolls back the whole
            // transaction, so a BaseBookingObject row is not left without its GhostBookingObject
            // row.
            sql1.Append("  SET XACT_ABORT ON \n");
            sql1.Append("  DECLARE @ID AS INT \n");
            sql1.Append(" \n");
            sql1.Append("  IF ( @RegDate IS NULL ) \n");
            sql1.Append("    SET @RegDate = Getdate() \n");
            sql1.Append(" \n");
            sql1.Append("  IF ( @RevDate IS NULL ) \n");
            sql1.Append("    SET @RevDate = Getdate() \n");
            sql1.Append(" \n");
            sql1.Append("  BEGIN TRAN \n");
            sql1.Append(" \n");
            // A NULL @TS_Booking means the caller asks for no concurrency check, so both rows are
            // inserted unconditionally.
            sql1.Append("  IF ( @TS_Booking IS NULL ) --Inget timestamp är inskickat och det finns ingen anledning att kontrollera \n");
            sql1.Append("    BEGIN \n");
            sql1.Append("        INSERT INTO BaseBookingObject \n");
            sql1.Append("                    (Business_ID, \n");
            sql1.Append("                     BookingDuration_ID, \n");
            sql1.Append("                     Meeting_ID, \n");
            sql1.Append("                     BookingCategory_GUID, \n");
            sql1.Append("                     RegByUser_ID, \n");
            sql1.Append("                     RegDate, \n");
            sql1.Append("                     RevDate, \n");
            sql1.Append("                     Duration, \n");
            sql1.Append("                     AllDayEvent, \n");
            sql1.Append("                     IsRecurring, \n");
            sql1.Append("                     [Description], \n");
            sql1.Append("                     BookingCode, \n");
            sql1.Append("                     Busy, \n");
            sql1.Append("                     Private) \n");
            sql1.Append("        VALUES      ( @Business_ID, \n");
            sql1.Append("                      @BookingDuration_ID, \n");
            sql1.Append("                      @Meeting_ID, \n");
            sql1.Append("                      @BookingCategory_GUID, \n");
            sql1.Append("                      @RegByUser_ID, \n");
            sql1.Append("                      @RegDate, \n");
            sql1.Append("                      @RevDate, \n");
            sql1.Append("                      @Duration, \n");
            sql1.Append("                      @AllDayEvent, \n");
            sql1.Append("                      @IsRecurring, \n");
            sql1.Append("                      @Description, \n");
            sql1.Append("                      @BookingCode, \n");
            sql1.Append("                      @Busy, \n");
            sql1.Append("                      @Private) \n");
            sql1.Append(" \n");
            // The identity value of the new BaseBookingObject row becomes GhostBookingID, which
            // links the ghost row to its base row.
            sql1.Append("        SET @ID = @@IDENTITY \n");
            sql1.Append(" \n");
            sql1.Append("        INSERT INTO GhostBookingObject \n");
            sql1.Append("                    (GhostBookingID, \n");
            sql1.Append("                     OriginalBooking_ID, \n");
            sql1.Append("                     Actor_ID, \n");
            sql1.Append("                     RespEmployee_ID, \n");
            sql1.Append("                     GhostType, \n");
            sql1.Append("                     ShortNotice, \n");
            sql1.Append("                     Priority, \n");
            sql1.Append("                     Notes) \n");
            sql1.Append("        VALUES      (@ID, \n");
            sql1.Append("                     @OriginalBooking_ID, \n");
            sql1.Append("                     @Actor_ID, \n");
            sql1.Append("                     @RespEmployee_ID, \n");
            sql1.Append("                     @GhostType, \n");
            sql1.Append("                     @ShortNotice, \n");
            sql1.Append("                     @Priority, \n");
            sql1.Append("                     @Notes) \n");
            sql1.Append("    END \n");
            // When a timestamp is passed, the insert happens only if the original booking still
            // carries that exact TS_Booking value.
            sql1.Append("  ELSE --Timestamp är inskickat och vi kontrollerar att bokningen inte har ändrats \n");
            sql1.Append("    BEGIN \n");
            sql1.Append("        INSERT INTO BaseBookingObject \n");
            sql1.Append("                    (Business_ID, \n");
            sql1.Append("                     BookingDuration_ID, \n");
            sql1.Append("                     Meeting_ID, \n");
            sql1.Append("                     BookingCategory_GUID, \n");
            sql1.Append("                     RegByUser_ID, \n");
            sql1.Append("                     RegDate, \n");
            sql1.Append("                     RevDate, \n");
            sql1.Append("                     Duration, \n");
            sql1.Append("                     AllDayEvent, \n");
            sql1.Append("                     IsRecurring, \n");
            sql1.Append("                     [Description], \n");
            sql1.Append("                     BookingCode, \n");
            sql1.Append("                     Busy, \n");
            sql1.Append("                     Private) \n");
            // INSERT … SELECT TOP 1 FROM Booking writes one row when BookingID and TS_Booking both
            // match, and zero rows when the booking was changed or deleted.
            sql1.Append("        SELECT TOP 1 @Business_ID, \n");
            sql1.Append("                     @BookingDuration_ID, \n");
            sql1.Append("                     @Meeting_ID, \n");
            sql1.Append("                     @BookingCategory_GUID, \n");
            sql1.Append("                     @RegByUser_ID, \n");
            sql1.Append("                     @RegDate, \n");
            sql1.Append("                     @RevDate, \n");
            sql1.Append("                     @Duration, \n");
            sql1.Append("                     @AllDayEvent, \n");
            sql1.Append("                     @IsRecurring, \n");
            sql1.Append("                     @Description, \n");
            sql1.Append("                     @BookingCode, \n");
            sql1.Append("                     @Busy, \n");
            sql1.Append("                     @Private \n");
            sql1.Append("        FROM   Booking \n");
            sql1.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            sql1.Append("                 AND TS_Booking = @TS_Booking ) \n");
            sql1.Append(" \n");
            // This must come directly after the INSERT, because any statement in between resets
            // @@ROWCOUNT. For example, with a stale timestamp the insert affects 0 rows, so the
            // CASE yields NULL and @ID becomes NULL.
            sql1.Append("        SET @ID = CASE WHEN @@ROWCOUNT > 0 THEN @@IDENTITY END \n");
            sql1.Append(" \n");
            sql1.Append("        INSERT INTO GhostBookingObject \n");
            sql1.Append("                    (GhostBookingID, \n");
            sql1.Append("                     OriginalBooking_ID, \n");
            sql1.Append("                     Actor_ID, \n");
            sql1.Append("                     RespEmployee_ID, \n");
            sql1.Append("                     GhostType, \n");
            sql1.Append("                     ShortNotice, \n");
            sql1.Append("                     Priority, \n");
            sql1.Append("                     Notes) \n");
            // Uses the same Booking filter as the base insert, so the ghost row is written exactly
            // when the base row was. In the stale case neither row is written.
            sql1.Append("        SELECT TOP 1 @ID, \n");
            sql1.Append("                     @OriginalBooking_ID, \n");
            sql1.Append("                     @Actor_ID, \n");
            sql1.Append("                     @RespEmployee_ID, \n");
            sql1.Append("                     @GhostType, \n");
            sql1.Append("                     @ShortNotice, \n");
            sql1.Append("                     @Priority, \n");
            sql1.Append("                     @Notes \n");
            sql1.Append("        FROM   Booking \n");
            sql1.Append("        WHERE  ( BookingID = @OriginalBooking_ID \n");
            sql1.Append("                 AND TS_Booking = @TS_Booking ) \n");
            sql1.Append("    END \n");
            sql1.Append(" \n");
            sql1.Append("  COMMIT TRAN \n");
            sql1.Append(" \n");
            // Returns the new ghost booking by calling Selectghostbookingbyid with @ID. In the
            // stale-timestamp case that call receives NULL.
            sql1.Append("  EXEC Selectghostbookingbyid @ID ");
            // The whole procedure text goes to the server as one batch, because ALTER PROCEDURE
            // must be the only statement in its batch.
            MSSQLDM.ExecuteSQL(sql1.ToString());
            #endregion
        }

        [OpusDB(1969, OpusAppVer.Opus71, 1969)]
        public void Update1969()
        {
            DM.CreateSP("InsertGhostBooking");
        }

        [OpusDB(1970, OpusAppVer.Opus71, 1970)]
        public void Update1970()
        {
            // Only runs when the Account table exists. It turns the letter codes into numbers, so
            // 'A' becomes 1, 'L' 2, 'I' 3 and 'C' 4.
            if (DM.ObjectExist(ObjectType.Table, "Account", "Account"))
            {
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
            }
        }

        [OpusDB(1971, OpusAppVer.Opus70, 1971)]
        public void Update1971()
        {
            // Deletes each work period that starts after its employee's RegQuitted value.
            // Employees whose RegQuitted is NULL keep all their periods.
            MSSQLDM.ExecuteSQL("DELETE FROM WorkPeriod WHERE WorkPeriodID IN (SELECT WorkPeriodID FROM WorkPeriod JOIN Employee ON WorkPeriod.Employee_ID = Employee.ActorID WHERE PeriodStart > RegQuitted AND NOT RegQuitted IS NULL)");

            DM.CreateSP("SaveApplication");
        }

        [OpusDB(1972, OpusAppVer.Opus71, 1972)]
        public void Update1972()
        {
            // Ensures the PatDoNotDealWithHygInc column exists before the Enterprise and Business
            // views and their procedures are recreated.
            if (!DM.ObjectExist(ObjectType.Column, "EconomySettingActor", "PatDoNotDealWithHygInc")) { DM.CreateField("EconomySettingActor", "PatDoNotDealWithHygInc"); }

            DM.CreateView("Enterprise");
            DM.CreateView("Business");

            DM.CreateSP("GetBusinessWithEcoSettings");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
        }

        [OpusDB(1973, OpusAppVer.Opus70, 1973)]
        public void Update1973()
        {
            // Creates the named Journal index only when no index by that name exists yet.
            if (!DM.ObjectExist(ObjectType.Index, "Journal", "INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5"))
            {
                DM.CreateIndex("Journal", "INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5");
            }
        }

        [OpusDB(1974, OpusAppVer.Opus71, 1974)]
        public void Update1974()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 153, true);
        }

        [OpusDB(1975, OpusAppVer.Opus71, 1975)]
        public void Update1975()
        {
            // Runs the same letter-to-number mapping as Update1970. A repeat run only matches rows
            // that still hold a letter code.
            if (DM.ObjectExist(ObjectType.Table, "Account", "Account"))
            {
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
            }
        }

        [OpusDB(1976, OpusAppVer.Opus70, 1976)]
        public void Update1976()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        [OpusDB(1977, OpusAppVer.Opus70, 1977)]
        public void Update1977()
        {
        }

        [OpusDB(1979, OpusAppVer.Opus70, 1979)]
        public void Update1979()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 107, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 108, true);
        }

        [OpusDB(1980, OpusAppVer.Opus71, 1980)]
        public void Update1980()
        {
            // Adds AlternativeID to CustomerActor if it is missing, then recreates the Customer
            // view and its select, update and insert procedures.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "AlternativeID")) { DM.CreateField("CustomerActor", "AlternativeID"); }

            DM.CreateView("Customer");

            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");
        }

        [OpusDB(1981, OpusAppVer.Opus71, 1981)]
        public void Update1981()
        {
            // Sets the names of VAT rows 1 and 2 from resource text. The text is escaped with
            // SqlLiteral, so an apostrophe in a translation cannot end the literal early.
            MSSQLDM.ExecuteSQL("UPDATE [VAT] Set VATName = '" + SqlLiteral(Resources.ResText_Low) + "' WHERE [VATID] = 1");
            MSSQLDM.ExecuteSQL("UPDATE [VAT] Set VATName = '" + SqlLiteral(Resources.ResText_High) + "' WHERE [VATID] = 2");
        }

        [OpusDB(1982, OpusAppVer.Opus71, 1982)]
        public void Update1982()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 300, true);
        }

        [OpusDB(1983, OpusAppVer.Opus71, 1983)]
        public void Update1983()
        {
            // Updates MainActor.Email only where the column exists; InsertPatient and
            // UpdatePatient are recreated either way.
            if (DM.ObjectExist(ObjectType.Column, "MainActor", "Email"))
            {
                DM.UpdateField("MainActor", "Email");
            }

            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
        }

        [OpusDB(1984, OpusAppVer.Opus70, 1984)]
        public void Update1984()
        {
            // Adds the chkZirkoniumKrone column to TSkjema only when it is absent.
            if (!DM.ObjectExist(ObjectType.Column, "TSkjema", "chkZirkoniumKrone"))
            {
                DM.CreateField("TSkjema", "chkZirkoniumKrone");
            }
        }

        [OpusDB(1985, OpusAppVer.Opus70, 1985, build: OPUS.Main.OpusBuild.General)]
        public void Update1985()
        {
        }

        [OpusDB(1986, OpusAppVer.Opus70, 1986)]
        public void Update1986()
        {
            // Updates BusinessActor.IBANNr when present, then recreates InsertBusiness and
            // UpdateBusiness. Update1987 repeats exactly these calls.
            if (DM.ObjectExist(ObjectType.Column, "BusinessActor", "IBANNr"))
            {
                DM.UpdateField("BusinessActor", "IBANNr");
            }

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(1987, OpusAppVer.Opus70, 1987)]
        public void Update1987()
        {
            if (DM.ObjectExist(ObjectType.Column, "BusinessActor", "IBANNr"))
            {
                DM.UpdateField("BusinessActor", "IBANNr");
            }

            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }

        [OpusDB(1988, OpusAppVer.Opus71, 1988)]
        public void Update1988()
        {
            // Refreshes entries 301 and 302 of the Setting predefined data table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 301, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 302, true);
        }

        [OpusDB(1989, OpusAppVer.Opus70, 1989)]
        public void Update1989()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 154, true);
        }

        [OpusDB(1990, OpusAppVer.Opus70, 1990)]
        public void Update1990()
        {
            // For every rptTekster row of Type 100, inserts a copy with the same RID, Overskrift
            // and Tekst. The copy gets Type 101 and its TypeTekst from the resource string.
            MSSQLDM.ExecuteSQL("INSERT INTO rptTekster (RID, Type, TypeTekst, Overskrift, Tekst) SELECT RID, 101, '"
                + SqlLiteral(Resources.rptTekster_101) + "', Overskrift, Tekst FROM rptTekster WHERE [Type] = 100");
        }

        [OpusDB(1991, OpusAppVer.Opus70, 1991)]
        public void Update1991()
        {
        }

        [OpusDB(1992, OpusAppVer.Opus70, 1992)]
        public void Update1992()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 156, true);
        }

        [OpusDB(1994, OpusAppVer.Opus70, 1994)]
        public void Update1994()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 157, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 158, true);
        }

        [OpusDB(1995, OpusAppVer.Opus70, 1995)]
        public void Update1995()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 137, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 138, true);
        }

        [OpusDB(1996, OpusAppVer.Opus70, 1996)]
        public void Update1996()
        {
            // PublicBooking
            // Skapa en tabell där det ska sparas
            if (!DM.ObjectExist(ObjectType.Table, "lnkBaseBookingUserApplication", "lnkBaseBookingUserApplication"))
            { DM.CreateTable("lnkBaseBookingUserApplication"); }
            
            // Skapa funktionerna som ska användas
            if (!DM.ObjectExist(ObjectType.Function, "Encryptstring", "Encryptstring"))
            { DM.CreateFunction("Encryptstring"); }

            if (!DM.ObjectExist(ObjectType.Function, "Decryptstring", "Decryptstring"))
            { DM.CreateFunction("Decryptstring"); }

            
            // Drops the trigger if it exists, because CREATE TRIGGER fails when a trigger of that
            // name is already present.
            StringBuilder sql = new StringBuilder();
            sql.Append("IF EXISTS (SELECT * \n");
            sql.Append("           FROM   sys.triggers \n");
            sql.Append("           WHERE  object_id = Object_id(N'[dbo].[AfterInsertTriggerBaseBookingObject]')) \n");
            sql.Append("  DROP TRIGGER [dbo].[AfterInsertTriggerBaseBookingObject]");

            StringBuilder sql2 = new StringBuilder();
            sql2.Append(" \n");
            // CREATE TRIGGER must be the first statement in its batch, which is why it goes
            // through a separate ExecuteSQL call after the drop.
            sql2.Append("CREATE TRIGGER AfterInsertTriggerBaseBookingObject \n");
            sql2.Append("ON BaseBookingObject \n");
            sql2.Append("WITH ENCRYPTION \n");
            sql2.Append("AFTER INSERT \n");
            sql2.Append("AS \n");
            sql2.Append("  BEGIN \n");
            sql2.Append("      INSERT INTO [lnkBaseBookingUserApplication] \n");
            sql2.Append("                  ([BaseBooking_ID], \n");
            sql2.Append("                   [Information]) \n");
            // The trigger fires once per INSERT statement and reads every row in Inserted, so a
            // multi-row insert produces one link row per booking.
            sql2.Append("      SELECT [BaseBookingID], \n");
            // The stored information is 'I;' + Description + ';' + login name + ';' + application
            // name, passed through dbo.Encryptstring. Under the default null-concatenation
            // setting, a NULL Description makes the whole string NULL.
            sql2.Append("             dbo.Encryptstring('I;' + Description + ';' + SYSTEM_USER + ';' + App_name(), 'ENCRYPTION_KEY_PLACEHOLDER') \n");
            sql2.Append("      FROM   Inserted \n");
            sql2.Append("  END ");
            // The drop and the create run in this order; swapping them would make the create fail
            // whenever the trigger already exists.
            MSSQLDM.ExecuteSQL(sql.ToString());
            MSSQLDM.ExecuteSQL(sql2.ToString());
        }

        [OpusDB(1997, OpusAppVer.Opus71, 1997)]
        public void Update1997()
        {
            // PublicBooking
            // Skapa en tabell där det ska sparas
            if (!DM.ObjectExist(ObjectType.Table, "lnkBaseBookingUserApplication", "lnkBaseBookingUserApplication"))
            { DM.CreateTable("lnkBaseBookingUserApplication"); }

            // Skapa funktionerna som ska användas
            if (!DM.ObjectExist(ObjectType.Function, "Encryptstring", "Encryptstring"))
            { DM.CreateFunction("Encryptstring"); }

            if (!DM.ObjectExist(ObjectType.Function, "Decryptstring", "Decryptstring"))
            { DM.CreateFunction("Decryptstring"); }


            StringBuilder sql = new StringBuilder();
            sql.Append("IF EXISTS (SELECT * \n");
            sql.Append("           FROM   sys.triggers \n");
            sql.Append("           WHERE  object_id = Object_id(N'[dbo].[AfterInsertTriggerBaseBookingObject]')) \n");
            sql.Append("  DROP TRIGGER [dbo].[AfterInsertTriggerBaseBookingObject]");

            // Supplies DbPassword, which is used both inside the trigger text and for encrypting
            // existing descriptions below. The trigger therefore decrypts with the same value the
            // rows were encrypted with.
            General.LoginInfo loginInfo = new General.LoginInfo();

            StringBuilder sql2 = new StringBuilder();
            sql2.Append(" \n");
            sql2.Append("CREATE TRIGGER AfterInsertTriggerBaseBookingObject \n");
            sql2.Append("ON BaseBookingObject \n");
            sql2.Append("WITH ENCRYPTION \n");
            sql2.Append("AFTER INSERT \n");
            sql2.Append("AS \n");
            sql2.Append("  BEGIN \n");
            sql2.Append("      INSERT INTO [lnkBaseBookingUserApplication] \n");
            sql2.Append("                  ([BaseBooking_ID], \n");
            sql2.Append("                   [Information]) \n");
            sql2.Append("      SELECT [BaseBookingID], \n");
            // Replaces the Update1996 trigger. Description is first decrypted with
            // dbo.Decryptstring, because from this step on the column holds encrypted text, and
            // the log entry still holds the plain description.
            sql2.Append("             dbo.Encryptstring('I;' + dbo.Decryptstring(Description, '" + SqlLiteral(loginInfo.DbPassword) + "') + ';' + SYSTEM_USER + ';' + App_name(), 'ENCRYPTION_KEY_PLACEHOLDER') \n");
            sql2.Append("      FROM   Inserted \n");
            sql2.Append("  END ");
            MSSQLDM.ExecuteSQL(sql.ToString());
            MSSQLDM.ExecuteSQL(sql2.ToString());

            #region Update Base Booking Description

            StringBuilder sqlA = new StringBuilder();
            // The whole cleanup block runs only while BaseBookingObject has no OldDescription
            // column. Once sqlB adds that column, later runs skip it.
            sqlA.Append("IF COL_LENGTH('BaseBookingObject', 'OldDescription') IS NULL \nBEGIN \n");
            sqlA.Append("UPDATE BaseBookingObject \n");
            // Puts a carriage return before line feeds that precede a bullet, so "a" + LF + "·b"
            // becomes "a" + CR + LF + "·b". The result is cut to 300 characters because the extra
            // characters can push it past that length.
            sqlA.Append("SET    Description = Substring(Replace(Description, Char(10) + '·', Char(13) + Char(10) + '·'), 1, 300);");

            sqlA.Append("UPDATE BaseBookingObject \n");
            sqlA.Append("SET    Description = Substring(Replace(Description, Char(10) + '*', Char(13) + Char(10) + '*'), 1, 300);");

            sqlA.Append("UPDATE BaseBookingObject \n");
            sqlA.Append("SET    Description = Substring(Replace(Description, Char(10) + '+', Char(13) + Char(10) + '+'), 1, 300);");

            sqlA.Append("UPDATE BaseBookingObject \n");
            sqlA.Append("SET    Description = Substring(Replace(Description, Char(10) + '/', Char(13) + Char(10) + '/'), 1, 300);");

            sqlA.Append("UPDATE BaseBookingObject \n");
            // Collapses doubled line feeds and then doubled carriage returns, each in a single
            // pass. Three LFs in a row become two, not one.
            sqlA.Append("SET    Description = Replace(Description, Char(10) + Char(10), Char(10));");

            sqlA.Append("UPDATE BaseBookingObject \n");
            sqlA.Append("SET    Description = Replace(Description, Char(13) + Char(13), Char(13));");

            sqlA.Append("UPDATE BaseBookingObject \n");
            // SUBSTRING starting at 0 with length Len returns Len − 1 characters, which drops the
            // last one. For "ab" + LF, Len is 3 and the result is "ab". This only happens when the
            // final character is a bare LF not preceded by CR.
            sqlA.Append("SET    Description = Substring(Description, 0, Len(Description)) \n");
            sqlA.Append("WHERE  Ascii(Substring(Description, Len(Description), 1)) = 10 \n");
            sqlA.Append("       AND NOT Ascii(Substring(Description, Len(Description) - 1, 1)) = 13 ");
            sqlA.Append(" \nEND ");

            #endregion

            StringBuilder sqlB = new StringBuilder();
            // Adds OldDescription in its own batch. A batch that names a column the table does not
            // yet have fails to compile, so sqlC cannot share a batch with this ALTER.
            sqlB.Append("IF COL_LENGTH('BaseBookingObject', 'OldDescription') IS NULL \n");
            sqlB.Append("ALTER TABLE BaseBookingObject \n");
            sqlB.Append("  ADD OldDescription VARCHAR(300)");

            StringBuilder sqlC = new StringBuilder();
            sqlC.Append(" \n");
            // Copies Description into OldDescription only if no row has an OldDescription yet. A
            // rerun keeps the first copy instead of overwriting it with encrypted text.
            sqlC.Append("IF NOT EXISTS (SELECT * FROM BaseBookingObject WHERE OldDescription IS NOT NULL) \n");
            sqlC.Append("UPDATE BaseBookingObject \n");
            sqlC.Append("SET    OldDescription = Description");


            StringBuilder sqlD = new StringBuilder();
            sqlD.Append(" \n");
            sqlD.Append("UPDATE BaseBookingObject \n");
            sqlD.Append("SET    Description = dbo.Encryptstring(Description, '" + SqlLiteral(loginInfo.DbPassword) + "') \n");
            // Encrypts only rows whose Description still equals the saved copy, plus NULL
            // descriptions. After one run the encrypted value no longer equals OldDescription, so
            // a second run does not encrypt twice.
            sqlD.Append("WHERE  Description = OldDescription OR Description IS NULL ");

            // The order matters. The cleanup must see the column still missing, the column must
            // exist before the copy, and the copy must exist before encryption compares against
            // it.
            MSSQLDM.ExecuteSQL(sqlA.ToString());
            MSSQLDM.ExecuteSQL(sqlB.ToString());
            MSSQLDM.ExecuteSQL(sqlC.ToString());
            MSSQLDM.ExecuteSQL(sqlD.ToString());
        }

        [OpusDB(1998, OpusAppVer.Opus71, 1998)]
        public void Update1998()
        {
        }

        [OpusDB(1999, OpusAppVer.Opus71, 1999)]
        public void Update1999()
        {
            // Creates kjoBehAvtaleTermin when absent, so the table is there before the
            // Convert7100kjoBehAvtale conversion runs.
            if (!DM.ObjectExist(ObjectType.Table, "kjoBehAvtaleTermin", "kjoBehAvtaleTermin"))
            {
                DM.CreateTable("kjoBehAvtaleTermin");
            }

            DM.RunConvert("Convert7100kjoBehAvtale");
        }

        [OpusDB(2000, OpusAppVer.Opus71, 2000)]
        public void Update2000()
        {
            // Update column lengths
            DM.UpdateField("User", "ShortName", FieldType.opVarchar, 6);
            // Along with User.ShortName above, these calls set each column to the given varchar
            // length: Initials to 6 and BoxNo to 10.
            DM.UpdateField("MainActor", "Initials", FieldType.opVarchar, 6);
            DM.UpdateField("PatientActor", "BoxNo", FieldType.opVarchar, 10);

            // After the resizing, the insert and update procedures for users, patients, employees,
            // enterprises, businesses, guardians and customers are recreated.
            DM.CreateSP("InsertUser");
            DM.CreateSP("UpdateUser");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient"); 
            DM.CreateSP("InsertEmployee");  
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("UpdateEnterprise");
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
            DM.CreateSP("InsertGuardian");
            DM.CreateSP("UpdateGuardian");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");
        }

        [OpusDB(2001, OpusAppVer.Opus71, 2001)]
        public void Update2001()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 303, true);
        }

        [OpusDB(2002, OpusAppVer.Opus71, 2002)]
        public void Update2002()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 304, true);
        }

        [OpusDB(2003, OpusAppVer.Opus71, 2003)]
        public void Update2003()
        {
            // Creates the DynamicPrintouts table only when it does not exist yet.
            if (!DM.ObjectExist(ObjectType.Table, "DynamicPrintouts", "DynamicPrintouts"))
            {
                DM.CreateTable("DynamicPrintouts");
            }
        }

        [OpusDB(2004, OpusAppVer.Opus71, 2004)]
        public void Update2004()
        {
            // Creates the SetTime function first, then the two procedures.
            DM.CreateFunction("SetTime");
            DM.CreateSP("SelectMainDataControlFiller");
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        [OpusDB(2005, OpusAppVer.Opus70, 2005)]
        public void Update2005()
        {
            // Refreshes PermissionEntity entries 159 and 97.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 159, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 97, true);
        }

        [OpusDB(2006, OpusAppVer.Opus71, 2006)]
        public void Update2006()
        {
            // Recreates SearchFreeWorkPeriods again, one step after Update2004 created it.
            DM.CreateSP("SearchFreeWorkPeriods");
        }

        [OpusDB(2007, OpusAppVer.Opus71, 2007)]
        public void Update2007()
        {
            // Each of the two Health columns is checked and created separately, so a database that
            // has only one of them gets the other. InsertHealth and UpdateHealth are then
            // recreated.
            if (!DM.ObjectExist(ObjectType.Column, "Health", "GeneralPractitionerName"))
            {
                DM.CreateField("Health", "GeneralPractitionerName");
            }

            if (!DM.ObjectExist(ObjectType.Column, "Health", "GeneralPractitionerHPR"))
            {
                DM.CreateField("Health", "GeneralPractitionerHPR");
            }

            DM.CreateSP("InsertHealth");
            DM.CreateSP("UpdateHealth");
        }

        [OpusDB(2008, OpusAppVer.Opus70, 2008)]
        public void Update2008()
        {
            // Overwrites Name and Description of PermissionEntity row 157 with a fixed literal.
            // Any text that earlier steps stored there for that row is replaced.
            MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Name='Återför journalrader', Description='Återför journalrader' WHERE PermissionEntityID=157");
        }

        #endregion UPDATES


    }
}
