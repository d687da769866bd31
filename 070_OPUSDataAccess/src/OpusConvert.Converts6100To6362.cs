/*
 * Alters column types, creates two SQL functions, drops a list of tables and moves data between
 * columns and tables, each step as a public method tagged with an OpusDB attribute whose second
 * argument equals the number in the method name. The 6100 and 6101 steps send each statement
 * through MSSQLDM.ExecuteSQL and reuse one retval and one meldingerr across all calls. From 6200
 * on, each step opens its own SqlConnection from LoginInfo.ConnectionString and runs its
 * statements inside one transaction. It commits at the end or, on any exception, rolls back and
 * rethrows. Within a step, order matters wherever one statement reads what an earlier one wrote or
 * must first remove a constraint.
 */
using System;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Main;
using System.Data;
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusConvert
    {
        #region 6100 - 6199

        //OPUS51
        [OpusDB("Convert6100_ChangeDataTypesinClassic", 6100, OpusAppVer.Opus51, 100, OPUS.Main.OpusBuild.General)]
        public void Convert6100_ChangeDataTypesinClassic()
        {
            #region T
            // These locals are shared by every ExecuteSQL call below; retval and meldingerr are
            // passed by ref, so each call may overwrite what the previous call left in them.
            string sqlcmd = "";
            int retval = 0;
            string meldingerr = "";
            //Tabell JOURNAL
            sqlcmd = "Alter Table [journal] ALTER COLUMN Takst char(1)" + "\n";
            // Each ALTER COLUMN is sent as its own statement, so the columns are converted one at
            // a time. If a column already holds values longer than its new length, SQL Server
            // refuses that ALTER with a truncation error.
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN Fordeling varchar(2)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN Debitering char(1)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN UtskTekst varchar(80)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN ICD10 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN NCSP varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN TakstID varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [journal] ALTER COLUMN TakstIDRef varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            //Tabell BETALING
            sqlcmd = "Alter Table [Betaling] ALTER COLUMN OCR varchar(25)" + "\n";
            // The type given in each statement is the target type, whatever the column held
            // before; Betaling has only its OCR column changed.
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            //Tabell FKASSEN
            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tNavn varchar(50)" + "\n";
            // The FKASSEN columns come mostly in numbered families, and every member of a family
            // gets the same type, so the families stay alike across their indexes.
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tAdr1 varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tAdr2 varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tPost varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tSted varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN tFSkattText varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pFKLand varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pPersnr varchar(30)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pNavn varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pAdr1 varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pAdr2 varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pPost varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pSted varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd0 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd1 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd2 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd3 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd4 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN All_Mnd5 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN FProvad varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN pRem_Text varchar(50)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            // dKode0 through dKode11 are twelve columns at varchar(5). The dTann, dMinutt and
            // dFylling families below also run from 0 to 11, at varchar(20), varchar(10) and
            // varchar(10).
            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode0 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode1 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode2 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode3 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode4 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode5 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode6 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode7 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode8 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode9 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode10 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dKode11 varchar(5)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann0 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann1 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann2 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann3 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann4 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann5 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann6 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann7 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann8 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann9 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann10 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dTann11 varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt0 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt1 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt2 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt3 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt4 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt5 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt6 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt7 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt8 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt9 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt10 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dMinutt11 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling0 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling1 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling2 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling3 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling4 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling5 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling6 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling7 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling8 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling9 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling10 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN dFylling11 varchar(10)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN BehandlandeTL_HY varchar(100)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN LevNo varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [FKASSEN] ALTER COLUMN ClinicNo varchar(20)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            //Tabell SKOLEKRETSER
            sqlcmd = "Alter Table [Skolekretser] ALTER COLUMN Tekst varchar(40)" + "\n";
            // Like the journal, Betaling and FKASSEN statements, these three Skolekretser changes
            // run outside any try block.
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [Skolekretser] ALTER COLUMN Kommunekode varchar(4)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            sqlcmd = "Alter Table [Skolekretser] ALTER COLUMN Kretskode varchar(8)" + "\n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

            try
            {
                // Only this statement and the Fylke block sit in try with an empty catch. An
                // exception from this ALTER is therefore discarded, and the method goes on to the
                // Fylke block.
                sqlcmd = "Alter Table [AUDIT] ALTER COLUMN [Comment] varchar(256)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);
            }
            catch (Exception)
            {

            }

            //Tabell FYLKE

            try
            {
                // The primary key on Fylkenr is dropped first because SQL Server will not change
                // the type of a column that belongs to a primary key constraint. All statements in
                // this block share one try, so if any call throws, the statements after it in the
                // block are skipped.
                sqlcmd = "ALTER TABLE [dbo].[Fylke] DROP CONSTRAINT [PK_Fylke]";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                // NOT NULL is stated explicitly because the column becomes the primary key again
                // in the next statement, and SQL Server requires primary key columns to be
                // non-nullable.
                sqlcmd = "Alter Table [dbo].[FYLKE] ALTER COLUMN Fylkenr varchar(2) NOT NULL";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                // PK_Fylke is re-created as a clustered key on the converted column; this
                // statement fails if any two rows share a Fylkenr value.
                sqlcmd = "ALTER TABLE [dbo].[Fylke] ADD CONSTRAINT [PK_Fylke] PRIMARY KEY CLUSTERED ([Fylkenr]) ON [PRIMARY]";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                // The remaining Fylke columns are not part of the key and are independent of each
                // other, so their order among themselves does not matter.
                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN Fylkenavn varchar(50)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN Forkortn varchar(5)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN Riksomr varchar(2)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN Aklagardistr varchar(3)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN Kronofogdsreg varchar(2)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN NUTS2 varchar(4)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);

                sqlcmd = "Alter Table [FYLKE] ALTER COLUMN NUTS3 varchar(5)";
                MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr, 0);
            }
            catch (Exception)
            {

            }

            #endregion
        }

        /// <summary>
        /// Creates two functions in dbo, each with its own ExecuteSQL call, because CREATE FUNCTION
        /// must be the only statement in its batch; each CREATE fails if a function of that name
        /// already exists.
        /// </summary>
        [OpusDB("Convert6101_CreateUserFunctions", 6101, OpusAppVer.Opus51, 101, OPUS.Main.OpusBuild.General)]
        public void Convert6101_CreateUserFunctions()
        {
            int retval = 0;
            string meldingerr = "";
            string sqlcmd = "";

            sqlcmd = "";
            // GetNoOfBookingObject counts the lnkBookingNotification rows for the given
            // AppointmentNotificationBatch_ID. COUNT(Booking_ID) skips rows whose Booking_ID is
            // null, and an unknown batch ID returns 0.
            sqlcmd += "CREATE FUNCTION [dbo].[GetNoOfBookingObject] \n";
            sqlcmd += "(@AppointmentNotificationBatchID int) \n";
            sqlcmd += "RETURNS int \n";
            sqlcmd += "AS \n";
            sqlcmd += "BEGIN \n";
            sqlcmd += "Return (SELECT COUNT(Booking_ID) FROM lnkBookingNotification ";
            sqlcmd += "WHERE AppointmentNotificationBatch_ID = @AppointmentNotificationBatchID) ";
            sqlcmd += "END \n";
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr);


            sqlcmd = "";
            // GetArrayList turns a comma-separated list of integers into a one-column table with
            // one row per entry; for '3,17' the loop below inserts 3 and then 17.
            sqlcmd += " CREATE FUNCTION [dbo].[GetArrayList]\n";
            sqlcmd += " ( @Array VARCHAR(1000)) \n";
            sqlcmd += "   RETURNS @IntTable TABLE (IntValue INT) \n";
            sqlcmd += "AS \n";
            sqlcmd += "BEGIN \n";
            sqlcmd += "   -- Declare variables \n";
            sqlcmd += "   DECLARE @separator CHAR(1) \n";
            sqlcmd += "   DECLARE @separator_position INT \n";
            sqlcmd += "   DECLARE @array_value VARCHAR(1000) \n";
            sqlcmd += "\n";
            sqlcmd += "   -- Specify separator token \n";
            sqlcmd += "   SET @separator = ',' \n";
            sqlcmd += "\n";
            sqlcmd += "   -- Make sure we get the last value too... \n";
            // Appending a comma gives the last entry a terminator as well, so the loop handles
            // every entry the same way: '3,17' becomes '3,17,'.
            sqlcmd += "   SET @array = @array + ',' \n";
            sqlcmd += "\n";
            sqlcmd += "   -- Loop and get values \n";
            // The loop runs while a comma remains; PATINDEX returns the 1-based position of the
            // first comma, or 0 once none is left.
            sqlcmd += "   WHILE(PATINDEX('%,%' , @array) <> 0) \n";
            sqlcmd += "   BEGIN \n";
            sqlcmd += "      SELECT @separator_position = PATINDEX('%,%' , @array) \n";
            // LEFT takes the characters before that comma: for '3,17,' the position is 2 and the
            // value is '3'.
            sqlcmd += "      SELECT @array_value = left(@array, @separator_position - 1) \n";
            sqlcmd += "\n";
            // Each entry is cast to INT, so an entry holding non-numeric text raises a conversion
            // error. An empty entry, such as one from an empty input string or two adjacent
            // commas, casts to 0.
            sqlcmd += "      INSERT @IntTable VALUES (CAST(@array_value AS INT)) \n";
            // STUFF removes the entry and its comma from the front: '3,17,' becomes '17,', then an
            // empty string, at which point PATINDEX returns 0 and the loop ends.
            sqlcmd += "      SELECT @array = STUFF(@array, 1, @separator_position, '') \n";
            sqlcmd += "   END \n";
            sqlcmd += "   RETURN \n";
            sqlcmd += "END \n";
            // The second function goes in a separate call for the same one-batch-per-CREATE reason
            // as the first.
            MSSQLDM.ExecuteSQL(sqlcmd, ref retval, ref meldingerr);

        }


        #endregion

        #region 6200 - 

        /// <summary>
        /// Drops a fixed list of tables, each only if it exists, all inside one transaction, so
        /// either every drop takes effect or none does.
        /// </summary>
        [OpusDB("Convert6200", 6200, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6200_CleanUp()
        {
            SqlTransaction trans;

            // The step uses its own connection rather than MSSQLDM, so the transaction below
            // covers only commands sent on this connection.
            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            // Every command on this connection must carry trans, because SqlClient rejects a
            // command on a connection with a pending local transaction unless the command is
            // enlisted in it.
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                string sqlcmd = "";
                // One SqlCommand, bound to the connection and transaction, is reused for every
                // statement; only CommandText changes, and the empty text given here is replaced
                // before the first ExecuteNonQuery.
                SqlCommand cmd = new SqlCommand(sqlcmd, sqlMasterConnection, trans);
                // A CommandTimeout of 0 removes the client-side time limit, so a long-running
                // statement is not cut off by ADO.NET.
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;

                // OBJECT_ID with type N'U' is non-null only for a user table of that name, so each
                // DROP is skipped when the table is absent and the step also runs on databases
                // that never had it.
                sqlcmd = "IF OBJECT_ID(N'WAITINGLIST', N'U') IS NOT NULL Drop TABLE WAITINGLIST";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "IF OBJECT_ID(N'PASIENTTABLEOLD', N'U') IS NOT NULL Drop TABLE PASIENTTABLEOLD";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "IF OBJECT_ID(N'WORKERTABLEOLD', N'U') IS NOT NULL Drop TABLE WORKERTABLEOLD";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'COMPANYTABLEOLD', N'U') IS NOT NULL Drop TABLE COMPANYTABLEOLD";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'TIMEAVTALE', N'U') IS NOT NULL Drop TABLE TIMEAVTALE";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'LOGINS', N'U') IS NOT NULL Drop TABLE LOGINS";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'NesteRecall', N'U') IS NOT NULL Drop TABLE NesteRecall";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'JRPREDEF', N'U') IS NOT NULL Drop TABLE JRPREDEF";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "IF OBJECT_ID(N'PasGrupper', N'U') IS NOT NULL Drop TABLE PasGrupper";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "IF OBJECT_ID(N'lnkPasGrupper', N'U') IS NOT NULL Drop TABLE lnkPasGrupper";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'Helse', N'U') IS NOT NULL Drop TABLE Helse";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'MedPreDef', N'U') IS NOT NULL Drop TABLE MedPreDef";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'Scheme', N'U') IS NOT NULL Drop TABLE Scheme";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "IF OBJECT_ID(N'Timer', N'U') IS NOT NULL Drop TABLE Timer";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'TimerK', N'U') IS NOT NULL Drop TABLE TimerK";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'MerkDag', N'U') IS NOT NULL Drop TABLE MerkDag";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'NOTakster', N'U') IS NOT NULL Drop TABLE NOTakster";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();
                sqlcmd = "IF OBJECT_ID(N'DKInsurance', N'U') IS NOT NULL Drop TABLE DKInsurance";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();


                // Commit is reached only after every drop has succeeded.
                trans.Commit();
            }
            catch (Exception e)
            {
                // A failing statement rolls back all drops already made in this transaction, and
                // the exception is then rethrown to whoever ran the step.
                trans.Rollback();
                throw e;
            }
        }


        /// <summary>
        /// Fills in missing OriginalBookingID values, then copies ghost bookings of types 2 and 3
        /// into BookingHistory, all inside one transaction.
        /// </summary>
        [OpusDB("Convert6300", 6300, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6300_ChangeBookingHistory()
        {
            SqlTransaction trans;

            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                string sqlcmd = "";
                SqlCommand cmd = new SqlCommand(sqlcmd, sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;

                // Bookings without an OriginalBookingID become their own origin; bookings that
                // already have one are left unchanged. This must run before the INSERT, whose
                // subquery reads OriginalBookingID and would otherwise copy null for those
                // bookings.
                sqlcmd = "Update BookingObject Set OriginalBookingID = BookingID Where OriginalBookingID is Null";
                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                sqlcmd = "INSERT INTO [BookingHistory]([OriginalBooking_ID], [NewBooking_ID], [OldBooking_ID], [User_ID], [Date], [OnPatientsDemand], [Type])\n";
                sqlcmd += "Select \n";
                // The origin is looked up through the BookingObject whose BookingID equals the
                // ghost's OriginalBooking_ID. For example, a ghost pointing at booking 10, whose
                // OriginalBookingID is 4, produces a history row with OriginalBooking_ID 4 and
                // OldBooking_ID 10.
                sqlcmd += "(Select OriginalBookingID from BookingObject where BookingID = OriginalBooking_ID) as OriginalBookingID          \n";
                // NewBooking_ID stays null and OnPatientsDemand is 0. User and date come from
                // RegByUser_ID and RegDate, and Type is GhostType + 1, so ghost type 2 becomes
                // history type 3 and ghost type 3 becomes 4.
                sqlcmd += ",null,OriginalBooking_ID,RegByUser_ID,RegDate,0,GhostType + 1\n";
                sqlcmd += "From GhostBooking WHERE GhostType in (2,3)\n";
                // The EXISTS filter leaves out ghost rows whose OriginalBooking_ID matches no
                // BookingObject; the subquery would otherwise give those rows a null
                // OriginalBooking_ID.
                sqlcmd += "AND EXISTS (Select OriginalBookingID from BookingObject where BookingID = OriginalBooking_ID)";

                cmd.CommandText = sqlcmd;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Fills CustomerActor.RespBusiness_ID from the business linked to the responsible
        /// employee, in one statement inside one transaction.
        /// </summary>
        [OpusDB("Convert6310SetRespBusinessForPatient", 6310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6310SetRespBusinessForPatient()
        {
            SqlTransaction trans;
            StringBuilder sqlcmd = new StringBuilder();

            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {

                // The join supplies the Business_ID linked to the row's RespEmployee_ID, and only
                // rows whose RespBusiness_ID is still null are updated, so values already set are
                // kept.
                sqlcmd.Append("UPDATE CustomerActor SET RespBusiness_ID = lnkEmployeeBusiness.Business_ID ");
                sqlcmd.Append("FROM CustomerActor LEFT OUTER JOIN ");
                sqlcmd.Append("lnkEmployeeBusiness ON CustomerActor.RespEmployee_ID = lnkEmployeeBusiness.Employee_ID ");
                sqlcmd.Append("WHERE (dbo.CustomerActor.RespBusiness_ID IS NULL)  AND ");
                // The count limits the update to employees linked to exactly one business, so the
                // join yields a single candidate. No link, several links or a null RespEmployee_ID
                // leaves RespBusiness_ID null. Example: an employee linked only to business 3
                // gives 3, while one linked to 3 and 5 changes nothing.
                sqlcmd.Append("((SELECT COUNT(Employee_ID) FROM lnkEmployeeBusiness WHERE Employee_ID = RespEmployee_ID) = 1) ");

                SqlCommand cmd = new SqlCommand(sqlcmd.ToString(), sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Creates EmailSetting rows from the email fields held on BusinessActor, in one statement
        /// inside one transaction.
        /// </summary>
        [OpusDB("Convert6350_BusinessActorToEmailSetting", 6350, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6350BusinessActorToEmailSetting()
        {
            SqlTransaction trans;
            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                // Inserts one row with a new newid() GUID for each BusinessActor that has
                // EmailSender or EmailSMTPSender set, and takes Business_ID from ActorID. A
                // missing sender field becomes an empty string, UseVerification is 0, SMTPUsername
                // is empty and SMTPPassword is null. Rows already in EmailSetting are not
                // consulted, so each run inserts a new set.
                SqlCommand cmd = new SqlCommand("INSERT INTO [EmailSetting] ([EmailSettingGUID], [Business_ID], [Sendername], [SMTPServer], [UseVerification], [SMTPUsername], [SMTPPassword]) \n" +
                                                "SELECT newid(), [ActorID], ISNULL([EmailSender], ''), ISNULL([EmailSMTPSender], ''), 0, '', null FROM BusinessActor WHERE not EmailSender is null OR not EmailSMTPSender is null ",
                                                sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Moves RefHon into TechnicanAmount for journal rows with Kode 25500 or 27500, in one
        /// transaction.
        /// </summary>
        [OpusDB("Convert6360_RefHonToTechnicianAmount", 6360, OpusAppVer.Opus60, 1383, OPUS.Main.OpusBuild.General)]
        public void Convert6360_RefHonToTechnicianAmount()
        {
            SqlTransaction trans;
            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                // This copy has no null check, so an existing TechnicanAmount is overwritten, and
                // it is set to null wherever RefHon is null.
                SqlCommand cmd = new SqlCommand("Update Journal set TechnicanAmount = RefHon WHERE Kode in (25500, 27500)",
                                                sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                // RefHon is cleared only after the copy, since swapping the two statements would
                // copy nulls. Both run in one transaction, so a failure in the second also undoes
                // the first.
                cmd = new SqlCommand("Update journal set RefHon = NULL WHERE Kode in (25500, 27500)",
                                      sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                // Commit is reached only when both updates have succeeded.
                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// This step runs the statements of 6360 under a later build number, copying only non-null RefHon.
        /// </summary>
        [OpusDB("Convert6361_RefHonToTechnicianAmount", 6361, OpusAppVer.Opus60, 1384, OPUS.Main.OpusBuild.General)]
        public void Convert6361_RefHonToTechnicianAmount()
        {
            SqlTransaction trans;
            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                // Rows whose RefHon is null keep their current TechnicanAmount here. If 6360 has
                // already committed and no row with these codes has received a RefHon since, this
                // statement matches no rows.
                SqlCommand cmd = new SqlCommand("Update Journal set TechnicanAmount = RefHon WHERE NOT RefHon is null AND Kode in (25500, 27500)",
                                                sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                // The clearing is the same as in 6360 and runs after the copy in the same
                // transaction.
                cmd = new SqlCommand("Update journal set RefHon = NULL WHERE Kode in (25500, 27500)",
                                      sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Applies the same move to 27 other Kode values, which do not include 25500 or 27500.
        /// </summary>
        [OpusDB("Convert6362_RefHonToTechnicianAmount", 6362, OpusAppVer.Opus60, 1384, OPUS.Main.OpusBuild.General)]
        public void Convert6362_RefHonToTechnicianAmount()
        {
            SqlTransaction trans;
            SqlConnection sqlMasterConnection = new SqlConnection(LoginInfo.ConnectionString);
            sqlMasterConnection.Open();
            trans = sqlMasterConnection.BeginTransaction();
            try
            {
                // Adding TechnicanAmount is null means an amount already present is never
                // replaced; a row changes only if it has no amount and has a RefHon. Example: a
                // null amount with RefHon 300 becomes 300, while an amount of 200 with RefHon 300
                // stays 200.
                SqlCommand cmd = new SqlCommand("Update Journal set TechnicanAmount = RefHon WHERE TechnicanAmount is null AND NOT RefHon is null and Kode in (24000,25000,24300,24200,29600,29700,29800,25100,29850,26000,26100,24500,26300,26600,26400,26500,26200,28200,29400,27000,24400,29200,29000,28000,28100,24100,25200)",
                                                sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                // This clearing has no condition on TechnicanAmount, so in the second example
                // RefHon 300 still becomes null while TechnicanAmount stays 200. The code list
                // here must match the one in the copy; otherwise some rows would lose RefHon
                // without being copied, or be copied but keep RefHon.
                cmd = new SqlCommand("Update journal set RefHon = NULL WHERE Kode in (24000,25000,24300,24200,29600,29700,29800,25100,29850,26000,26100,24500,26300,26600,26400,26500,26200,28200,29400,27000,24400,29200,29000,28000,28100,24100,25200)",
                                      sqlMasterConnection, trans);
                cmd.CommandTimeout = 0;
                cmd.CommandType = CommandType.Text;
                cmd.ExecuteNonQuery();

                // Commit happens only after both updates succeed, so the copy and the clearing
                // always take effect together.
                trans.Commit();
            }
            catch (Exception e)
            {
                trans.Rollback();
                throw e;
            }
        }

        #endregion
    }
}
