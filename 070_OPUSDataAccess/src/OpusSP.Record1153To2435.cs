/*
 * Builds, as plain strings, the T-SQL CREATE PROCEDURE texts for successive revisions of four
 * stored procedures: InsertRecord and UpdateRecord on the Journal table,
 * SelectPriceListViewByPriceListID on the VIEWPrices view, and SelectTreatmentSchedularPriceList.
 * Each method creates an SP that carries the procedure name and a from/to pair of app version and
 * build number, sets its CommandLine to the script, and returns it. The OpusDB attribute on each
 * method repeats the same name and version pairs. Revisions of one procedure chain so that each
 * one starts at the build where the previous one ends, for example InsertRecord 2041 → 2189 → 2217
 * → 2435. Some methods build the text in the shared _commandLine field and then copy it to the SP;
 * others append straight to CommandLine. Each method that uses the field empties it first, so the
 * methods can be called in any order, but the field keeps the last text built through it.
 */
using System;
using System.Windows.Forms;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute and the constructor below both move InsertRecord from Opus62 build 1586 to
        /// Opus71 build 2041. The method name ends with that final build number, as every method
        /// here does.
        /// </summary>
        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus62, 1586, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2041)]
        public SP InsertRecord2041()
        {
            var retVal = new SP("InsertRecord", OpusAppVer.Opus62, 1586, "", OpusAppVer.Opus71, 2041);

            // Emptying the shared field first keeps text from an earlier method out of this
            // procedure.
            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            _commandLine += "(\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            // A decimal with no precision or scale is decimal(18,0) in SQL Server, so @Hon,
            // @FKHon, @FKHon2 and @AHon keep no fractional digits in this revision.
            // InsertRecord2189 declares them decimal(18,2).
            _commandLine += "@Hon decimal = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null,\n";
            _commandLine += "\n";
            _commandLine += "--svenska fält.......\n";
            // The parameters after the marker comment default to null, except the bit flags
            // @Garanti and @ForhojdErs. Like @Fakturert, these default to 0, so a caller that
            // omits a flag inserts 0 rather than null.
            _commandLine += "@TVR99 bit = null,\n";
            _commandLine += "@FKHon decimal = null,\n";
            _commandLine += "@FKHon2 decimal = null,\n";
            _commandLine += "@Fordeling varchar(2) = null,\n";
            _commandLine += "@Garanti bit = 0,\n";
            _commandLine += "@AID int = null,\n";
            _commandLine += "@ForhojdErs bit = 0,\n";
            _commandLine += "@AHon decimal = null,\n";
            _commandLine += "@CodeX smallint = null,\n";
            _commandLine += "@RefTBID int = null\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT OFF, the caller receives the INSERT's row-count message ahead of the
            // final SELECT's result set.
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // The column list and the VALUES list below pair up by position. Adding a column
            // therefore means putting its parameter at the same place in both lists.
            _commandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            _commandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, RefTBID)\n";
            // Dato is not a parameter. It is filled with getDate(), the server's current date and
            // time when the row is inserted.
            _commandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            _commandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @RefTBID)\n";
            _commandLine += "\n";
            // Returns the new row by matching ID to @@Identity, the last identity value generated
            // on the connection, so the caller gets Dato and ID back without a second query.
            _commandLine += " SELECT * FROM Journal WHERE ID = @@Identity\n";

            // Strings are immutable, so the SP keeps this text even after another method resets
            // _commandLine.
            retVal.CommandLine = _commandLine;

            return (retVal);
        }        

        /// <summary>
        /// Starts at Opus71 build 2041, where InsertRecord2041 ends, and ends at build 2189.
        /// </summary>
        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus71, 2041, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2189)]
        public SP InsertRecord2189()
        {
            // This revision and the two after it append directly to CommandLine, starting from the
            // empty string set in the initializer. They neither read nor change the shared
            // _commandLine field.
            var retVal = new SP("InsertRecord", OpusAppVer.Opus71, 2041, "", OpusAppVer.Opus71, 2189) {CommandLine = "" };
            retVal.CommandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            retVal.CommandLine += "(\n";
            retVal.CommandLine += "@BID int = null,\n";
            retVal.CommandLine += "@RID int = null,\n";
            retVal.CommandLine += "@PID int = null,\n";
            retVal.CommandLine += "@Kode\tsmallint = null,\n";
            retVal.CommandLine += "@Tekst varchar(5000) = null,\n";
            retVal.CommandLine += "@Fakturert bit = 0,\n";
            retVal.CommandLine += "@Status varchar(1) = null,\n";
            // decimal(18,2) keeps two fractional digits, so an @Hon of 1250.75 reaches the INSERT
            // as 1250.75. Under the bare decimal of InsertRecord2041 it would have kept no
            // fractional digits. @FKHon, @FKHon2 and @AHon change the same way, and the rest of
            // the text matches the previous revision.
            retVal.CommandLine += "@Hon decimal(18,2) = null,\n";
            retVal.CommandLine += "@Takst varchar(1) = null,\n";
            retVal.CommandLine += "@UtskTekst varchar(80) = null,\n";
            retVal.CommandLine += "@TakstID varchar(10) = null,\n";
            retVal.CommandLine += "@User_ID int = null,\n";
            retVal.CommandLine += "@InternalCode varchar(6) = null,\n";
            retVal.CommandLine += "@PriceCode varchar(10) = null,\n";
            retVal.CommandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "@Price_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "--svenska fält.......\n";
            retVal.CommandLine += "@TVR99 bit = null,\n";
            retVal.CommandLine += "@FKHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@FKHon2 decimal(18,2) = null,\n";
            retVal.CommandLine += "@Fordeling varchar(2) = null,\n";
            retVal.CommandLine += "@Garanti bit = 0,\n";
            retVal.CommandLine += "@AID int = null,\n";
            retVal.CommandLine += "@ForhojdErs bit = 0,\n";
            retVal.CommandLine += "@AHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@CodeX smallint = null,\n";
            retVal.CommandLine += "@RefTBID int = null\n";
            retVal.CommandLine += "\t\t\t\t\n";
            retVal.CommandLine += ")\n";
            retVal.CommandLine += "AS\n";
            retVal.CommandLine += "SET NOCOUNT OFF\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            retVal.CommandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, RefTBID)\n";
            retVal.CommandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            retVal.CommandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @RefTBID)\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += " SELECT * FROM Journal WHERE ID = @@Identity\n";

            return (retVal);
        }        
        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus71, 2189, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2217)]
        public SP InsertRecord2217()
        {
            var retVal = new SP("InsertRecord", OpusAppVer.Opus71, 2189, "", OpusAppVer.Opus71, 2217) {CommandLine = ""};
            retVal.CommandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            retVal.CommandLine += "(\n";
            retVal.CommandLine += "@BID int = null,\n";
            retVal.CommandLine += "@RID int = null,\n";
            retVal.CommandLine += "@PID int = null,\n";
            retVal.CommandLine += "@Kode\tsmallint = null,\n";
            retVal.CommandLine += "@Tekst varchar(5000) = null,\n";
            retVal.CommandLine += "@Fakturert bit = 0,\n";
            // A varchar(1) parameter keeps only the first character of a longer status, whereas
            // varchar(10) takes up to ten. For example, 'AB' now arrives whole instead of as 'A'.
            retVal.CommandLine += "@Status varchar(10) = null,\n";
            retVal.CommandLine += "@Hon decimal(18,2) = null,\n";
            retVal.CommandLine += "@Takst varchar(1) = null,\n";
            retVal.CommandLine += "@UtskTekst varchar(80) = null,\n";
            retVal.CommandLine += "@TakstID varchar(10) = null,\n";
            retVal.CommandLine += "@User_ID int = null,\n";
            retVal.CommandLine += "@InternalCode varchar(6) = null,\n";
            retVal.CommandLine += "@PriceCode varchar(10) = null,\n";
            retVal.CommandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "@Price_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "--svenska fält.......\n";
            retVal.CommandLine += "@TVR99 bit = null,\n";
            retVal.CommandLine += "@FKHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@FKHon2 decimal(18,2) = null,\n";
            retVal.CommandLine += "@Fordeling varchar(2) = null,\n";
            retVal.CommandLine += "@Garanti bit = 0,\n";
            retVal.CommandLine += "@AID int = null,\n";
            retVal.CommandLine += "@ForhojdErs bit = 0,\n";
            retVal.CommandLine += "@AHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@CodeX smallint = null,\n";
            retVal.CommandLine += "@RefTBID int = null,\n";
            retVal.CommandLine += "\t\t\t\t\n";
            // The parameter list now closes on this line. A further parameter has to go before it,
            // with a comma added after the line before it, as InsertRecord2435 does when it adds
            // @CodeY.
            retVal.CommandLine += "@StudentActor_ID int = null)\n";
            retVal.CommandLine += "AS\n";
            retVal.CommandLine += "SET NOCOUNT OFF\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            // StudentActor_ID comes last in both the column list and the VALUES list, so the two
            // lists stay paired by position.
            retVal.CommandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, RefTBID, StudentActor_ID)\n";
            retVal.CommandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            retVal.CommandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @RefTBID, @StudentActor_ID)\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += " SELECT * FROM Journal WHERE ID = @@Identity\n";

            return (retVal);
        }      

        [OpusDB("InsertRecord", 2460, OpusAppVer.Opus71, 2217, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2435)]
        public SP InsertRecord2435()
        {
            var retVal = new SP("InsertRecord", OpusAppVer.Opus71, 2217, "", OpusAppVer.Opus71, 2435) {CommandLine = ""};
            retVal.CommandLine += "            CREATE PROCEDURE dbo.InsertRecord\n";
            retVal.CommandLine += "(\n";
            retVal.CommandLine += "@BID int = null,\n";
            retVal.CommandLine += "@RID int = null,\n";
            retVal.CommandLine += "@PID int = null,\n";
            retVal.CommandLine += "@Kode\tsmallint = null,\n";
            retVal.CommandLine += "@Tekst varchar(5000) = null,\n";
            retVal.CommandLine += "@Fakturert bit = 0,\n";
            retVal.CommandLine += "@Status varchar(10) = null,\n";
            retVal.CommandLine += "@Hon decimal(18,2) = null,\n";
            retVal.CommandLine += "@Takst varchar(1) = null,\n";
            retVal.CommandLine += "@UtskTekst varchar(80) = null,\n";
            retVal.CommandLine += "@TakstID varchar(10) = null,\n";
            retVal.CommandLine += "@User_ID int = null,\n";
            retVal.CommandLine += "@InternalCode varchar(6) = null,\n";
            retVal.CommandLine += "@PriceCode varchar(10) = null,\n";
            retVal.CommandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "@Price_GUID uniqueidentifier  = null,\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "--svenska fält.......\n";
            retVal.CommandLine += "@TVR99 bit = null,\n";
            retVal.CommandLine += "@FKHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@FKHon2 decimal(18,2) = null,\n";
            retVal.CommandLine += "@Fordeling varchar(2) = null,\n";
            retVal.CommandLine += "@Garanti bit = 0,\n";
            retVal.CommandLine += "@AID int = null,\n";
            retVal.CommandLine += "@ForhojdErs bit = 0,\n";
            retVal.CommandLine += "@AHon decimal(18,2) = null,\n";
            retVal.CommandLine += "@CodeX smallint = null,\n";
            retVal.CommandLine += "@CodeY smallint = null,\n";
            retVal.CommandLine += "@RefTBID int = null,\n";
            retVal.CommandLine += "\t\t\t\t\n";
            retVal.CommandLine += "@StudentActor_ID int = null)\n";
            retVal.CommandLine += "AS\n";
            retVal.CommandLine += "SET NOCOUNT OFF\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += "INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            // CodeY comes directly after CodeX, as the tenth entry on the second line of both the
            // column list and the VALUES list, so every value still lands in its own column.
            retVal.CommandLine += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, CodeY, RefTBID, StudentActor_ID)\n";
            retVal.CommandLine += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            retVal.CommandLine += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @CodeY, @RefTBID, @StudentActor_ID)\n";
            retVal.CommandLine += "\n";
            retVal.CommandLine += " SELECT * FROM Journal WHERE ID = @@Identity\n";

            return (retVal);
        }      
        
        /// <summary>
        /// First UpdateRecord revision, from Opus60 build 0 to build 1153. It sets only the core
        /// Journal columns; the TVR99 to CodeX columns arrive in UpdateRecord2041.
        /// </summary>
        [OpusDB("UpdateRecord", 2461, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1153)]
        public SP UpdateRecord1153()
        {
            var retVal = new SP("UpdateRecord", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1153);

            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.UpdateRecord\n";
            _commandLine += "(\n";
            // @ID has no default, so a call without it fails before the UPDATE runs. It picks the
            // row to change.
            _commandLine += "@ID int,\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            // @Fakturert defaults to 0 while the others default to null. That default decides what
            // the UPDATE below writes when the caller leaves a parameter out.
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            _commandLine += "@Hon decimal = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // The UPDATE assigns every listed column from its parameter, so any parameter left out
            // overwrites the stored value instead of keeping it. For example, passing only @ID and
            // @Tekst sets BID, RID, PID and the rest to null and Fakturert to 0.
            _commandLine += "UPDATE Journal\n";
            _commandLine += "SET BID = @BID, RID = @RID, PID = @PID, Kode = @Kode, Tekst = @Tekst, Fakturert = @Fakturert,\n";
            _commandLine += "Status = @Status, Hon = @Hon, Takst = @Takst, UtskTekst = @UtskTekst, TakstID = @TakstID,\n";
            _commandLine += "[User_ID] = @User_ID, InternalCode = @InternalCode, PriceCode = @PriceCode, PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID\n";
            _commandLine += "WHERE [ID] = @ID\n";
            _commandLine += "\n";
            // If no row has this @ID, nothing changes and this SELECT returns an empty result.
            // Otherwise it returns the row as just written.
            _commandLine += " SELECT * FROM Journal WHERE [ID] = @ID\n";

            retVal.CommandLine = _commandLine;

            return (retVal);
        }        

        /// <summary>
        /// Second UpdateRecord revision, from Opus60 build 1153 to Opus71 build 2041. It adds the
        /// TVR99 to CodeX parameters with the same bare decimal types as InsertRecord2041. It does
        /// not assign RefTBID, so an update leaves that column as it was inserted.
        /// </summary>
        [OpusDB("UpdateRecord", 2461, OpusAppVer.Opus60, 1153, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2041)]
        public SP UpdateRecord2041()
        {
            var retVal = new SP("UpdateRecord", OpusAppVer.Opus60, 1153, "", OpusAppVer.Opus71, 2041);

            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.UpdateRecord\n";
            _commandLine += "(\n";
            _commandLine += "@ID int,\n";
            _commandLine += "@BID int = null,\n";
            _commandLine += "@RID int = null,\n";
            _commandLine += "@PID int = null,\n";
            _commandLine += "@Kode\tsmallint = null,\n";
            _commandLine += "@Tekst varchar(5000) = null,\n";
            _commandLine += "@Fakturert bit = 0,\n";
            _commandLine += "@Status varchar(1) = null,\n";
            _commandLine += "@Hon decimal = null,\n";
            _commandLine += "@Takst varchar(1) = null,\n";
            _commandLine += "@UtskTekst varchar(80) = null,\n";
            _commandLine += "@TakstID varchar(10) = null,\n";
            _commandLine += "@User_ID int = null,\n";
            _commandLine += "@InternalCode varchar(6) = null,\n";
            _commandLine += "@PriceCode varchar(10) = null,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier  = null,\n";
            _commandLine += "@Price_GUID uniqueidentifier  = null,\n";
            _commandLine += "\n";
            _commandLine += "--svenska fält.......\n";
            _commandLine += "@TVR99 bit = null,\n";
            _commandLine += "@FKHon decimal = null,\n";
            _commandLine += "@FKHon2 decimal = null,\n";
            _commandLine += "@Fordeling varchar(2) = null,\n";
            _commandLine += "@Garanti bit = 0,\n";
            _commandLine += "@AID int = null,\n";
            _commandLine += "@ForhojdErs bit = 0,\n";
            _commandLine += "@AHon decimal = null,\n";
            // The same overwrite rule applies to the added parameters: omitting @Garanti or
            // @ForhojdErs sets the stored flag to 0, and omitting any of the others writes null.
            _commandLine += "@CodeX smallint = null\n";
            _commandLine += "\t\t\t\t\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "UPDATE Journal\n";
            _commandLine += "SET BID = @BID, RID = @RID, PID = @PID, Kode = @Kode, Tekst = @Tekst, Fakturert = @Fakturert,\n";
            _commandLine += "Status = @Status, Hon = @Hon, Takst = @Takst, UtskTekst = @UtskTekst, TakstID = @TakstID,\n";
            _commandLine += "[User_ID] = @User_ID, InternalCode = @InternalCode, PriceCode = @PriceCode, PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID,\n";
            _commandLine += "TVR99 = @TVR99, FKHon = @FKHon, FKHon2 = @FKHon2, Fordeling = @Fordeling, Garanti = @Garanti, AID = @AID, ForhojdErs = @ForhojdErs, AHon = @AHon, CodeX = @CodeX\n";
            _commandLine += "WHERE [ID] = @ID\n";
            _commandLine += "\n";
            _commandLine += " SELECT * FROM Journal WHERE [ID] = @ID\n";

            retVal.CommandLine = _commandLine;

            return (retVal);
        }        

        /// <summary>
        /// First revision of this procedure, from Opus60 build 0 to build 1343.
        /// </summary>
        [OpusDB("SelectPriceListViewByPriceListID", 5450, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1343)]
        public SP SelectPriceListViewByPriceListID1343()
        {
            var retVal = new SP("SelectPriceListViewByPriceListID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1343);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[SelectPriceListViewByPriceListID]\n";
            _commandLine += "@PriceGUID uniqueidentifier -- Should be called @PriceListGUID\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            // NOCOUNT ON, unlike in the Journal procedures, means only the result set comes back
            // and no row-count message.
            _commandLine += "SET NOCOUNT ON\n";
            _commandLine += "\n";
            // Returns the Type 1 rows of VIEWPrices for one price list. A GUID that matches no
            // price list gives an empty result, not an error.
            _commandLine += "SELECT \tPriceGUID, TS_Price, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, \n";
            _commandLine += "\tValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], \n";
            _commandLine += "\t[PricelistName], PricesGUID, TS_Prices, PriceListGUID,PriceGUID, \n";
            _commandLine += "\tRate1, Rate2, Rate3, Rate4, isPerHour \n";
            // There is no ORDER BY, so the order of the rows is left to the server.
            _commandLine += "FROM VIEWPrices WHERE PriceListGUID = @PriceGUID AND [Type] = 1;   \n";

            retVal.CommandLine = _commandLine;

            return (retVal);
        }

        /// <summary>
        /// Ends at build 1420. Apart from leading and trailing spaces, it differs from build 1343
        /// only by the added ActivePrice column.
        /// </summary>
        [OpusDB("SelectPriceListViewByPriceListID", 5450, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1420)]
        public SP SelectPriceListViewByPriceListID1420()
        {
            var retVal = new SP("SelectPriceListViewByPriceListID", OpusAppVer.Opus60, 1343, "", OpusAppVer.Opus60, 1420);

            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE [dbo].[SelectPriceListViewByPriceListID]\n";
            _commandLine += "@PriceGUID uniqueidentifier -- Should be called @PriceListGUID\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT ON\n";
            _commandLine += "\n";
            _commandLine += "SELECT \tPriceGUID, TS_Price, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, \n";
            _commandLine += "\tValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], \n";
            _commandLine += "\t[PricelistName], PricesGUID, TS_Prices, PriceListGUID,PriceGUID, \n";
            // ActivePrice becomes the 22nd column, after the 21 columns of the earlier revision,
            // which keep their positions.
            _commandLine += "\tRate1, Rate2, Rate3, Rate4, isPerHour , ActivePrice\n";
            _commandLine += "FROM VIEWPrices WHERE PriceListGUID = @PriceGUID AND [Type] = 1;\n";

            retVal.CommandLine = _commandLine;

            return (retVal);
        }

        /// <summary>
        /// The only revision shown, from Opus60 build 1153 to build 1154. The procedure takes no
        /// parameters and returns several result sets one after another, which the reader has to
        /// take in the order they are produced.
        /// </summary>
        [OpusDB("SelectTreatmentSchedularPriceList", 2380, OpusAppVer.Opus60, 1153, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1154)]
        public SP SelectTreatmentSchedularPriceList1154()
        {
            var retVal = new SP("SelectTreatmentSchedularPriceList", OpusAppVer.Opus60, 1153, "", OpusAppVer.Opus60, 1154);

            _commandLine = "";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.SelectTreatmentSchedularPriceList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPriceList\n";
            _commandLine += "Table    TreatmentCode\n";
            _commandLine += "Table\tTreatment\n";
            _commandLine += "Table\tPrices\n";
            _commandLine += "*/ \n";
            // NOCOUNT ON keeps row-count messages from appearing between the result sets.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // First result set: the price lists with Active = 1 and Type = 1.
            _commandLine += "\tSELECT PriceListGUID, TS_PriceList, Business_ID, Enterprise_ID, [Name], StartDate, Active\n";
            _commandLine += "\tFROM PriceList\n";
            _commandLine += "\tWHERE Active = 1 AND Type = 1\n";
            _commandLine += "\n";
            // Runs SelectTreatmentCodeList inside this procedure, so its output comes between the
            // price lists and the treatment rows.
            _commandLine += "\tExec SelectTreatmentCodeList\n";
            _commandLine += "\n";
            _commandLine += "\tSELECT PriceListGUID, TreatmentGUID, SurfaceIndex, Price_GUID, IsPerHour, Rate1, Rate2, Rate3, Rate4,  TreatmentCode_ID, \n";
            // When Name is the empty string, the first 20 characters of Text take its place. For
            // example, Text 'Crown preparation molar tooth' gives 'Crown preparation mo', and a
            // null Text gives 20 spaces. A null Name does not match WHEN '' and comes back null.
            _commandLine += "\tCASE [Name] WHEN '' THEN SUBSTRING(ISNULL([Text], '                    '), 1, 20) ELSE [Name] END AS [Name], \n";
            _commandLine += "\t[Text], InternalCode, PrintoutText, PriceCode,  ItemCodeGroup_ID\n";
            _commandLine += "\tFROM TreatmentView \n";
            // The LEFT JOIN keeps treatment rows that have no matching ItemCode; for those rows
            // ItemCodeGroup_ID is null.
            _commandLine += "\tLEFT JOIN ItemCode ON ItemCode.ItemcodeID = TreatmentCode_ID \n";
            _commandLine += "\tWHERE UseInSchedular = 1\n";
            // Besides UseInSchedular = 1, a row passes only if its TreatmentCode_ID is one of
            // these five listed values.
            _commandLine += "\tAND TreatmentCode_ID IN (24000, 24100, 25000, 25500, 26200)\n";
            // Only rows with no surface index, or surface index 0, pass. The price list also has
            // to be non-null, active and of Type 1.
            _commandLine += "\tAND (SurfaceIndex IS NULL OR SurfaceIndex = 0)\n";
            _commandLine += "\tAND NOT PriceListGUID IS NULL\n";
            _commandLine += "\tAND PriceListActive = 1 AND Type = 1\n";
            // Rows come grouped by price list, then by treatment within each price list, then by
            // surface index.
            _commandLine += "\tORDER BY PriceListGUID, TreatmentGUID, SurfaceIndex\n";

            retVal.CommandLine = _commandLine;

            return (retVal);
        }
    }
}
