/*
 * Builds the CREATE FUNCTION text for a set of SQL Server scalar and table-valued functions, and
 * picks which of them apply to the connected database. Each public factory method carries an
 * OpusDBAttribute and returns a Function whose CommandLine holds the script. AddFunction and
 * AddFunctions find those methods by reflection and compare each attribute's build, version and
 * expiry with values read from the DB instance. They then invoke the methods that match. When no
 * DB is set, the version and build properties fall back to fixed defaults. The
 * string-concatenation builders share the _commandLine field, and the static SkipEncryption flag
 * decides whether five of the scripts emit WITH ENCRYPTION.
 */
using System;
using System.Text;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Holds one factory method per database function. For the reflection in AddFunction and
    /// AddFunctions to find and call a factory, it must be public and take no parameters, because
    /// it is invoked with a null argument list. It must also return a Function, because the result
    /// is cast to one.
    /// </summary>
    internal class OpusFunction
    {
        /// <summary>
        /// Static, so one value is shared by all instances. It is false by default, which makes
        /// GetNameFromKode, GetTypeOfPayment, GetSurfaceString, EncryptString and DecryptString add
        /// WITH ENCRYPTION. It must be set before a factory runs, since the text is fixed at build
        /// time.
        /// </summary>
        internal static bool SkipEncryption;

        #region Instance Variables

        /// <summary>
        /// Source of the application version, database version and build used for selection. It may
        /// be null, and the properties below then return defaults.
        /// </summary>
        private DB _db;

        #endregion


        #region Properties

        /// <summary>
        /// The Current* properties read this on every access. Assigning a different DB therefore
        /// changes what the next AddFunction or AddFunctions call selects.
        /// </summary>
        public DB DB
        {
            get { return this._db; }
            set { this._db = value; }
        }

        /// <summary>
        /// With no DB this reports Opus60. Combined with a database version of 0, only attributes
        /// below Opus60, or at Opus60 with DBVer 0, pass the version check.
        /// </summary>
        internal DataAccess.OpusAppVer CurrentAppVer
        {
            get
            {
                if (_db != null)
                    return _db.CurrentAppVer;
                return OpusAppVer.Opus60;
            }
        }

        /// <summary>
        /// Returns 0 without a DB. At the current application version, that admits only attributes
        /// whose DBVer is 0 or less.
        /// </summary>
        internal short CurrentDBVer
        {
            get
            {
                if (_db != null)
                    return _db.CurrentDBVer;
                return 0;
            }
        }

        /// <summary>
        /// Returns None without a DB. AddFunctions has an explicit branch that accepts every
        /// attribute in that case; AddFunction has no such branch and relies only on its bitwise
        /// test.
        /// </summary>
        internal OPUS.Main.OpusBuild CurrentBuild
        {
            get
            {
                if (_db != null)
                    return _db.CurrentBuild;
                return OPUS.Main.OpusBuild.None;
            }
        }

        #endregion

        /// <summary>
        /// Scratch buffer for the builders that concatenate strings. Each one resets it to ""
        /// before appending, so after a call it holds only the most recent script. The
        /// StringBuilder-based builders never touch it.
        /// </summary>
        private string _commandLine = "";

        /// <summary>
        /// Leaves _db null, so the default versions and build apply until DB is assigned.
        /// </summary>
        internal OpusFunction()
        {
        }

        internal OpusFunction(DB db)
        {
            this._db = db;
        }

        #region Functions

        /// <summary>
        /// Scans every public method and each OpusDBAttribute on it. A method is invoked when four
        /// checks pass: the name matches, the build flags overlap, the version has been reached and
        /// the entry has not expired. If several attributes qualify, the last invocation overwrites
        /// f. If none qualify, the empty Function created here is returned, never null. Unlike
        /// AddFunctions, it does not exclude System table types and does not set OrderNum.
        /// </summary>
        internal Function AddFunction(string name)
        {
            Function f = new Function();

            // GetMethods without binding flags returns only public methods, so this internal
            // method is not scanned. A factory that is made non-public would be skipped without
            // any error.
            foreach (System.Reflection.MethodInfo mi in GetType().GetMethods())
                foreach (System.Attribute attr in System.Attribute.GetCustomAttributes(mi))
                    if (attr.GetType() == typeof(OpusDBAttribute))
                    {
                        OpusDBAttribute opusDBAttr = (OpusDBAttribute) attr;
                        // The string == is an ordinal, case-sensitive comparison. The bitwise test
                        // passes when the attribute and the current build share at least one flag.
                        if (opusDBAttr.Name == name &&
                            (opusDBAttr.OpusBuild & CurrentBuild) > 0)
                        {
                            // Version gate: the function was introduced at an earlier application
                            // version, or at the same one with a DBVer no higher than the current
                            // one. For example, SetTime's attribute carries Opus71 and 2004, so at
                            // Opus71 with DB version 2003 it is skipped, and at 2004 it is
                            // included.
                            if (opusDBAttr.AppVer < CurrentAppVer ||
                                (opusDBAttr.AppVer == CurrentAppVer && opusDBAttr.DBVer <= CurrentDBVer))
                            {
                                // Expiry gate. ExpAppVer None means the function never expires. A
                                // later expiry application version keeps it. At the same
                                // application version it is kept only while the current DB version
                                // is below ExpDBVer. With ExpDBVer 2100 and current DBVer 2100, it
                                // is excluded.
                                if (opusDBAttr.ExpAppVer == DataAccess.OpusAppVer.None)
                                    f = (Function) mi.Invoke(this, null);
                                else if (opusDBAttr.ExpAppVer > CurrentAppVer)
                                    f = (Function) mi.Invoke(this, null);
                                else if (opusDBAttr.ExpAppVer == CurrentAppVer && opusDBAttr.ExpDBVer > CurrentDBVer)
                                    f = (Function) mi.Invoke(this, null);
                            }
                        }
                    }

            return f;
        }

        #endregion


        #region Public Methods

        /// <summary>
        /// Same selection as AddFunction, with two differences: every qualifying method is
        /// collected instead of only the last one, and System table types are dropped. A method
        /// with two qualifying attributes would be invoked and added twice. Reflection returns
        /// methods in no guaranteed order, so the OrderNum copied from each attribute is what tells
        /// the entries apart in sequence.
        /// </summary>
        internal Functions AddFunctions()
        {
            Functions fs = new Functions();
            // Only a placeholder. It is reassigned before every Add, so this initial instance is
            // never added.
            Function f = new Function();

            foreach (System.Reflection.MethodInfo mi in GetType().GetMethods())
                foreach (System.Attribute attr in System.Attribute.GetCustomAttributes(mi))
                    if (attr.GetType() == typeof(OpusDBAttribute))
                    {
                        OpusDBAttribute opusDBAttr = (OpusDBAttribute) attr;

                        // Attributes marked as System table types are left out here. AddFunction
                        // can still return them by name.
                        if (opusDBAttr.TableType != OpusTableType.System)
                        {
                            // A None current build accepts every attribute. Otherwise at least one
                            // build flag must be shared with the attribute.
                            if ((opusDBAttr.OpusBuild & CurrentBuild) != OPUS.Main.OpusBuild.None ||
                                CurrentBuild == OPUS.Main.OpusBuild.None)
                                if (opusDBAttr.AppVer < CurrentAppVer ||
                                    (opusDBAttr.AppVer == CurrentAppVer && opusDBAttr.DBVer <= CurrentDBVer))
                                {
                                    // The three branches below do the same work and differ only in
                                    // the expiry condition that admits them. Each shown factory
                                    // creates a new Function, so every Add receives a distinct
                                    // instance.
                                    if (opusDBAttr.ExpAppVer == DataAccess.OpusAppVer.None)
                                    {
                                        f = (Function) mi.Invoke(this, null);
                                        // Copied from the attribute after invocation, because the
                                        // factories build their Function without an order number.
                                        f.OrderNum = opusDBAttr.OrderNum;
                                        fs.Add(f);
                                    }
                                    else if (opusDBAttr.ExpAppVer > CurrentAppVer)
                                    {
                                        f = (Function) mi.Invoke(this, null);
                                        f.OrderNum = opusDBAttr.OrderNum;
                                        fs.Add(f);
                                    }

                                    else if (opusDBAttr.ExpAppVer == CurrentAppVer && opusDBAttr.ExpDBVer > CurrentDBVer)
                                    {
                                        f = (Function) mi.Invoke(this, null);
                                        f.OrderNum = opusDBAttr.OrderNum;
                                        fs.Add(f);
                                    }
                                }
                        }
                    }

            // An empty collection, not null, when no attribute qualifies.
            return fs;
        }

        #endregion

        #region General functions

        /// <summary>
        /// Scalar function that counts the lnkBookingNotification rows belonging to one
        /// notification batch. COUNT(Booking_ID) ignores rows where Booking_ID is NULL, and a batch
        /// with no rows yields 0.
        /// </summary>
        [OpusDB("GetNoOfBookingObject", 10, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public Function GetNoOfBookingObject()
        {
            Function f = new Function("GetNoOfBookingObject", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE FUNCTION [dbo].[GetNoOfBookingObject] \n";
            _commandLine += "(@AppointmentNotificationBatchID int) \n";
            _commandLine += "RETURNS int \n";
            _commandLine += "AS \n";
            _commandLine += "BEGIN \n";
            _commandLine += "Return (SELECT COUNT(Booking_ID) FROM lnkBookingNotification ";
            _commandLine += "WHERE AppointmentNotificationBatch_ID = @AppointmentNotificationBatchID) ";
            _commandLine += "END \n";
            f.CommandLine = _commandLine;
            return f;
        }

        /// <summary>
        /// Table-valued function that splits a comma-separated VARCHAR(1000) into a one-column
        /// table of integers, one row per item, in input order.
        /// </summary>
        [OpusDB("GetArrayList", 20, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public Function GetArrayList()
        {
            Function f = new Function("GetArrayList", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += " CREATE FUNCTION [dbo].[GetArrayList]\n";
            _commandLine += " ( @Array VARCHAR(1000)) \n";
            _commandLine += "   RETURNS @IntTable TABLE (IntValue INT) \n";
            _commandLine += "AS \n";
            _commandLine += "BEGIN \n";
            _commandLine += "   -- Declare variables \n";
            _commandLine += "   DECLARE @separator CHAR(1) \n";
            _commandLine += "   DECLARE @separator_position INT \n";
            _commandLine += "   DECLARE @array_value VARCHAR(1000) \n";
            _commandLine += "\n";
            _commandLine += "   -- Specify separator token \n";
            _commandLine += "   SET @separator = ',' \n";
            _commandLine += "\n";
            _commandLine += "   -- Make sure we get the last value too... \n";
            // The trailing comma lets the loop treat the last item like every other. For example,
            // '3,15' becomes '3,15,': 3 is inserted and the text becomes '15,', then 15 is
            // inserted and the text becomes empty, which ends the loop.
            _commandLine += "   SET @array = @array + ',' \n";
            _commandLine += "\n";
            _commandLine += "   -- Loop and get values \n";
            _commandLine += "   WHILE(PATINDEX('%,%' , @array) <> 0) \n";
            _commandLine += "   BEGIN \n";
            _commandLine += "      SELECT @separator_position = PATINDEX('%,%' , @array) \n";
            _commandLine += "      SELECT @array_value = left(@array, @separator_position - 1) \n";
            _commandLine += "\n";
            // Each piece is cast to INT. An empty piece, from an empty input or ',,', becomes 0. A
            // non-numeric piece raises a conversion error for the whole call.
            _commandLine += "      INSERT @IntTable VALUES (CAST(@array_value AS INT)) \n";
            // STUFF removes everything up to and including the separator just found, so the next
            // PATINDEX finds the following comma.
            _commandLine += "      SELECT @array = STUFF(@array, 1, @separator_position, '') \n";
            _commandLine += "   END \n";
            _commandLine += "   RETURN \n";
            _commandLine += "END \n";
            f.CommandLine = _commandLine;
            return f;
        }

        /// <summary>
        /// Scalar function that maps a numeric code to a fixed label through a simple CASE. A code
        /// with no WHEN falls to the ELSE and returns the code itself as text, so 1234 returns
        /// '1234'. A NULL code matches no WHEN and returns NULL. Some labels are shared by two
        /// codes, such as 24400 and 24401.
        /// </summary>
        [OpusDB("GetNameFromKode", 30, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public Function GetNameFromKode()
        {
            Function f = new Function("GetNameFromKode", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += " CREATE FUNCTION [dbo].[GetNameFromKode]\n";
            _commandLine += "(@KODE int)\n";
            _commandLine += "RETURNS varchar(100) \n";
            if (!SkipEncryption)
                _commandLine += "WITH ENCRYPTION ";
            _commandLine += "AS \n";
            _commandLine += "BEGIN \n";
            _commandLine += "Declare @KodeName  varchar(100)\n";
            _commandLine += "Set  @KodeName =(Select Case @KODE\n";
            _commandLine += "	WHEN -2000 THEN 'Inbetalning - Kontant Makulerad'\n";
            _commandLine += "	WHEN -2100 THEN 'Inbetalning - Kort Makulerad'\n";
            _commandLine += "	WHEN 2000 THEN 'Inbetalning - Kontant'\n";
            _commandLine += "	WHEN 2100 THEN 'Inbetalning - Kort'\n";
            _commandLine += "	WHEN 2200 THEN 'Inbetalning - Bank'\n";
            _commandLine += "	WHEN 2300 THEN 'Inbetalning - Plusgiro'\n";
            _commandLine += "	WHEN 2400 THEN 'Avskrivning'\n";
            _commandLine += "	WHEN 2500 THEN 'Faktura avgifter'\n";
            _commandLine += "	WHEN 2600 THEN 'Avrundning'\n";
            _commandLine += "	WHEN 3100 THEN 'Avgift - Uteblivande'\n";
            _commandLine += "	WHEN 3200 THEN 'Påminnelseavgift'\n";
            _commandLine += "	WHEN 3300 THEN 'Administrationsavgift'\n";
            _commandLine += "	WHEN 7500 THEN 'Moms - låg'\n";
            _commandLine += "	WHEN 7501 THEN 'Moms - Hög'\n";
            _commandLine += "	WHEN 10000 THEN 'Karies'\n";
            _commandLine += "	WHEN 10100 THEN	'Permanent'\n";
            _commandLine += "	WHEN 10200 THEN	'Primärtand'\n";
            _commandLine += "	WHEN 10300 THEN 'Saknad tand'\n";
            _commandLine += "	WHEN 21000 THEN 'Text'\n";
            _commandLine += "	WHEN 22000 THEN 'Faktura'\n";
            _commandLine += "	WHEN 24000 THEN 'US'\n";
            _commandLine += "	WHEN 24001 THEN 'Akut US'\n";
            _commandLine += "	WHEN 24100 THEN 'Diverse'\n";
            _commandLine += "	WHEN 24200 THEN 'Anestesi'\n";
            _commandLine += "	WHEN 24300 THEN 'Hygien'\n";
            _commandLine += "	WHEN 24400 THEN 'Trauma'\n";
            _commandLine += "	WHEN 24401 THEN 'Trauma'\n";
            _commandLine += "	WHEN 24500 THEN 'Fasad'\n";
            _commandLine += "	WHEN 25000 THEN 'Profylax'\n";
            _commandLine += "	WHEN 25100 THEN 'Fissur'\n";
            _commandLine += "	WHEN 25200 THEN 'Försäljning'\n";
            _commandLine += "	WHEN 25500 THEN 'Röntgen'\n";
            _commandLine += "	WHEN 26000 THEN 'Guld'\n";
            _commandLine += "	WHEN 26100 THEN 'Porselin'\n";
            _commandLine += "	WHEN 26200 THEN 'Protes'\n";
            _commandLine += "	WHEN 26300 THEN 'Krona'\n";
            _commandLine += "	WHEN 26400 THEN 'Bropelare'\n";
            _commandLine += "	WHEN 26500 THEN 'Broledd'\n";
            _commandLine += "	WHEN 26600 THEN 'Temp krona'\n";
            _commandLine += "	WHEN 27000 THEN 'Parod'\n";
            _commandLine += "	WHEN 27500 THEN 'Tekniker'\n";
            _commandLine += "	WHEN 28000 THEN 'Extraktion'\n";
            _commandLine += "	WHEN 28100 THEN 'Kirurgi'\n";
            _commandLine += "	WHEN 28200 THEN 'Implantat'\n";
            _commandLine += "	WHEN 29000 THEN 'Oral med'\n";
            _commandLine += "	WHEN 29200 THEN 'Kjort'\n";
            _commandLine += "	WHEN 29400 THEN 'ENDO'\n";
            _commandLine += "	WHEN 29401 THEN 'ENDO'\n";
            _commandLine += "	WHEN 29600 THEN 'Amalgam'\n";
            _commandLine += "	WHEN 29700 THEN 'Komposit'\n";
            _commandLine += "	WHEN 29800 THEN 'Glasjonomer'\n";
            _commandLine += "	WHEN 29850 THEN 'Temp fyllning'\n";
            _commandLine += "	WHEN 32001 THEN 'Ersättningsbegäran'\n";
            _commandLine += "	ELSE cast(@KODE as varchar(100))\n";
            _commandLine += "END)\n";
            _commandLine += "Return @KodeName\n";
            _commandLine += "END\n";
            f.CommandLine = _commandLine;
            return f;
        }

        [OpusDB("GetTypeOfPayment", 32, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public Function GetTypeOfPayment()
        {
            Function f = new Function("GetTypeOfPayment", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += " CREATE FUNCTION [dbo].[GetTypeOfPayment]\n";
            _commandLine += "(@KODE int,\n";
            _commandLine += "@CodeY int)\n";
            _commandLine += "RETURNS varchar(100) \n";
            if (!SkipEncryption)
                _commandLine += "WITH ENCRYPTION ";
            _commandLine += "AS  \n";
            _commandLine += "BEGIN \n";
            _commandLine += "Declare @KodeName  varchar(100)\n";
            // Cash and card codes, positive or negative, accept @CodeY 0 to 3. Any other @CodeY
            // returns @KODE as text, not @CodeY.
            _commandLine += "if @KODE = 2000 or @KODE = 2100 or @KODE = -2000 or @KODE = -2100\n";
            _commandLine += "BEGIN\n";
            _commandLine += "Set  @KodeName =(Select Case @CodeY\n";
            _commandLine += "	WHEN 0 THEN 'Normal'\n";
            _commandLine += "	WHEN 1 THEN 'Mot faktura'\n";
            _commandLine += "	WHEN 2 THEN 'Förskott'\n";
            _commandLine += "	WHEN 3 THEN 'Förskott delbetalning' \n";
            _commandLine += "	ELSE cast(@KODE as varchar(100))\n";
            _commandLine += "END)\n";
            _commandLine += "END\n";
            // Codes 2200 and 2300 accept only @CodeY 0 or 1. For a @KODE in neither group,
            // @KodeName is never assigned, so the function returns NULL.
            _commandLine += "if @KODE = 2200 or @KODE = 2300\n";
            _commandLine += "BEGIN\n";
            _commandLine += "Set  @KodeName =(Select Case @CodeY\n";
            _commandLine += "	WHEN 0 THEN 'Normal'\n";
            _commandLine += "	WHEN 1 THEN 'Akonto'\n";
            _commandLine += "	ELSE cast(@KODE as varchar(100))\n";
            _commandLine += "	END)\n";
            _commandLine += "END\n";
            _commandLine += "Return @KodeName\n";
            _commandLine += "END\n";
            f.CommandLine = _commandLine;
            return f;
        }

        /// <summary>
        /// Scalar function that turns a surface bitmask into a string of letters. Each loop pass
        /// removes the highest-priority set bit, or bit pair, and appends its letter. It then
        /// immediately appends 'O' if bit 8 or 16 is still set.
        /// </summary>
        [OpusDB("GetSurfaceString", 34, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public Function GetSurfaceString()
        {
            Function f = new Function("GetSurfaceString", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE FUNCTION [dbo].[GetSurfaceString] (@SURFACEBIT int)\n";
            _commandLine += "RETURNS nvarchar(5) \n";
            if (!SkipEncryption)
                _commandLine += "WITH ENCRYPTION ";
            _commandLine += " AS  \n";
            _commandLine += "BEGIN \n";
            // Only the ten bits from 1 to 512 have a meaning, so any value above 1023 returns an
            // empty string. Zero or a negative value skips the loop and also returns an empty
            // string.
            _commandLine += "IF @SURFACEBIT >1023 RETURN ''\n";
            _commandLine += "DECLARE @SURFACE nvarchar(5)\n";
            _commandLine += "DECLARE @SURFACE2 nvarchar(5)\n";
            _commandLine += "DECLARE @SURFACEID int\n";
            _commandLine += "SET @SURFACE = ''\n";
            _commandLine += "SET @SURFACE2 = ''\n";
            _commandLine += "WHILE (@SURFACEBIT > 0)\n";
            _commandLine += "BEGIN\n";
            // The priority order is 32, 4, then 64/128, 1/2, 8/16 and 256/512. The paired bits
            // share a combined mask (192, 3, 24, 768), so both bits of a pair produce a single
            // letter.
            _commandLine += "	Set @SURFACEID =\n";
            _commandLine += "	CASE \n";
            _commandLine += "	WHEN (@SURFACEBIT & 32) = 32 THEN 32\n";
            _commandLine += "	WHEN (@SURFACEBIT & 4) = 4 THEN 4\n";
            _commandLine += "	WHEN (@SURFACEBIT & 64) = 64 THEN 192\n";
            _commandLine += "	WHEN (@SURFACEBIT & 128) =128 THEN 192\n";
            _commandLine += "	WHEN (@SURFACEBIT & 1) = 1 THEN 3\n";
            _commandLine += "	WHEN (@SURFACEBIT & 2) = 2 THEN 3\n";
            _commandLine += "	WHEN (@SURFACEBIT & 8) = 8 THEN 24\n";
            _commandLine += "	WHEN (@SURFACEBIT & 16) = 16 THEN 24\n";
            _commandLine += "	WHEN (@SURFACEBIT & 256) = 256 THEN 768\n";
            _commandLine += "	WHEN (@SURFACEBIT & 512) = 512 THEN 768\n";
            _commandLine += "	ELSE ''\n";
            _commandLine += "	END\n";
            // Subtracting bitmask & mask removes only the bits that are actually set. When only 64
            // is set, the mask 192 subtracts 64.
            _commandLine += "	Set @SURFACEBIT = @SURFACEBIT - (@SURFACEBIT & @SURFACEID)\n";
            _commandLine += "	Set @SURFACE =\n";
            _commandLine += "	CASE @SURFACEID\n";
            _commandLine += "	WHEN 32 THEN 'M'\n";
            _commandLine += "	WHEN 4 THEN 'D'\n";
            _commandLine += "	WHEN 192 THEN 'P'\n";
            _commandLine += "	WHEN 768 THEN 'L'\n";
            _commandLine += "	WHEN 3 THEN 'B'\n";
            _commandLine += "	WHEN 24 THEN 'O'\n";
            _commandLine += "	ELSE ''\n";
            _commandLine += "	END	\n";
            _commandLine += "	Set @SURFACE2 = (@SURFACE2 + @SURFACE)\n";
            // This second check places 'O' right after the letter just added. For example, 44
            // (32+8+4) gives M, then O from bit 8, then D on the next pass, so the result is
            // 'MOD'. The value 37 (32+4+1) gives 'MDB'.
            _commandLine += "	Set @SURFACEID =\n";
            _commandLine += "	CASE \n";
            _commandLine += "	WHEN (@SURFACEBIT & 8) = 8 THEN 24\n";
            _commandLine += "	WHEN (@SURFACEBIT & 16) = 16 THEN 24\n";
            _commandLine += "	ELSE 0\n";
            _commandLine += "	END\n";
            _commandLine += "	Set @SURFACEBIT = @SURFACEBIT - (@SURFACEBIT & @SURFACEID)\n";
            _commandLine += "	Set @SURFACE =\n";
            _commandLine += "	CASE @SURFACEID\n";
            _commandLine += "	WHEN 24 THEN 'O'\n";
            _commandLine += "	ELSE ''\n";
            _commandLine += "	END	\n";
            _commandLine += "	Set @SURFACE2 = (@SURFACE2 + @SURFACE)\n";
            _commandLine += "END\n";
            _commandLine += "Return  @SURFACE2\n";
            _commandLine += "END\n";
            f.CommandLine = _commandLine;
            return f;
        }

        [OpusDB("CheckSwedishSSN", 40, OpusAppVer.Opus62, 0, OPUS.Main.OpusBuild.Sweden)]
        public Function CheckSwedishSSN()
        {
            Function f = new Function("CheckSwedishSSN", OpusAppVer.Opus60, 0, "Checks swedish ssn, returns 1 if valid else 0");
            _commandLine = "";
            _commandLine += "CREATE FUNCTION [dbo].[CheckSwedishSSN] \n";
            _commandLine += "(@birthdate DATETIME, @PersonalNo INT) \n";
            _commandLine += "RETURNS int \n";
            _commandLine += "AS \n";
            _commandLine += "BEGIN \n";
            _commandLine += "DECLARE @Number  INT\n";
            // The weights alternate 2 and 1 across the digits. Each /10 and %10 pair adds the
            // digit sum of one weighted digit. YEAR/10 - 10*(YEAR/100) gives the year's tens
            // digit: 1987 gives 198 - 190 = 8, and 8 doubled is 16, which contributes 1 + 6 = 7.
            _commandLine += "SET @Number = (10 - ((\n";
            _commandLine += "((2 * (YEAR(@birthdate)/10 - 10 * (YEAR(@birthdate)/100)) )/ 10) +\n";
            _commandLine += "((2 * (YEAR(@birthdate)/10 - 10 * (YEAR(@birthdate)/100)) )% 10) +\n";
            _commandLine += "((1 * (YEAR(@birthdate)%10) )/ 10) +\n";
            _commandLine += "((1 * (YEAR(@birthdate)%10) )% 10) +\n";
            _commandLine += "((2 * (MONTH(@birthdate)/10) )/ 10) +\n";
            _commandLine += "((2 * (MONTH(@birthdate)/10) )% 10) +\n";
            _commandLine += "((1 * (MONTH(@birthdate)%10) )/ 10) +\n";
            _commandLine += "((1 * (MONTH(@birthdate)%10) )% 10) +\n";
            _commandLine += "((2 * (DAY(@birthdate)/10) )/ 10) +\n";
            _commandLine += "((2 * (DAY(@birthdate)/10) )% 10) +\n";
            _commandLine += "((1 * (DAY(@birthdate)%10) )/ 10) +\n";
            _commandLine += "((1 * (DAY(@birthdate)%10) )% 10) +\n";
            // Only the first three digits of @PersonalNo are weighted, at 2, 1 and 2. A value
            // below 1000 behaves as if it had leading zeros.
            _commandLine += "((2 * (@PersonalNo/1000) )/ 10) +\n";
            _commandLine += "((2 * (@PersonalNo/1000) )% 10) +\n";
            _commandLine += "((1 * (@PersonalNo/100 - 10 * (@PersonalNo/1000)) )/ 10) +\n";
            _commandLine += "((1 * (@PersonalNo/100 - 10 * (@PersonalNo/1000)) )% 10) +\n";
            _commandLine += "((2 * (@PersonalNo/10 - 10 * (@PersonalNo/100)) )/ 10) +\n";
            _commandLine += "((2 * (@PersonalNo/10 - 10 * (@PersonalNo/100)) )% 10)) %10))\n";
            // The outer expression 10 - (sum % 10) lies between 1 and 10. It is 10 when the sum is
            // a multiple of 10, and the second test then matches a check digit of 0.
            _commandLine += "	IF ((@Number = (@PersonalNo % 10)) OR ((@Number - 10) = (@PersonalNo % 10) ))\n";
            _commandLine += "SET @Number = 1\n";
            _commandLine += "ELSE\n";
            _commandLine += "SET @Number = 0\n";
            _commandLine += "RETURN @Number\n";
            _commandLine += "END\n";
            f.CommandLine = _commandLine;
            return f;
        }


        /// <summary>
        /// Scalar function that XORs each printable character of the input with the ASCII code of
        /// the key character at the current key position, and returns the result as NVARCHAR.
        /// DecryptString reverses it with the same key.
        /// </summary>
        [OpusDB("EncryptString", 50, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public Function EncryptString()
        {
            Function f = new Function("EncryptString", OpusAppVer.Opus70, 0, "");

            StringBuilder sb = new StringBuilder();
            sb.Append("CREATE FUNCTION [dbo].[EncryptString] (@pClearString VARCHAR(MAX), \n");
            sb.Append("                                      @pKeyString   VARCHAR(MAX)) \n");
            sb.Append("RETURNS NVARCHAR(MAX) \n");

            if (!SkipEncryption)
                sb.Append("WITH ENCRYPTION \n");

            sb.Append("AS \n");
            sb.Append("  BEGIN \n");
            sb.Append("      DECLARE @vEncryptedString NVARCHAR(300) \n");
            sb.Append("      DECLARE @vIdx INT \n");
            sb.Append("      DECLARE @vKeyIdx INT \n");
            sb.Append("      DECLARE @vIncrement INT \n");
            sb.Append("      DECLARE @vNewASCII INT \n");
            sb.Append(" \n");
            sb.Append("      SET @vIdx = 1 \n");
            sb.Append("      SET @vKeyIdx = 1 \n");
            sb.Append("      SET @vEncryptedString = '' \n");
            sb.Append(" \n");
            // LEN ignores trailing spaces, so trailing spaces in the input are not processed. The
            // result builds up in an NVARCHAR(300) variable.
            sb.Append("      WHILE @vIdx <= Len(@pClearString) \n");
            sb.Append("        BEGIN \n");
            sb.Append("            SET @vIncrement = Ascii(Substring(@pKeyString, @vKeyIdx, 1)) \n");
            sb.Append(" \n");
            // Only characters from 32 to 126 are XORed. Any other character is copied unchanged,
            // but it still uses up a key position, and DecryptString relies on that.
            sb.Append("            IF 32 <= Ascii(Substring(@pClearString, @vIdx, 1)) \n");
            sb.Append("               AND Ascii(Substring(@pClearString, @vIdx, 1)) <= 126 \n");
            sb.Append("              BEGIN \n");
            // The XOR can produce a control character. For example, 'A' (65) with key 'B' (66)
            // gives 3.
            sb.Append("                  SET @vEncryptedString = @vEncryptedString + Nchar(Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement) \n");
            sb.Append(" \n");
            // When an XORed character completes a CR LF pair at the end of the output, the literal
            // '{decrypt}' is appended. DecryptString uses it to tell this pair from a raw CR LF
            // that was copied. The marker does not advance the key position.
            sb.Append("                  IF Len(@vEncryptedString) > 1 \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        IF Ascii(Substring(@vEncryptedString, Len(@vEncryptedString) - 1, 1)) = 13 \n");
            sb.Append("                           AND Ascii(Substring(@vEncryptedString, Len(@vEncryptedString), 1)) = 10 \n");
            sb.Append("                          BEGIN \n");
            sb.Append("                              SET @vEncryptedString = @vEncryptedString + '{decrypt}' \n");
            sb.Append("                          END \n");
            sb.Append("                    END \n");
            sb.Append("              END \n");
            sb.Append("            ELSE \n");
            sb.Append("              BEGIN \n");
            sb.Append("                  SET @vEncryptedString = @vEncryptedString + Substring(@pClearString, @vIdx, 1) \n");
            sb.Append("              END \n");
            sb.Append(" \n");
            sb.Append("            SET @vIdx = @vIdx + 1 \n");
            sb.Append("            SET @vKeyIdx = @vKeyIdx + 1 \n");
            sb.Append(" \n");
            // The key position resets to 1 when it reaches the key's length, so a four-character
            // key uses positions 1, 2, 3, 1, 2, 3 and so on. DecryptString must cycle the same
            // way.
            sb.Append("            IF @vKeyIdx = Len(@pKeyString) \n");
            sb.Append("              SET @vKeyIdx = 1 \n");
            sb.Append("        END \n");
            sb.Append(" \n");
            // Whenever the output contains the literal 'O60kea', the whole result is replaced by a
            // fixed literal.
            sb.Append("      IF Charindex('O60kea', @vEncryptedString) != 0 \n");
            sb.Append("        SET @vEncryptedString = 'DoYouThinkThisIsTheKey' \n");
            sb.Append(" \n");
            sb.Append("      RETURN @vEncryptedString \n");
            sb.Append("  END ");
            f.CommandLine = sb.ToString();
            return f;
        }

        /// <summary>
        /// Scalar function that reverses EncryptString. Its first parameter holds the encrypted
        /// text. Because XOR is its own inverse, each character is XORed again with the key
        /// character at the same position.
        /// </summary>
        [OpusDB("DecryptString", 51, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public Function DecryptString()
        {
            Function f = new Function("DecryptString", OpusAppVer.Opus70, 0, "");

            StringBuilder sb = new StringBuilder();
            sb.Append("CREATE FUNCTION [dbo].[DecryptString] (@pClearString VARCHAR(MAX), \n");
            sb.Append("                                      @pKeyString   VARCHAR(MAX)) \n");
            sb.Append("RETURNS NVARCHAR(MAX) \n");

            if (!SkipEncryption)
                sb.Append("WITH ENCRYPTION \n");

            sb.Append("AS \n");
            sb.Append("  BEGIN \n");
            sb.Append("      DECLARE @vEncryptedString NVARCHAR(300) \n");
            sb.Append("      DECLARE @vIdx INT \n");
            sb.Append("      DECLARE @vKeyIdx INT \n");
            sb.Append("      DECLARE @vIncrement INT \n");
            sb.Append("      DECLARE @vNewASCII INT \n");
            sb.Append(" \n");
            sb.Append("      SET @vIdx = 1 \n");
            sb.Append("      SET @vKeyIdx = 1 \n");
            sb.Append("      SET @vEncryptedString = '' \n");
            sb.Append(" \n");
            sb.Append("      WHILE @vIdx <= Len(@pClearString) \n");
            sb.Append("        BEGIN \n");
            sb.Append("            SET @vIncrement = Ascii(Substring(@pKeyString, @vKeyIdx, 1)) \n");
            sb.Append(" \n");
            // A CR LF followed by '{decrypt}' marks a pair that was XORed during encryption. The
            // length test checks that the marker fits before the comparison is trusted.
            sb.Append("            IF ( @vIdx + 10 < Len(@pClearString) \n");
            sb.Append("                 AND Ascii(Substring(@pClearString, @vIdx, 1)) = 13 \n");
            sb.Append("                 AND Ascii(Substring(@pClearString, @vIdx + 1, 1)) = 10 \n");
            sb.Append("                 AND Substring(@pClearString, @vIdx + 2, 9) = '{decrypt}' ) \n");
            sb.Append("              BEGIN \n");
            sb.Append("                  IF 32 <= ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) \n");
            sb.Append("                     AND ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) <= 126 \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Nchar(Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement) \n");
            sb.Append("                    END \n");
            sb.Append("                  ELSE \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Substring(@pClearString, @vIdx, 1) \n");
            sb.Append("                    END \n");
            sb.Append(" \n");
            // The LF is decoded with the next key character, just as it was encrypted.
            sb.Append("                  SET @vIdx = @vIdx + 1 \n");
            sb.Append("                  SET @vKeyIdx = @vKeyIdx + 1 \n");
            sb.Append(" \n");
            sb.Append("                  IF @vKeyIdx = Len(@pKeyString) \n");
            sb.Append("                    SET @vKeyIdx = 1 \n");
            sb.Append(" \n");
            sb.Append("                  SET @vIncrement = Ascii(Substring(@pKeyString, @vKeyIdx, 1)) \n");
            sb.Append(" \n");
            sb.Append("                  IF 32 <= ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) \n");
            sb.Append("                     AND ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) <= 126 \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Nchar(Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement) \n");
            sb.Append("                    END \n");
            sb.Append("                  ELSE \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Substring(@pClearString, @vIdx, 1) \n");
            sb.Append("                    END \n");
            sb.Append(" \n");
            // This moves past the nine marker characters, and the shared +1 below then lands on
            // the character after the marker. The key is advanced only for CR and LF, matching
            // EncryptString, where the marker consumed no key position.
            sb.Append("                  SET @vIdx = @vIdx + 9 \n");
            sb.Append("              END \n");
            // A CR LF without a marker was copied raw by EncryptString, so it is copied back
            // unchanged. The key still advances twice, once for each of the two characters.
            sb.Append("            ELSE IF ( @vIdx + 1 < Len(@pClearString) \n");
            sb.Append("                 AND Ascii(Substring(@pClearString, @vIdx, 1)) = 13 \n");
            sb.Append("                 AND Ascii(Substring(@pClearString, @vIdx + 1, 1)) = 10 ) \n");
            sb.Append("              BEGIN \n");
            sb.Append("                  SET @vEncryptedString = @vEncryptedString + ( Substring(@pClearString, @vIdx, 2) ) \n");
            sb.Append("                  SET @vIdx = @vIdx + 1 \n");
            sb.Append("                  SET @vKeyIdx = @vKeyIdx + 1 \n");
            sb.Append(" \n");
            sb.Append("                  IF @vKeyIdx = Len(@pKeyString) \n");
            sb.Append("                    SET @vKeyIdx = 1 \n");
            sb.Append("              END \n");
            sb.Append("            ELSE \n");
            sb.Append("              BEGIN \n");
            // The XOR result is kept only when it is printable, mirroring the range check used in
            // encryption. For example, 3 XOR 66 gives 65 and restores 'A'.
            sb.Append("                  IF 32 <= ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) \n");
            sb.Append("                     AND ( Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement ) <= 126 \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Nchar(Ascii(Substring(@pClearString, @vIdx, 1)) ^ @vIncrement) \n");
            sb.Append("                    END \n");
            sb.Append("                  ELSE \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SET @vEncryptedString = @vEncryptedString + Substring(@pClearString, @vIdx, 1) \n");
            sb.Append("                    END \n");
            sb.Append("              END \n");
            sb.Append(" \n");
            sb.Append("            SET @vIdx = @vIdx + 1 \n");
            sb.Append("            SET @vKeyIdx = @vKeyIdx + 1 \n");
            sb.Append(" \n");
            // This wrap must stay identical to EncryptString's, or the key positions fall out of
            // step after the first cycle.
            sb.Append("            IF @vKeyIdx = Len(@pKeyString) \n");
            sb.Append("              SET @vKeyIdx = 1 \n");
            sb.Append("        END \n");
            sb.Append(" \n");
            // The same literal check as in EncryptString, applied to the decrypted output.
            sb.Append("      IF Charindex('O60kea', @vEncryptedString) != 0 \n");
            sb.Append("        SET @vEncryptedString = 'DoYouThinkThisIsTheKey' \n");
            sb.Append(" \n");
            sb.Append("      RETURN @vEncryptedString \n");
            sb.Append("  END ");
            f.CommandLine = sb.ToString();
            return f;
        }

        [OpusDB("SetTime", 60, OpusAppVer.Opus71, 2004, OPUS.Main.OpusBuild.General)]
        public Function SetTime()
        {
            Function f = new Function("SetTime", OpusAppVer.Opus71, 2004, "");

            StringBuilder sb = new StringBuilder();
            sb.Append("CREATE FUNCTION [dbo].[SetTime] (@InputDate DATETIME, \n");
            sb.Append("                                 @NewTime   TIME) \n");
            sb.Append("RETURNS DATETIME \n");
            sb.Append("AS \n");
            sb.Append("  BEGIN \n");
            sb.Append("      DECLARE @NewDate DATETIME, \n");
            sb.Append("              @StrDate VARCHAR(30), \n");
            sb.Append("              @StrTime VARCHAR(30) \n");
            sb.Append(" \n");
            // Style 101 keeps only the calendar date, and style 108 keeps hours, minutes and
            // seconds. Fractional seconds are therefore dropped: 14:30:15.500 becomes 14:30:15 in
            // the result.
            sb.Append("      SET @StrDate = CONVERT(VARCHAR, @InputDate, 101) \n");
            sb.Append("      SET @StrTime = CONVERT(VARCHAR, @NewTime, 108) \n");
            sb.Append("      SET @StrDate = ( @StrDate + ' ' + @StrTime ) \n");
            sb.Append("      RETURN CONVERT(DATETIME, @StrDate, 121) \n");
            sb.Append("  END ");
            f.CommandLine = sb.ToString();
            return f;
        }

        /// <summary>
        /// Scalar function that returns 1 when a user row with the given ID exists and is not
        /// flagged for online booking.
        /// </summary>
        [OpusDB("CanUserJoinGroup", 70, OpusAppVer.Opus71, 2145, OPUS.Main.OpusBuild.General)]
        public Function CanUserJoinGroup()
        {
            Function f = new Function("CanUserJoinGroup", OpusAppVer.Opus71, 2145, "Function used to check if a user is allowed to become a group member.");
            // The COUNT is converted to BIT, so 0 stays 0 and any non-zero count becomes 1. A
            // missing user or an online-booking user gives 0.
            f.CommandLine = "CREATE FUNCTION [dbo].[CanUserJoinGroup] (@UserId INT) \nRETURNS BIT \nAS \n  BEGIN \n      RETURN \n        (SELECT Count(UserID) \n         FROM   [User] u \n         WHERE  u.UserID = @UserId \n                AND u.IsOnlineBooking = 0) \n  END";
            return f;
        }

        /// <summary>
        /// Scalar function that looks up a reference date for a journal row. Through FaktID it
        /// follows the invoice and, for instalment invoices, the first instalment, then takes
        /// RefDato from an invoiced journal row. Without FaktID it follows BetID. It returns NULL
        /// whenever a lookup fails.
        /// </summary>
        [OpusDB("GetRefDateForHonRed", 80, OpusAppVer.Opus71, 2301, OPUS.Main.OpusBuild.General)]
        public Function GetRefDateForHonRed()
        {
            Function f = new Function("GetRefDateForHonRed", OpusAppVer.Opus71, 2301, "");

            StringBuilder sb = new StringBuilder();
            sb.Append("CREATE FUNCTION [dbo].[GetRefDateForHonRed] (@JournalID INT) \n");
            sb.Append("RETURNS DateTime \n");
            sb.Append("BEGIN \n");
            sb.Append("    DECLARE @refDate DATETIME = NULL; -- Return value \n");
            sb.Append("    \n");
            sb.Append("    DECLARE @id INT = -1; \n");
            sb.Append("    DECLARE @faktID INT; \n");
            sb.Append("    DECLARE @betID INT; \n");
            sb.Append("    DECLARE @kvittNr INT; \n");
            sb.Append("     \n");
            // An assignment SELECT that finds no row leaves the variables unchanged, so @id stays
            // -1 when the journal row is missing.
            sb.Append("    SELECT TOP 1 @id = ID, @faktID = FaktID, @betID = BetID, @kvittNr = KvittNr from Journal where ID = @JournalID; \n");
            sb.Append("     \n");
            sb.Append("    IF (@id = -1) RETURN @refDate; -- Journal row not found \n");
            sb.Append("     \n");
            sb.Append("    IF (@faktID is not null)  \n");
            sb.Append("    BEGIN \n");
            sb.Append("        DECLARE @cnt INT \n");
            // Exactly one Betaling row with this ID must exist, deleted or not. Zero or duplicate
            // rows leave @refDate NULL.
            sb.Append("        set @cnt = (select count(*) FROM Betaling where ID = @faktID); \n");
            sb.Append("        IF (1 = @cnt) \n");
            sb.Append("        BEGIN \n");
            sb.Append("            DECLARE @id_Betaling INT = -1; \n");
            sb.Append("            DECLARE @rid INT; \n");
            sb.Append("            DECLARE @no INT; \n");
            sb.Append("            DECLARE @antAvdrag INT; \n");
            sb.Append("            \n");
            // The row is fetched again with Slettet = 0, so a deleted invoice keeps @id_Betaling
            // at -1 and the function returns NULL.
            sb.Append("            SELECT TOP 1 @id_Betaling = ID, @rid = RID, @no = [No], @antAvdrag = AntAvdrag from Betaling where ID = @faktID and Slettet = 0; \n");
            sb.Append("            \n");
            sb.Append("            IF not (@id_Betaling = -1) \n");
            sb.Append("            BEGIN \n");
            sb.Append("                IF (@antAvdrag is null) \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    -- Note: Kode is 0 when slettet \n");
            // TOP 1 has no ORDER BY, so when several invoiced rows qualify, any one of their
            // RefDato values may be returned.
            sb.Append("                    SELECT TOP 1 @refDate = RefDato from Journal where FaktID = @id_Betaling and Kode <> 0 and (RefDato is not null) and Fakturert = 1; \n");
            sb.Append("                END \n");
            sb.Append("                ELSE \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    -- We have partial invoices. \n");
            sb.Append("                    -- For this case it is considered that the first partial invoice is associated with the honorarium reduction, which is reasonable. \n");
            sb.Append("                    SET @id_Betaling = -1; \n");
            // The reset to -1 is what reveals a missing first-instalment row. Without it, the
            // previous ID would survive the empty SELECT and be used by mistake.
            sb.Append("                    SELECT TOP 1 @id_Betaling = ID from Betaling where RID = @rid and [No] = @no and NoX = 1 and Slettet = 0; \n");
            sb.Append("                    IF not (@id_Betaling = -1) \n");
            sb.Append("                    BEGIN \n");
            sb.Append("                        SELECT TOP 1 @refDate = RefDato from Journal where FaktID = @id_Betaling and Kode <> 0 and (RefDato is not null) and Fakturert = 1; \n");
            sb.Append("                    END \n");
            sb.Append("                END \n");
            sb.Append("            END \n");
            sb.Append("        END; \n");
            sb.Append("    END \n");
            sb.Append("    ELSE \n");
            sb.Append("    BEGIN \n");
            // A journal row without FaktID gets a date only when BetID is set and KvittNr is NULL.
            // It then takes the RefDato of the journal row that BetID points to.
            sb.Append("        IF ((@betID is not null) and (@kvittNr is null)) \n");
            sb.Append("        BEGIN \n");
            sb.Append("            SELECT TOP 1 @refDate = RefDato from Journal where ID = @betID; \n");
            sb.Append("        END \n");
            sb.Append("    END; \n");
            sb.Append("     \n");
            sb.Append("    return @refDate \n");
            sb.Append("END \n");

            f.CommandLine = sb.ToString();
            return f;
        }
        #endregion
    }
}
