/*
 * Builds the CREATE PROCEDURE text for a set of SQL Server stored procedures and wraps each script
 * in an SP object whose CommandLine holds it. Each method pairs an OpusDB attribute with an SP
 * constructor that repeat the same procedure name and the same two version/number pairs, and the
 * method name ends with the last number. Where one procedure appears more than once, its ranges
 * chain: UpdatePriceListView runs 0 to 1342 and then 1342 to 1353, and SelectBookingModelList runs
 * 0 to 2052, 2052 to 2079 and then 2079 to 2120. All but one method build the script in the shared
 * _commandLine field, clearing it before appending, so calls on one instance have to run one at a
 * time. The last SelectBookingModelList version uses a local StringBuilder instead and leaves the
 * field untouched.
 */
using System;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        [OpusDB("SelectMainDataControlFiller", 560, OpusAppVer.Opus71, 2219, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2400)]
        public SP SelectMainDataControlFiller2400()
        {
            SP sp = new SP("SelectMainDataControlFiller", OpusAppVer.Opus71, 2219, "", OpusAppVer.Opus71, 2400);

            // Clearing the shared field first matters, because every line below appends with +=.
            // Without this reset the script would start with whatever text the previously called
            // method left in _commandLine.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
            // Prefix text placed in front of the name of every employee whose RegQuitted is set.
            // Names of employees still in service get an empty prefix.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table Office \n";
            _commandLine += "Table Business \n";
            _commandLine += "Table Employee \n";
            _commandLine += "Table OfficeEmployee \n";
            _commandLine += "Table BusinessEmployee \n";
            _commandLine += "Table Team \n";
            _commandLine += "Table Enterprise\n";
            _commandLine += "Table EnterpriseBusiness\n";
            _commandLine += "Table TeamEmployee\n";
            _commandLine += "Table User\n";
            _commandLine += "Table DistrictBusiness\n";
            _commandLine += "*/ \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            // The eleven SELECTs below come back as eleven result sets in the same order as the
            // list in the header comment. Adding, removing or reordering a query shifts the
            // position of every set after it.
            _commandLine += "SELECT OfficeID, OfficeName  \n";
            _commandLine += "FROM Office \n";
            _commandLine += "ORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n";
            _commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            // FullName example: Title 'Dr', FirstName 'Ann', LastName 'Lee' with RegQuitted NULL
            // gives 'Dr Ann Lee'. A NULL part such as Title turns Title + ' ' into NULL, so ISNULL
            // drops the part together with its space. When RegQuitted is set, the result becomes
            // @Quitted + 'Dr Ann Lee' + the date in style 101 (mm/dd/yyyy), appended with no
            // space. DisplayedName also puts the four-digit employee number first.
            _commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            // RIGHT('0000' + number, 4) pads to four digits. EmployeeNo 7 becomes '0007', and
            // 12345 is cut to its last four digits, '2345'.
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n";
            _commandLine += "FROM EmployeeSimple \n";
            // Rows with RegQuitted NULL sort first (key 0), then quitted rows (key 1). Within each
            // group the sort is by DisplayedName. For active rows that name begins with the padded
            // number, so they come out in employee-number order.
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n";
            // LEFT JOIN keeps an employee with no office link as one row with a NULL Office_ID. An
            // employee linked to several offices appears once per office.
            _commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n";
            _commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n";
            _commandLine += "RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, \n";
            _commandLine += "Active, ActiveLicense, RegQuitted, Initials, EmployeeType \n";
            // Same shape as the office query but keyed by business, adding EmployeeType. An
            // employee without a business link still appears once with a NULL Business_ID.
            _commandLine += "FROM (EmployeeSimple ES left JOIN lnkEmployeeBusiness LEB ON ES.ActorID = LEB.Employee_ID) \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT TeamID, TeamName  \n";
            _commandLine += "FROM Team \n";
            _commandLine += "ORDER BY TeamName \n";
            _commandLine += "\n";
            _commandLine += "SELECT MainActor.ActorID, CompanyName  \n";
            _commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n";
            // MainActor is joined twice: MAE for the enterprise and MAB for its businesses. The
            // LEFT JOIN keeps an enterprise that has no business as one row with NULL Business_ID,
            // CompanyName and BusinessLicenseID. Those NULL names sort first under the ascending
            // ORDER BY.
            _commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n";
            _commandLine += "ORDER BY MAB.CompanyName \n";
            _commandLine += "\n";
            _commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n";
            // The query starts from the team link table, so a link row whose employee has no
            // EmployeeSimple row still appears, with NULL name columns. RegQuitted is NULL for
            // such a row, so it sorts among the active rows.
            _commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT UserID, ShortName\n";
            // USER is a reserved word in T-SQL, so the table name has to stay bracketed.
            _commandLine += "FROM [User]\n";
            _commandLine += "ORDER BY ShortName \n";
            _commandLine += "\n";
            _commandLine += "SELECT Business_ID, District_ID\n";
            _commandLine += "FROM [lnkDistrictBusiness]\n";
            _commandLine += "ORDER BY Business_ID \n";
            _commandLine += "\n";
            _commandLine += "RETURN";

            // The finished string is handed to the SP. Because strings are immutable, later resets
            // of _commandLine by other methods do not alter the script stored here.
            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("InsertPriceListView", 1680, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1342)]
        public SP InsertPriceListView1342()
        {
            SP sp = new SP("InsertPriceListView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1342);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertPriceListView]\n";
            _commandLine += "(\t\n";
            // The same @PriceGUID becomes the Price key and the Price_GUID of the new Prices row.
            // This is what ties the two inserted rows together.
            _commandLine += "\t@PriceGUID uniqueidentifier,\n";
            _commandLine += "\t@Business_ID int = null,\n";
            _commandLine += "\t@Enterprise_ID int = null,\n";
            _commandLine += "\t@VAT_ID int = null,\n";
            _commandLine += "\t@PriceGroup_ID int = null,\n";
            _commandLine += "\t@ValidSurfaces tinyint,\n";
            _commandLine += "\t@ValidQuantities tinyint,\n";
            _commandLine += "\t@PriceName varchar(20),\n";
            _commandLine += "\t@PriceCode varchar(10),\n";
            _commandLine += "\t@Description varchar(200),\n";
            _commandLine += "\t@PricesGUID uniqueidentifier,\n";
            _commandLine += "\t@PriceList_GUID uniqueidentifier,\t\n";
            _commandLine += "\t@Rate1 decimal(18,2),\n";
            _commandLine += "\t@Rate2 decimal(18,2),\n";
            _commandLine += "\t@Rate3 decimal(18,2),\n";
            _commandLine += "\t@Rate4 decimal(18,2),\n";
            // When the caller omits @IsPerHour, the Prices row is inserted with IsPerHour NULL.
            // This procedure does not default it to 0.
            _commandLine += "\t@IsPerHour bit = null\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // NOCOUNT OFF leaves row-count messages on, so each INSERT reports its affected-row
            // count to the caller.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // XACT_ABORT makes a failed statement roll back the whole transaction, so a Price row
            // is not committed without its Prices row.
            _commandLine += "SET XACT_ABORT ON;\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // Both inserts run inside one transaction. Either both the Price row and its Prices
            // row are committed, or neither is.
            _commandLine += "INSERT INTO Price(PriceGUID,Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description]) \n";
            _commandLine += "VALUES (@PriceGUID,@Business_ID, @Enterprise_ID, @VAT_ID, @PriceGroup_ID, @ValidSurfaces, @ValidQuantities, @PriceName, @PriceCode, @Description);\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO Prices(PricesGUID, PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour) \n";
            _commandLine += "VALUES (@PricesGUID, @PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour);\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("UpdatePriceListView", 1740, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1342)]
        public SP UpdatePriceListView1342()
        {
            SP sp = new SP("UpdatePriceListView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1342);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdatePriceListView]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PriceGUID uniqueidentifier,\n";
            // Timestamp parameters are part of the signature, so callers have to pass them even
            // though the statements below do not compare them.
            _commandLine += "\t@TS_Price timestamp,\n";
            _commandLine += "\t@Business_ID int,\n";
            _commandLine += "\t@Enterprise_ID int,\n";
            _commandLine += "\t@VAT_ID int,\n";
            _commandLine += "\t@PriceGroup_ID int,\n";
            _commandLine += "\t@ValidSurfaces tinyint,\n";
            _commandLine += "\t@ValidQuantities tinyint,\n";
            _commandLine += "\t@PriceName varchar(20),\n";
            _commandLine += "\t@PriceCode varchar(10),\n";
            _commandLine += "\t@Description varchar(200),\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t@PricesGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_Prices timestamp,\n";
            _commandLine += "\t@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "\t@Price_GUID uniqueidentifier,\n";
            _commandLine += "\t@Rate1 decimal(18,2),\n";
            _commandLine += "\t@Rate2 decimal(18,2),\n";
            _commandLine += "\t@Rate3 decimal(18,2),\n";
            _commandLine += "\t@Rate4 decimal(18,2),\n";
            _commandLine += "\t@IsPerHour bit\t\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "UPDATE Price \n";
            _commandLine += "SET Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, VAT_ID =  @VAT_ID, PriceGroup_ID = @PriceGroup_ID, ValidSurfaces = @ValidSurfaces, ValidQuantities = @ValidQuantities,\n";
            _commandLine += "\tPriceName = @PriceName, PriceCode = @PriceCode, Description = @Description\n";
            // With the AND clause inside a SQL line comment, the Price row is matched by PriceGUID
            // alone.
            _commandLine += "WHERE PriceGUID = @PriceGUID\n";
            _commandLine += "--AND TS_Price = @TS_Price;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The path is chosen by @PricesGUID. A non-NULL value updates that existing Prices row
            // and writes @Price_GUID into it. NULL inserts a new Prices row linked to @PriceGUID,
            // the Price row just updated, and PricesGUID is left out of the column list.
            _commandLine += "if (NOT @PricesGUID IS NULL) begin\n";
            _commandLine += "\tUPDATE Prices\n";
            _commandLine += "\tSET PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID, Rate1 = @Rate1, Rate2 = @Rate2, Rate3 = @Rate3, Rate4 = @Rate4, IsPerHour = @IsPerHour\n";
            _commandLine += "\tWHERE PricesGUID = @PricesGUID \n";
            _commandLine += "\t--AND TS_Prices = @TS_Prices;\n";
            _commandLine += "end \n";
            _commandLine += "else begin\n";
            // A NULL @IsPerHour becomes 0 only on the insert path. The update path above writes
            // whatever value was passed, NULL included.
            _commandLine += "\tif(@IsPerHour IS NULL) begin\n";
            _commandLine += "\t\tset @IsPerHour = 0\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
            _commandLine += "\tvalues(@PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "Commit tran\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("UpdatePriceListView", 1740, OpusAppVer.Opus60, 1342, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1353)]
        public SP UpdatePriceListView1353()
        {
            SP sp = new SP("UpdatePriceListView", OpusAppVer.Opus60, 1342, "", OpusAppVer.Opus60, 1353);

            _commandLine = "";
            _commandLine += "     CREATE PROCEDURE [dbo].[UpdatePriceListView]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PriceGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_Price timestamp,\n";
            _commandLine += "\t@Business_ID int,\n";
            _commandLine += "\t@Enterprise_ID int,\n";
            _commandLine += "\t@VAT_ID int,\n";
            _commandLine += "\t@PriceGroup_ID int,\n";
            _commandLine += "\t@ValidSurfaces tinyint,\n";
            _commandLine += "\t@ValidQuantities tinyint,\n";
            _commandLine += "\t@PriceName varchar(20),\n";
            _commandLine += "\t@PriceCode varchar(10),\n";
            _commandLine += "\t@Description varchar(200),\n";
            // Compared with the 1342 version, this one adds @ActivePrice, which is written to
            // Price.ActivePrice. The Prices handling is unchanged.
            _commandLine += "\t@ActivePrice bit,\n";
            _commandLine += "\t\t\n";
            _commandLine += "\t@PricesGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_Prices timestamp,\n";
            _commandLine += "\t@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "\t@Price_GUID uniqueidentifier,\n";
            _commandLine += "\t@Rate1 decimal(18,2),\n";
            _commandLine += "\t@Rate2 decimal(18,2),\n";
            _commandLine += "\t@Rate3 decimal(18,2),\n";
            _commandLine += "\t@Rate4 decimal(18,2),\n";
            _commandLine += "\t@IsPerHour bit\t\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "UPDATE Price \n";
            _commandLine += "SET Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, VAT_ID =  @VAT_ID, PriceGroup_ID = @PriceGroup_ID, ValidSurfaces = @ValidSurfaces, ValidQuantities = @ValidQuantities,\n";
            _commandLine += "\tPriceName = @PriceName, PriceCode = @PriceCode, Description = @Description, ActivePrice = @ActivePrice\n";
            _commandLine += "WHERE PriceGUID = @PriceGUID\n";
            _commandLine += "--AND TS_Price = @TS_Price;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Same branching as the previous version: update the given Prices row, or insert a new
            // one for @PriceGUID when @PricesGUID is NULL.
            _commandLine += "if (NOT @PricesGUID IS NULL) begin\n";
            _commandLine += "\tUPDATE Prices\n";
            _commandLine += "\tSET PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID, Rate1 = @Rate1, Rate2 = @Rate2, Rate3 = @Rate3, Rate4 = @Rate4, IsPerHour = @IsPerHour\n";
            _commandLine += "\tWHERE PricesGUID = @PricesGUID \n";
            _commandLine += "\t--AND TS_Prices = @TS_Prices;\n";
            _commandLine += "end \n";
            _commandLine += "else begin\n";
            _commandLine += "\tif(@IsPerHour IS NULL) begin\n";
            _commandLine += "\t\tset @IsPerHour = 0\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO Prices(PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour)\n";
            _commandLine += "\tvalues(@PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "Commit tran\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("SelectBookingList", 1790, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1175)]
        public SP SelectBookingList1175()
        {
            SP sp = new SP("SelectBookingList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1175);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBookingList\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null,\n";
            // @EmployeeID and @Resources are comma-separated lists of numeric IDs. They are
            // spliced as text into IN (...) clauses of the dynamic query below.
            _commandLine += "@EmployeeID varchar(500),\n";
            _commandLine += "@Resources varchar(500),\n";
            _commandLine += "@SearchCriteria tinyint = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBooking \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Select varchar(3000)\n";
            _commandLine += "DECLARE @OrderBy varchar(50)\n";
            _commandLine += "DECLARE @Where varchar(max)\n";
            // @Where and @SelectBookingList are declared with max length, so long ID lists are
            // not cut off.
            _commandLine += "DECLARE @SelectBookingList nvarchar(max)\n";
            _commandLine += "\n";
            // The pattern matches any character other than a digit, comma or space. '12, 34'
            // therefore passes, while '12;5' raises the severity-16 error and returns before any
            // query text is built.
            _commandLine += "IF (@Resources LIKE '%[^0-9, ]%' OR @EmployeeID LIKE '%[^0-9, ]%')\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tRAISERROR('Invalid ID list.', 16, 1)\n";
            _commandLine += "\tRETURN\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Each booking row gets a Journal column: the count of Journal rows with Status 'U', a
            // Kode outside the listed values, PID equal to the booking's Actor_ID, and Dato within
            // the booking's days. The '''' pieces each add one quote character to the dynamic
            // text.
            _commandLine += "SET @Select = N'SELECT *, (Select Count(*) From Journal Where Status = ' + '''' + 'U' + '''' + ' AND Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= Booking.Actor_ID AND Dato BETWEEN'\n";
            // The bounds are built as text from the booking's own Start and End, covering Start's
            // day from 00:00:00 to End's day at 23:59:59. Month and day are not zero-padded, so
            // the 5th appears as '5', not '05'.
            _commandLine += "SET @Select = @Select + ' CAST(DatePart(yyyy, Start) as varchar(4)) + ''-'' + CAST(DatePart(m, Start) as varchar(4)) +  ''-'' + CAST(DatePart(d, Start) as varchar(4)) + '' 00:00:00'''\n";
            _commandLine += "SET @Select = @Select + ' AND CAST(DatePart(yyyy, [End]) as varchar(4)) + ''-'' + CAST(DatePart(m, [End]) as varchar(4)) +  ''-'' + CAST(DatePart(d, [End]) as varchar(4)) + '' 23:59:59'') AS Journal FROM Booking'\n";
            _commandLine += "SET @OrderBy = N' ORDER BY Start, RespEmployee_ID'\n";
            // These texts widen the requested dates to whole days: 00:00:00 on the from-date and
            // 23:59:59 on the to-date. If a parameter is NULL its text is NULL, but the branches
            // below only use a text when its date is set.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            // With @SearchCriteria 1, a booking must match both lists. For example, @Resources
            // '3,4' and @EmployeeID '7' give ' WHERE (Resource_ID IN (3,4) AND
            // (Booking.RespEmployee_ID IN (7)))'. Any other value joins the two lists with OR.
            _commandLine += "if(@SearchCriteria = 1)\n";
            _commandLine += "begin\n";
            _commandLine += "\tSET @Where = ' WHERE (Resource_ID IN ('  +  @Resources + ') AND (Booking.RespEmployee_ID IN (' + @EmployeeID + ')))'\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "begin\n";
            // With an empty @Resources, the resource test becomes 'has any resource'. The OR then
            // also admits bookings whose responsible employee is in @EmployeeID.
            _commandLine += "\tif (@Resources <> '')\n";
            _commandLine += "\t\tSET @Where = ' WHERE (Resource_ID IN ('  +  @Resources + ') OR (Booking.RespEmployee_ID IN (' + @EmployeeID + ')))'\n";
            _commandLine += "\telse\n";
            _commandLine += "\t\tSET @Where = ' WHERE (NOT Resource_ID IS NULL OR (Booking.RespEmployee_ID IN (' + @EmployeeID + ')))'\n";
            _commandLine += "end \n";
            _commandLine += "\n";
            // Only one date branch applies. With both dates set, Start must fall in the range;
            // with only the from-date, Start must be on or after it; with only the to-date, [End]
            // must be on or before it. With neither date set, no date condition is added.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND Start >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND [End] <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "--else\n";
            _commandLine += "\t--Nothing else\n";
            _commandLine += "\n";
            // The final statement is the SELECT with its Journal subquery, then the WHERE, then
            // ORDER BY Start, RespEmployee_ID.
            _commandLine += "SET @SelectBookingList =  @Select + @Where + @OrderBy\n";
            _commandLine += "\n";
            _commandLine += "--print @SelectBookingList\n";
            // sp_executesql takes its statement as Unicode text, which is why @SelectBookingList
            // is declared nvarchar while the pieces are varchar.
            _commandLine += "EXEC sp_executesql @SelectBookingList\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("SelectBookingModelList", 1960, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2052)]
        public SP SelectBookingModelList2052()
        {
            SP sp = new SP("SelectBookingModelList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2052);

            _commandLine = "";
            _commandLine += "\tCREATE PROCEDURE dbo.SelectBookingModelList\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tBookingModel\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // This first version returns every BookingModel column in no defined order.
            _commandLine += "\tSELECT * \n";
            _commandLine += "\tFROM BookingModel\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("SelectBookingModelList", 1960, OpusAppVer.Opus71, 2052, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2079)]
        public SP SelectBookingModelList2079()
        {
            SP sp = new SP("SelectBookingModelList", OpusAppVer.Opus71, 2052, "", OpusAppVer.Opus71, 2079);

            _commandLine = "";
            _commandLine += "\tCREATE PROCEDURE dbo.SelectBookingModelList\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tBookingModel\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "\tSELECT * \n";
            _commandLine += "\tFROM BookingModel\n";
            // This version adds ordering by Priority, lowest first. It is otherwise identical to
            // the previous one.
            _commandLine += "ORDER BY Priority ASC\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        [OpusDB("SelectBookingModelList", 1960, OpusAppVer.Opus71, 2079, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2120)]
        public SP SelectBookingModelList2120()
        {
            SP sp = new SP("SelectBookingModelList", OpusAppVer.Opus71, 2079, "", OpusAppVer.Opus71, 2120);

            StringBuilder sb = new StringBuilder();

            // This version writes its script into a local StringBuilder and never assigns
            // _commandLine.
            sb.Append("CREATE PROCEDURE dbo.Selectbookingmodellist \n");
            sb.Append("AS \n");
            sb.Append("    /* \n");
            sb.Append("    Returns: \n");
            sb.Append("    Table \tBookingModel \n");
            sb.Append("    */ \n");
            sb.Append("    SET NOCOUNT ON \n");
            // Besides all BookingModel columns, each row carries the linked business's
            // DisplayedName and the user's FullName.
            sb.Append("    SELECT BM.*, \n");
            sb.Append("           B.DisplayedName AS BusinessName, \n");
            sb.Append("           U.FullName      AS UserName \n");
            sb.Append("    FROM   BookingModel BM \n");
            // Both joins are LEFT JOINs, so a model without a business or user is still returned,
            // with NULL BusinessName or UserName.
            sb.Append("           LEFT JOIN Business B \n");
            sb.Append("             ON BM.Business_ID = B.ActorID \n");
            sb.Append("           LEFT JOIN [User] U \n");
            sb.Append("             ON BM.User_ID = U.UserID \n");
            sb.Append("    ORDER  BY BM.Priority ASC \n");
            sb.Append(" \n");
            sb.Append("    RETURN ");

            sp.CommandLine = sb.ToString();

            return sp;
        }

        [OpusDB("UpdatePeriod", 1850, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1177)]
        public SP UpdatePeriod1177()
        {
            SP sp = new SP("UpdatePeriod", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1177);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePeriod\n";
            _commandLine += "(\n";
            _commandLine += "@PeriodID int,\n";
            _commandLine += "@TS_Booking timestamp,\n";
            _commandLine += "@PeriodStart smalldatetime,\n";
            _commandLine += "@PeriodEnd smalldatetime,\n";
            _commandLine += "@PeriodDuration int,\n";
            _commandLine += "@Pride int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "UPDATE Period\n";
            _commandLine += "\tSET PeriodStart = @PeriodStart, PeriodEnd = @PeriodEnd, PeriodDuration = @PeriodDuration, Pride = @Pride\n";
            // The correlated subquery ties the update to the owning booking's timestamp. If
            // TS_Booking no longer equals @TS_Booking, the subquery is empty and zero rows change.
            // With NOCOUNT OFF, the caller sees that count as 0.
            _commandLine += "\tWHERE PeriodID = @PeriodID AND Booking_ID IN (SELECT BookingID FROM Booking WHERE BookingID = Booking_ID AND TS_Booking = @TS_Booking)\n";

            sp.CommandLine = _commandLine;

            return sp;
        }


        [OpusDB("DeletePeriod", 1860, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1177)]
        public SP DeletePeriod1177()
        {
            SP sp = new SP("DeletePeriod", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1177);

            _commandLine = "";
            _commandLine += "\tCREATE PROCEDURE dbo.DeletePeriod\n";
            _commandLine += "(\n";
            _commandLine += "\t@PeriodID int,\n";
            _commandLine += "\t@TS_Booking timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM Period\n";
            // Same timestamp gate as UpdatePeriod, but checked against
            // BaseBookingObject.BaseBookingID rather than Booking. On a mismatch no Period row is
            // deleted.
            _commandLine += "WHERE PeriodID = @PeriodID AND Booking_ID IN (SELECT BaseBookingID FROM BaseBookingObject WHERE BaseBookingID = Booking_ID AND TS_Booking = @TS_Booking)\n";

            sp.CommandLine = _commandLine;

            return sp;
        }
    }
}
