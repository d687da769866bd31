/*
 * Builds the T-SQL text for the stored procedure dbo.SelectMainDataControlFiller in three
 * variants, one per method. Each method returns an SP object that carries the procedure name, two
 * OpusAppVer/number pairs and the script in CommandLine. The number pairs chain together: each
 * method's starting number (1159, 1169, 1242) is the previous method's ending number, and the
 * ending number (1169, 1242, 1786) is the method's name suffix. Every method clears the shared
 * _commandLine field, appends the script line by line, copies it into the SP and returns it;
 * nothing here runs the SQL.
 */
namespace OPUS.DataAccess {
	using System;

	internal partial class OpusSP {


		[OpusDB ( "SelectMainDataControlFiller" , 560 , OpusAppVer.Opus60 , 1159 , OPUS.Main.OpusBuild.General , OpusAppVer.Opus60 , 1169 ) ]
		public SP SelectMainDataControlFiller1169() {
			SP sp = new SP ( "SelectMainDataControlFiller" , OpusAppVer.Opus60 , 1159 , "" , OpusAppVer.Opus60 , 1169 ) ;
			// _commandLine is a class field, not a local, so clearing it first keeps text left by
			// an earlier call of any of these methods out of this script.
			_commandLine = "" ;
		_commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n" ;
		// @Quitted is only used as a text prefix for employees whose RegQuitted is set; for
		// everyone else the CASE yields ''.
		_commandLine += "@Quitted varchar(50)\n" ;
		_commandLine += "AS \n" ;
		_commandLine += "/* \n" ;
		_commandLine += "Returns: \n" ;
		_commandLine += "Table    Office \n" ;
		_commandLine += "Table    Business \n" ;
		_commandLine += "Table    Employee \n" ;
		_commandLine += "Table    OfficeEmployee \n" ;
		_commandLine += "Table \tBusinessEmployee \n" ;
		_commandLine += "Table \tTeam \n" ;
		_commandLine += "Table\tEnterprise\n" ;
		_commandLine += "Table\tEnterpriseBusiness\n" ;
		_commandLine += "Table\tTeamEmployee\n" ;
		_commandLine += "Table\tUser\n" ;
		_commandLine += "*/ \n" ;
		_commandLine += "\n" ;
		// Stops SQL Server from sending row-count messages between the ten SELECTs, so the client
		// receives only the result sets.
		_commandLine += "SET NOCOUNT ON; \n" ;
		_commandLine += "SELECT OfficeID, OfficeName  \n" ;
		_commandLine += "FROM Office \n" ;
		_commandLine += "ORDER BY OfficeName \n" ;
		_commandLine += "\n" ;
		// The inner join limits this set to MainActor rows that also have a BusinessActor row;
		// actors without one are left out.
		_commandLine += "SELECT MainActor.ActorID, CompanyName, BusinessLicenseID, Active, ActiveLicense  \n" ;
		_commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		// FullName is the @Quitted prefix, then Title and FirstName each followed by a space
		// (ISNULL drops a missing part together with its space), then LastName. For quitted
		// employees, the RegQuitted date in style 101 (mm/dd/yyyy) follows directly with no space.
		// DisplayedName inserts the three-digit EmployeeNo and a space after the prefix. Example:
		// EmployeeNo 7, Title null, FirstName 'Ann', LastName 'Lee', still employed gives '007 Ann
		// Lee'.
		_commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		// RIGHT('000' + number, 3) pads to three digits: 7 becomes '0007' and then '007', while
		// 1234 becomes '0001234' and then '234', so numbers of four or more digits lose their
		// leading digits.
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n" ;
		_commandLine += "FROM EmployeeSimple \n" ;
		// Sorting on the CASE first puts all current employees (0) before all quitted ones (1);
		// each group is then alphabetical by DisplayedName, which starts with the padded number
		// for current staff.
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n" ;
		// The left join keeps every employee: one with no office row gets a null Office_ID, and
		// one with several office rows appears once per office.
		_commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT Employee_ID,Business_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials \n" ;
		// Driven by lnkEmployeeBusiness, so every link row appears; if no EmployeeSimple row
		// matches, the employee columns, names and RegQuitted are null, and such rows sort with
		// the current employees.
		_commandLine += "FROM (lnkEmployeeBusiness LEFT JOIN EmployeeSimple ON ActorID = Employee_ID) \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT TeamID, TeamName  \n" ;
		_commandLine += "FROM Team \n" ;
		_commandLine += "ORDER BY TeamName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT MainActor.ActorID, CompanyName  \n" ;
		_commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "\n" ;
		// MainActor is joined twice: MAE holds the enterprise's own row and MAB the business's.
		// CompanyName here is therefore the business name, not the enterprise name.
		_commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n" ;
		// The left join keeps enterprises without any business. Their Business_ID, CompanyName and
		// BusinessLicenseID are null, so in SQL Server's ascending order they sort ahead of named
		// rows.
		_commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n" ;
		_commandLine += "ORDER BY MAB.CompanyName \n" ;
		_commandLine += "\n" ;
		// This set has no FullName column and no Title column, although Title still feeds
		// DisplayedName. Every lnkTeamEmployee row appears, with null employee data where no
		// EmployeeSimple row matches.
		_commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n" ;
		_commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT UserID, ShortName\n" ;
		// USER is a reserved word in T-SQL, so the table name must be bracketed.
		_commandLine += "FROM [User]\n" ;
		_commandLine += "ORDER BY ShortName \n" ;
		_commandLine += "\n" ;
		// RETURN is appended without a trailing newline, so it ends the script text.
		_commandLine += "RETURN" ;
			// The SP only receives the finished text here; the caller decides when and how the
			// CREATE PROCEDURE is run.
			sp.CommandLine = _commandLine ;
			return sp ;
		}
		/// <summary>
		/// Produces the script for the 1169 to 1242 step. It keeps the same ten result sets in the
		/// same order, with two changes: an extra Colour column in the Employee set, and a reversed
		/// join in the BusinessEmployee set.
		/// </summary>
		[OpusDB ( "SelectMainDataControlFiller" , 560 , OpusAppVer.Opus60 , 1169 , OPUS.Main.OpusBuild.General , OpusAppVer.Opus60 , 1242 ) ]
		public SP SelectMainDataControlFiller1242() {
			SP sp = new SP ( "SelectMainDataControlFiller" , OpusAppVer.Opus60 , 1169 , "" , OpusAppVer.Opus60 , 1242 ) ;
			// Clearing the shared field again keeps this script independent of whatever
			// SelectMainDataControlFiller1169 left in it.
			_commandLine = "" ;
		_commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n" ;
		_commandLine += "@Quitted varchar(50)\n" ;
		_commandLine += "AS \n" ;
		_commandLine += "/* \n" ;
		_commandLine += "Returns: \n" ;
		_commandLine += "Table Office \n" ;
		_commandLine += "Table Business \n" ;
		_commandLine += "Table Employee \n" ;
		_commandLine += "Table OfficeEmployee \n" ;
		_commandLine += "Table BusinessEmployee \n" ;
		_commandLine += "Table Team \n" ;
		_commandLine += "Table Enterprise\n" ;
		_commandLine += "Table EnterpriseBusiness\n" ;
		_commandLine += "Table TeamEmployee\n" ;
		_commandLine += "Table User\n" ;
		_commandLine += "*/ \n" ;
		_commandLine += "\n" ;
		_commandLine += "SET NOCOUNT ON; \n" ;
		_commandLine += "SELECT OfficeID, OfficeName  \n" ;
		_commandLine += "FROM Office \n" ;
		_commandLine += "ORDER BY OfficeName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT MainActor.ActorID, CompanyName, BusinessLicenseID, Active, ActiveLicense  \n" ;
		_commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		// Colour sits between RegQuitted and Initials in the Employee set only; the other employee
		// sets here still end at Initials without it.
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n" ;
		_commandLine += "FROM EmployeeSimple \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n" ;
		_commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		// Employee_ID comes from ES.ActorID rather than the link table, so it is never null even
		// for employees with no business link.
		_commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n" ;
		_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n" ;
		_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n" ;
		_commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n" ;
		_commandLine += "RIGHT('000' + Convert(varchar, EmployeeNo), 3) AS EmployeeNo, \n" ;
		_commandLine += "Active, ActiveLicense, RegQuitted, Initials \n" ;
		// Now driven by EmployeeSimple: every employee appears at least once. Business_ID is null
		// when there is no link, and an employee linked to several businesses repeats once per
		// business.
		_commandLine += "FROM (EmployeeSimple ES left JOIN lnkEmployeeBusiness LEB ON ES.ActorID = LEB.Employee_ID) \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT TeamID, TeamName  \n" ;
		_commandLine += "FROM Team \n" ;
		_commandLine += "ORDER BY TeamName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT MainActor.ActorID, CompanyName  \n" ;
		_commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n" ;
		_commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n" ;
		_commandLine += "ORDER BY MAB.CompanyName \n" ;
		_commandLine += "\n" ;
		// Unchanged from SelectMainDataControlFiller1169: team links drive the set, and it still
		// carries no Title column or FullName.
		_commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n" ;
		_commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT UserID, ShortName\n" ;
		_commandLine += "FROM [User]\n" ;
		_commandLine += "ORDER BY ShortName \n" ;
		_commandLine += "\n" ;
		// As before, RETURN closes the script with no newline after it.
		_commandLine += "RETURN" ;
			sp.CommandLine = _commandLine ;
			return sp ;
		}
		/// <summary>
		/// Produces the script for the 1242 to 1786 step. Every result set matches
		/// SelectMainDataControlFiller1242 except the Business set, which gains two columns.
		/// </summary>
		[OpusDB ( "SelectMainDataControlFiller" , 560 , OpusAppVer.Opus60 , 1242 , OPUS.Main.OpusBuild.General , OpusAppVer.Opus60 , 1786 ) ]
		public SP SelectMainDataControlFiller1786() {
			SP sp = new SP ( "SelectMainDataControlFiller" , OpusAppVer.Opus60 , 1242 , "" , OpusAppVer.Opus60 , 1786 ) ;
			// Each method resets the field, so any of the three can be called in any order and
			// still yields only its own script.
			_commandLine = "" ;
		_commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n" ;
		_commandLine += "@Quitted varchar(50)\n" ;
		_commandLine += "AS \n" ;
		_commandLine += "/* \n" ;
		_commandLine += "Returns: \n" ;
		_commandLine += "Table Office \n" ;
		_commandLine += "Table Business \n" ;
		_commandLine += "Table Employee \n" ;
		_commandLine += "Table OfficeEmployee \n" ;
		_commandLine += "Table BusinessEmployee \n" ;
		_commandLine += "Table Team \n" ;
		_commandLine += "Table Enterprise\n" ;
		_commandLine += "Table EnterpriseBusiness\n" ;
		_commandLine += "Table TeamEmployee\n" ;
		_commandLine += "Table User\n" ;
		_commandLine += "*/ \n" ;
		_commandLine += "\n" ;
		_commandLine += "SET NOCOUNT ON; \n" ;
		_commandLine += "SELECT OfficeID, OfficeName  \n" ;
		_commandLine += "FROM Office \n" ;
		_commandLine += "ORDER BY OfficeName \n" ;
		_commandLine += "\n" ;
		// Initials and Enterprise_ID are added to the Business set. Enterprise_ID is the same
		// BusinessActor column that the EnterpriseBusiness set below joins on, so a business row
		// can be matched to its enterprise without that set.
		_commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n" ;
		_commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		// The Employee set keeps Colour, so it has one more column than the OfficeEmployee and
		// BusinessEmployee sets that follow.
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n" ;
		_commandLine += "FROM EmployeeSimple \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n" ;
		// The same left join as before: office-less employees keep a null Office_ID, and
		// multi-office employees repeat.
		_commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n" ;
		_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, \n" ;
		_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, \n" ;
		_commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n" ;
		_commandLine += "RIGHT('000' + Convert(varchar, EmployeeNo), 3) AS EmployeeNo, \n" ;
		_commandLine += "Active, ActiveLicense, RegQuitted, Initials \n" ;
		// The employee-driven join is kept from SelectMainDataControlFiller1242, so every employee
		// appears even with no business link.
		_commandLine += "FROM (EmployeeSimple ES left JOIN lnkEmployeeBusiness LEB ON ES.ActorID = LEB.Employee_ID) \n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT TeamID, TeamName  \n" ;
		_commandLine += "FROM Team \n" ;
		_commandLine += "ORDER BY TeamName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT MainActor.ActorID, CompanyName  \n" ;
		_commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n" ;
		_commandLine += "ORDER BY CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n" ;
		// Enterprises with no business still yield one row, with null business columns, which
		// sorts first under MAB.CompanyName.
		_commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n" ;
		_commandLine += "ORDER BY MAB.CompanyName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n" ;
		_commandLine += "\t, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n" ;
		// Team links drive this set, so an employee in no team is absent, and one in several teams
		// appears once per team.
		_commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n" ;
		_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n" ;
		_commandLine += "\n" ;
		_commandLine += "SELECT UserID, ShortName\n" ;
		_commandLine += "FROM [User]\n" ;
		_commandLine += "ORDER BY ShortName \n" ;
		_commandLine += "\n" ;
		_commandLine += "RETURN" ;
			// The finished text is stored on the SP and returned; this method, like the other two,
			// does not execute it.
			sp.CommandLine = _commandLine ;
			return sp ;
		}
	}
}
