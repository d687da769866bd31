/*
 * Builds three T-SQL scripts for the dbo.SelectMainDataControlFiller stored procedure, one after
 * another, and returns each as an SP object whose version pairs match the method's OpusDB
 * attribute. The ranges chain, so each script begins at the version where the previous one ends.
 * Every method clears the shared _commandLine field, appends the script to it piece by piece, then
 * stores the finished text in the SP's CommandLine. The procedure takes one @Quitted text and
 * returns ten result sets in a fixed order, from offices to users. The three scripts differ only
 * in how wide EmployeeNo is padded and, in the last one, an extra EmployeeType column.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Method SelectMainDataControlFiller1788
        /// </summary>
        [OpusDB(
            "SelectMainDataControlFiller",
            560,
            OpusAppVer.Opus70, 1786,
            OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus70, 1788)]
        public SP SelectMainDataControlFiller1788()
        {
            // The name and both version pairs repeat those in the OpusDB attribute above, so a
            // change to the range belongs in both places.
            SP sp1 = new SP("SelectMainDataControlFiller",
                OpusAppVer.Opus70, 1786, "",
                OpusAppVer.Opus70, 1788);
            // _commandLine is a field, not a local, and += only appends, so this reset is what
            // keeps text from an earlier call out of this script.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
            // @Quitted is the only parameter. It is put in front of the names of employees whose
            // RegQuitted is set and is not used for anyone else.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            // The block comment lists the ten result sets in the order the SELECT statements below
            // produce them. Result sets carry no names of their own, so their position identifies
            // each one. Keep this list in step when a SELECT is added, removed or moved.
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
            _commandLine += "*/ \n";
            _commandLine += "\n";
            // SET NOCOUNT ON stops the "rows affected" message that each SELECT would otherwise
            // send along with its result set.
            _commandLine += "SET NOCOUNT ON; \n";
            // Result set 1 (Office): every office, in alphabetical order by name.
            _commandLine += "SELECT OfficeID, OfficeName  \n";
            _commandLine += "FROM Office \n";
            _commandLine += "ORDER BY OfficeName \n";
            _commandLine += "\n";
            // Result set 2 (Business): the inner join keeps only MainActor rows that also have a
            // BusinessActor row. Enterprise_ID is the column that result set 8 joins to
            // EnterpriseActor.ActorID.
            _commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n";
            _commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            // Result set 3 (Employee). FullName is the @Quitted prefix, Title, FirstName, LastName
            // and the quit date in style 101 (mm/dd/yyyy); the prefix and the date appear only
            // when RegQuitted is not null, and the date follows LastName with no separator. Each
            // ISNULL(x + ' ', '') relies on NULL plus text being NULL, so a missing Title or
            // FirstName drops its trailing space as well: Title NULL, FirstName 'Ann' and LastName
            // 'Lee' give 'Ann Lee'. DisplayedName adds the padded EmployeeNo and a space after the
            // prefix.
            _commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            // RIGHT('000' + number, 3) pads the number to three digits on the left: 7 becomes
            // '0007' and then '007', and 42 becomes '00042' and then '042'. If EmployeeNo is NULL,
            // the concatenation is NULL, and so is DisplayedName. Colour appears only in this
            // result set.
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n";
            _commandLine += "FROM EmployeeSimple \n";
            // Current employees (RegQuitted NULL, sort key 0) come before those who have quit (key
            // 1). Within each group DisplayedName decides the order, and it begins with the padded
            // number (after the shared @Quitted prefix for those who quit), so '007 ...' sorts
            // before '042 ...'.
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // Result set 4 (OfficeEmployee) repeats the Employee columns without Colour and adds
            // Office_ID. The LEFT JOIN yields one row per office link, so an employee linked to
            // two offices appears twice, and an employee with no link appears once with Office_ID
            // NULL.
            _commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n";
            _commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // Result set 5 (BusinessEmployee) follows the same pattern through lnkEmployeeBusiness
            // and returns the employee id as Employee_ID. Unlike the other employee sets in this
            // script, it pads EmployeeNo to four digits, so 7 becomes '0007'.
            _commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n";
            _commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n";
            _commandLine += "RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, \n";
            _commandLine += "Active, ActiveLicense, RegQuitted, Initials \n";
            _commandLine += "FROM (EmployeeSimple ES left JOIN lnkEmployeeBusiness LEB ON ES.ActorID = LEB.Employee_ID) \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // Result set 6 (Team): all teams, ordered by name.
            _commandLine += "SELECT TeamID, TeamName  \n";
            _commandLine += "FROM Team \n";
            _commandLine += "ORDER BY TeamName \n";
            _commandLine += "\n";
            // Result set 7 (Enterprise): only actors that have an EnterpriseActor row, ordered by
            // company name.
            _commandLine += "SELECT MainActor.ActorID, CompanyName  \n";
            _commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Result set 8 (EnterpriseBusiness) joins MainActor twice: MAE on the enterprise side
            // and MAB on the business side, so CompanyName here is the business's name. The LEFT
            // JOIN keeps an enterprise with no businesses as one row whose Business_ID,
            // CompanyName and BusinessLicenseID are NULL. SQL Server sorts NULLs first in
            // ascending order, so those rows come first.
            _commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n";
            _commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n";
            _commandLine += "ORDER BY MAB.CompanyName \n";
            _commandLine += "\n";
            // Result set 9 (TeamEmployee) starts from the link table, so every lnkTeamEmployee row
            // appears even when no EmployeeSimple row matches. In that case the employee columns
            // are NULL, the NULL EmployeeNo makes DisplayedName NULL, and the NULL RegQuitted puts
            // the row in the first sort group. This set has no FullName or Title column.
            _commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n";
            _commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // Result set 10 (User): the brackets are needed because USER is a reserved word in
            // T-SQL.
            _commandLine += "SELECT UserID, ShortName\n";
            _commandLine += "FROM [User]\n";
            _commandLine += "ORDER BY ShortName \n";
            _commandLine += "\n";
            // RETURN ends the procedure body. The script has no trailing newline and no GO, so the
            // whole text is a single CREATE PROCEDURE statement.
            _commandLine += "RETURN";

            // Only the finished text is stored on sp1. _commandLine keeps the same text until one
            // of these methods clears it again.
            sp1.CommandLine = _commandLine;

            return sp1;
        }

        /// <summary>
        /// Method SelectMainDataControlFiller2004
        /// </summary>
        [OpusDB(
            "SelectMainDataControlFiller",
            560,
            OpusAppVer.Opus70, 1788,
            OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2004)]
        public SP SelectMainDataControlFiller2004()
        {
            // This script covers Opus70 1788 to Opus71 2004, starting where
            // SelectMainDataControlFiller1788 ends. The version pairs again repeat those in the
            // attribute.
            SP sp1 = new SP("SelectMainDataControlFiller",
                OpusAppVer.Opus70, 1788, "",
                OpusAppVer.Opus71, 2004);
            // The field is cleared because it may still hold the text built by either of the other
            // two methods.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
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
            _commandLine += "*/ \n";
            _commandLine += "\n";
            // The procedure text matches the 1788 script up to here. The changes are only in the
            // padding of EmployeeNo further down.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT OfficeID, OfficeName  \n";
            _commandLine += "FROM Office \n";
            _commandLine += "ORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n";
            _commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            // The Employee set now pads EmployeeNo to four digits: '0000' + 7 gives '00007', and
            // RIGHT 4 gives '0007'. The same width is used in result sets 4 and 9 below, so every
            // employee set in this script formats the number the same way as result set 5.
            _commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n";
            _commandLine += "FROM EmployeeSimple \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // In the OfficeEmployee set, only the padding width differs from the 1788 script, in
            // both DisplayedName and EmployeeNo.
            _commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n";
            _commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            // The BusinessEmployee set is the same as in the 1788 script, since it already used
            // four digits.
            _commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n";
            _commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n";
            _commandLine += "RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, \n";
            _commandLine += "Active, ActiveLicense, RegQuitted, Initials \n";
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
            // The parentheses make BusinessActor join MAB first, so only businesses with a
            // MainActor row reach the outer join against enterprises.
            _commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n";
            _commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n";
            _commandLine += "ORDER BY MAB.CompanyName \n";
            _commandLine += "\n";
            // The TeamEmployee set now uses the four-digit width too, which changes DisplayedName
            // and the EmployeeNo column together.
            _commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n";
            _commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT UserID, ShortName\n";
            _commandLine += "FROM [User]\n";
            _commandLine += "ORDER BY ShortName \n";
            _commandLine += "\n";
            _commandLine += "RETURN";

            sp1.CommandLine = _commandLine;

            // Each call builds and returns a new SP, so the callers of these methods never share
            // an instance.
            return sp1;
        }

        /// <summary>
        /// Method SelectMainDataControlFiller2219
        /// </summary>
        [OpusDB(
            "SelectMainDataControlFiller",
            560,
            OpusAppVer.Opus71, 2004,
            OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 2219)]
        public SP SelectMainDataControlFiller2219()
        {
            // This script covers Opus71 2004 to 2219. Its only change from
            // SelectMainDataControlFiller2004 is the EmployeeType column in result set 5.
            SP sp1 = new SP("SelectMainDataControlFiller",
                OpusAppVer.Opus71, 2004, "",
                OpusAppVer.Opus71, 2219);
            // The field is cleared here for the same reason as in the other two methods: += would
            // otherwise append to whatever text is left in it.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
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
            _commandLine += "*/ \n";
            _commandLine += "\n";
            // Result sets 1 through 4 below are the same as in the 2004 script, including the
            // four-digit padding.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT OfficeID, OfficeName  \n";
            _commandLine += "FROM Office \n";
            _commandLine += "ORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n";
            _commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n";
            _commandLine += "ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n";
            _commandLine += "FROM EmployeeSimple \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n";
            _commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n";
            _commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n";
            _commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n";
            _commandLine += "RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, \n";
            // EmployeeType is added at the end of result set 5, which leaves the position of every
            // earlier column in this set unchanged. No other result set gains the column.
            _commandLine += "Active, ActiveLicense, RegQuitted, Initials, EmployeeType \n";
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
            _commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n";
            _commandLine += "ORDER BY MAB.CompanyName \n";
            _commandLine += "\n";
            // The TeamEmployee set is the same as in the 2004 script and still lacks FullName,
            // Title and EmployeeType.
            _commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t, FirstName, LastName, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n";
            _commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n";
            _commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "SELECT UserID, ShortName\n";
            _commandLine += "FROM [User]\n";
            _commandLine += "ORDER BY ShortName \n";
            _commandLine += "\n";
            // As in the earlier scripts, RETURN has no value, so the procedure's return status is
            // 0.
            _commandLine += "RETURN";

            sp1.CommandLine = _commandLine;

            // The returned SP holds the full script, including @Quitted, which the caller must
            // supply when the procedure is run.
            return sp1;
        }

    }
}
