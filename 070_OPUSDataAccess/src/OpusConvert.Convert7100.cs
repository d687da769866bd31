/*
 * Converts instalment data held as twelve date and amount column pairs on each kjoBehAvtale row
 * into separate kjoBehAvtaleTermin rows. It then renames the old columns so they no longer exist
 * under their original names. The single method runs twelve INSERT ... SELECT statements in
 * ascending TerminID order, each built in a fresh StringBuilder. It then runs twenty-four
 * sp_rename calls, all through this.MSSQLDM.ExecuteSQL. The OpusDB attribute tags the method with
 * a name equal to the method's own name and with the number 7100. Every statement is fixed text
 * with no parameters, so the result depends only on what kjoBehAvtale holds when the method runs.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;
    using System;

    internal partial class OpusConvert
    {


        /// <summary>
        /// Moves the twelve fixed instalment column pairs of kjoBehAvtale into kjoBehAvtaleTermin,
        /// one row per instalment that has a date. Example: an agreement with TermDato0 and
        /// TermDato1 set and the rest NULL gets TerminID 1 and 2.
        /// </summary>
        [OpusDB("Convert7100kjoBehAvtale", 7100, OpusAppVer.Opus71, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7100kjoBehAvtale()
        {
            // affectedRows and lsRetErrorMess are passed by ref to every ExecuteSQL call below and are
            // never read here, so an earlier statement's result does not stop the later ones.
            int affectedRows = 0;
            // The method returns void and raises nothing itself, so any message ExecuteSQL puts
            // here stays in this local and is not passed back to the caller.
            string lsRetErrorMess = "";
            // Each statement's pieces end in \n or a space, so keywords on neighbouring pieces
            // never run together into one token when the text is joined.
            System.Text.StringBuilder builder = new System.Text.StringBuilder();
            // TerminID is the source column suffix plus one, so TermDato0/TermHon0 becomes
            // TerminID 1 and TermDato11/TermHon11 becomes TerminID 12.
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            // The four target columns are matched to the SELECT list by position, not by name: ID
            // fills kjoBehAvtale_ID, the literal fills TerminID, the date fills Date and the
            // amount fills Amount. Reordering one list without the other would put values into the
            // wrong columns.
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            // The values are selected without any CAST, so if Date or Amount differ in type from
            // the source columns, SQL Server's implicit conversion applies on insert.
            builder.Append("             [Amount]) \n");
            // ID is the source row's key, so every instalment row points back to the agreement it
            // came from; an agreement with three dated instalments yields three rows sharing this
            // value.
            builder.Append("SELECT ID, \n");
            // The literal is the same for every row this statement inserts, so every agreement's
            // first instalment gets TerminID 1.
            builder.Append("       1, \n");
            builder.Append("       TermDato0, \n");
            builder.Append("       TermHon0 \n");
            // As one INSERT ... SELECT, this copies the first instalment of every qualifying
            // agreement at once; if kjoBehAvtale is empty or no row has TermDato0, it inserts
            // nothing and the next statement still runs.
            builder.Append("FROM   kjoBehAvtale \n");
            // The filter is on the date only; an instalment with a date but a NULL amount is still
            // copied, and one with an amount but no date is dropped.
            builder.Append("WHERE  NOT TermDato0 IS NULL ");
            // Only the SQL text changes between the twelve calls; the other arguments are the same
            // two locals and the constant 0 each time.
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            // A new builder is needed for each statement because Append would otherwise add the
            // next INSERT to the previous text.
            builder = new System.Text.StringBuilder();
            // This and the ten statements after it repeat the first one with only the TerminID
            // literal and the column suffix changed, so a change to the column list or the filter
            // has to be made in all twelve.
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            // TerminIDs are not renumbered: an agreement with only TermDato0 and TermDato3 set
            // gets rows with TerminID 1 and 4, and none with 2 or 3.
            builder.Append("       2, \n");
            builder.Append("       TermDato1, \n");
            builder.Append("       TermHon1 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            // Each filter tests only its own column, so whether this instalment is copied does not
            // depend on whether TermDato0 was set.
            builder.Append("WHERE  NOT TermDato1 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       3, \n");
            builder.Append("       TermDato2, \n");
            builder.Append("       TermHon2 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato2 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       4, \n");
            builder.Append("       TermDato3, \n");
            builder.Append("       TermHon3 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato3 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       5, \n");
            builder.Append("       TermDato4, \n");
            builder.Append("       TermHon4 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato4 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       6, \n");
            builder.Append("       TermDato5, \n");
            builder.Append("       TermHon5 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato5 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            // Statements run in TerminID order, so every agreement's first six instalments are
            // inserted before any seventh instalment, not agreement by agreement.
            builder.Append("       7, \n");
            builder.Append("       TermDato6, \n");
            builder.Append("       TermHon6 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato6 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       8, \n");
            builder.Append("       TermDato7, \n");
            builder.Append("       TermHon7 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato7 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       9, \n");
            builder.Append("       TermDato8, \n");
            builder.Append("       TermHon8 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato8 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       10, \n");
            builder.Append("       TermDato9, \n");
            builder.Append("       TermHon9 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato9 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            // Nothing checks the literal against the column suffix, so a mismatch here would store
            // an instalment under another TerminID without any error.
            builder.Append("       11, \n");
            builder.Append("       TermDato10, \n");
            builder.Append("       TermHon10 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato10 IS NULL ");
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            builder = new System.Text.StringBuilder();
            builder.Append("INSERT INTO [dbo].[kjoBehAvtaleTermin] \n");
            builder.Append("            ([kjoBehAvtale_ID], \n");
            builder.Append("             [TerminID], \n");
            builder.Append("             [Date], \n");
            builder.Append("             [Amount]) \n");
            builder.Append("SELECT ID, \n");
            builder.Append("       12, \n");
            builder.Append("       TermDato11, \n");
            builder.Append("       TermHon11 \n");
            builder.Append("FROM   kjoBehAvtale \n");
            builder.Append("WHERE  NOT TermDato11 IS NULL ");
            // This is the last INSERT; once it returns, every dated instalment from all twelve
            // pairs has been copied, and the renames below cannot change what was copied.
            this.MSSQLDM.ExecuteSQL(builder.ToString(), ref affectedRows, ref lsRetErrorMess, 0);
            // The renames must run after all twelve inserts, because each INSERT reads the columns
            // by their original names. Renaming rather than dropping keeps the old values in
            // OldTermDato and OldTermHon columns.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato0]', 'OldTermDato0', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // sp_rename with the 'COLUMN' type changes only the column name and keeps its data and
            // type, so OldTermDato0 holds the same values that were copied. It fails if a column
            // named OldTermDato0 already exists on the table.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato1]', 'OldTermDato1', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // After these renames, the INSERT text above names TermDato and TermHon columns that
            // no longer exist, so a second run of this method cannot copy the data again.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato2]', 'OldTermDato2', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato3]', 'OldTermDato3', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato4]', 'OldTermDato4', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato5]', 'OldTermDato5', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato6]', 'OldTermDato6', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato7]', 'OldTermDato7', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato8]', 'OldTermDato8', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato9]', 'OldTermDato9', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // The bracketed name must match the existing column exactly, two-digit suffix
            // included, or sp_rename finds no column to rename.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato10]', 'OldTermDato10', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermDato11]', 'OldTermDato11', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // Amount columns are renamed only after all date columns; the order between the two
            // groups does not matter once the copy is done.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon0]', 'OldTermHon0', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // Each amount column is renamed with the same suffix as its date column, so
            // OldTermDatoN and OldTermHonN still form the same pair as before.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon1]', 'OldTermHon1', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon2]', 'OldTermHon2', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon3]', 'OldTermHon3', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon4]', 'OldTermHon4', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon5]', 'OldTermHon5', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon6]', 'OldTermHon6', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon7]', 'OldTermHon7', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon8]', 'OldTermHon8', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon9]', 'OldTermHon9', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon10]', 'OldTermHon10', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
            // After this last rename, kjoBehAvtale has no columns named TermDato0 to TermDato11 or
            // TermHon0 to TermHon11, so any query still using those names would fail to find them.
            this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'kjoBehAvtale.[TermHon11]', 'OldTermHon11', 'COLUMN'", ref affectedRows, ref lsRetErrorMess, 0);
        }
    }
}
