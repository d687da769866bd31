/*
 * Builds the CREATE PROCEDURE scripts for a set of SQL Server stored procedures covering offices,
 * rooms, teams, phones, users, settings, enterprises and addresses. Each script is returned as an
 * SP object whose CommandLine holds the text. Every method follows one pattern: create the SP with
 * the name and version values also given to its OpusDB attribute, reset the shared _commandLine
 * field, append the T-SQL piece by piece, then copy the text into sp.CommandLine. The methods only
 * build text and run nothing. Some procedures call others by name through Exec:
 * SelectOfficeDynamic calls SelectOfficeList, InsertRoom and UpdateRoom call SelectRoomByID, and
 * UpdateAddress calls SelectAddressByID.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// The name and version arguments here are passed again to the SP constructor on the first
		/// line of the method, so a change to one should be made to both.
		/// </summary>
		[OpusDB("SelectMainDataControlFiller", 560, OpusAppVer.Opus71, 2400)]
		public SP SelectMainDataControlFiller()
		{
			SP sp = new SP("SelectMainDataControlFiller", OpusAppVer.Opus71, 2400);
			// SQL fragment spliced into every name column below: CONVERT style 104 renders
			// RegQuitted as dd.mm.yyyy for quitted employees, and the CASE yields an empty string
			// for current ones so the concatenation is not turned into NULL.
			string convertDanishYear = " CASE WHEN RegQuitted IS NULL THEN '' ELSE CONVERT(VARCHAR(10), RegQuitted, 104) END ";
			// _commandLine is a field shared by every builder in this class, so it must be emptied
			// first or the previous procedure's text would be prepended to this one.
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
			// @Quitted is a caller-chosen marker put in front of the names of employees whose
			// RegQuitted is set; under SQL Server's default null-concatenation setting a NULL
			// marker makes those quitted employees' name columns NULL.
			_commandLine += "@Quitted varchar(50)\n";
			_commandLine += "AS \n";
			// The header lists the result sets in the order the SELECTs below produce them;
			// adding, removing or reordering a SELECT shifts the position of every later set.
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
			// NOCOUNT ON keeps row-count messages from being sent between the eleven result sets.
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "SELECT OfficeID, OfficeName  \n";
			_commandLine += "FROM Office \n";
			_commandLine += "ORDER BY OfficeName \n";
			_commandLine += "\n";
			// The inner join returns only actors that appear in both MainActor and BusinessActor,
			// so actors that are not businesses are left out.
			_commandLine += "SELECT MainActor.ActorID, CompanyName, Initials, BusinessLicenseID, Active, ActiveLicense, Enterprise_ID  \n";
			_commandLine += "FROM MainActor inner join BusinessActor on MainActor.ActorID = BusinessActor.ActorID\n";
			_commandLine += "ORDER BY CompanyName \n";
			_commandLine += "\n";
			// Name composition: the quitted marker, then Title, FirstName and LastName each
			// followed by a space only when present, then the quitted date. With Title NULL,
			// FirstName 'A', LastName 'B' and no RegQuitted, FullName is 'A B'. DisplayedName adds
			// the padded employee number first, giving '0007 A B' for EmployeeNo 7.
			_commandLine += "SELECT ActorID, "
				+ "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as FullName, "
				+ "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as DisplayedName, EmployeeLicenseID\n";
			// RIGHT('0000' + number, 4) pads to four digits: 7 becomes '00007' and then '0007'. A
			// number with more than four digits keeps only its last four, so 12345 shows as
			// '2345'.
			_commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted , Colour, Initials\n";
			_commandLine += "FROM EmployeeSimple \n";
			// The CASE sorts current employees (RegQuitted NULL, key 0) ahead of quitted ones (key
			// 1), and each group is then sorted by DisplayedName.
			_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
			_commandLine += "\n";
			_commandLine += "SELECT ActorID,Office_ID, "
				+ "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as FullName, "
				+ "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as DisplayedName, EmployeeLicenseID\n";
			_commandLine += "\t, FirstName, LastName, Title, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted,Initials \n";
			// Because of the LEFT JOIN, an employee with no office link still appears once with a
			// NULL Office_ID, and an employee linked to two offices appears twice.
			_commandLine += "FROM (EmployeeSimple LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
			_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
			_commandLine += "\n";
			// Same employee columns as the previous set plus EmployeeType, keyed by business
			// instead of office; the LEFT JOIN again keeps employees with no business link
			// (Business_ID NULL) and repeats those with several links.
			_commandLine += "SELECT ES.ActorID as Employee_ID, LEB.Business_ID, \n";
			_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as FullName, \n";
			_commandLine += "CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as DisplayedName, \n";
			_commandLine += "EmployeeLicenseID, FirstName, LastName, Title, \n";
			_commandLine += "RIGHT('0000' + Convert(varchar, EmployeeNo), 4) AS EmployeeNo, \n";
			_commandLine += "Active, ActiveLicense, RegQuitted, Initials, EmployeeType \n";
			_commandLine += "FROM (EmployeeSimple ES left JOIN lnkEmployeeBusiness LEB ON ES.ActorID = LEB.Employee_ID) \n";
			_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
			_commandLine += "\n";
			_commandLine += "SELECT TeamID, TeamName  \n";
			_commandLine += "FROM Team \n";
			_commandLine += "ORDER BY TeamName \n";
			_commandLine += "\n";
			// Lists only actors that have an EnterpriseActor row, with their company names sorted
			// alphabetically.
			_commandLine += "SELECT MainActor.ActorID, CompanyName  \n";
			_commandLine += "FROM MainActor inner Join EnterpriseActor On MainActor.ActorID = EnterpriseActor.ActorID\n";
			_commandLine += "ORDER BY CompanyName \n";
			_commandLine += "\n";
			_commandLine += "\n";
			// Pairs each enterprise with its businesses; the LEFT JOIN keeps an enterprise that
			// has no business as one row whose Business_ID, CompanyName and BusinessLicenseID are
			// NULL. CompanyName comes from the MAB alias, so it is the business's name, not the
			// enterprise's.
			_commandLine += "SELECT EnterpriseActor.ActorID AS Enterprise_ID, BusinessActor.ActorID AS Business_ID, MAB.CompanyName, BusinessLicenseID\n";
			_commandLine += "FROM ((MainActor MAE inner Join EnterpriseActor On MAE.ActorID = EnterpriseActor.ActorID) LEFT JOIN (BusinessActor inner Join MainActor MAB ON BusinessActor.ActorID = MAB.ActorID) ON EnterpriseActor.ActorID = BusinessActor.Enterprise_ID) \n";
			_commandLine += "ORDER BY MAB.CompanyName \n";
			_commandLine += "\n";
			// The base table is lnkTeamEmployee, so every team link appears; if a link points to
			// an employee missing from EmployeeSimple, the employee columns in that row are NULL.
			_commandLine += "SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + convertDanishYear + " as DisplayedName, EmployeeLicenseID\n";
			_commandLine += "\t, FirstName, LastName, RIGHT('0000' + Convert(varchar, EmployeeNo), 4)  AS EmployeeNo,Active, ActiveLicense, RegQuitted ,Initials\n";
			_commandLine += "FROM lnkTeamEmployee LEFT JOIN EmployeeSimple ON Employee_ID = ActorID\n";
			_commandLine += "ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
			_commandLine += "\n";
			_commandLine += "SELECT UserID, ShortName\n";
			_commandLine += "FROM [User]\n";
			_commandLine += "ORDER BY ShortName \n";
			_commandLine += "\n";
			_commandLine += "SELECT Business_ID, District_ID\n";
			_commandLine += "FROM [lnkDistrictBusiness]\n";
			_commandLine += "ORDER BY Business_ID \n";
			_commandLine += "\n";
			_commandLine += "RETURN";
			// Only the text built since the reset above is copied into the SP; the SP keeps this
			// string and the shared field is overwritten by the next builder.
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectOfficeByID", 570, OpusAppVer.Opus60, 0)]
		public SP SelectOfficeByID()
		{
			SP sp = new SP("SelectOfficeByID", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectOfficeByID \n";
			// The parameter defaults to 0, so calling the procedure without an ID looks up
			// OfficeID 0.
			_commandLine += "@OfficeID int = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/*\n";
			_commandLine += "Returns: \n";
			_commandLine += "Table Office \n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON; \n";
			// TS_Office is returned together with the data so a caller can pass it back for
			// timestamp-checked updates or deletes.
			_commandLine += "SELECT OfficeID, TS_Office, OfficeName \n";
			_commandLine += "FROM Office \n";
			_commandLine += "WHERE OfficeID = @OfficeID \n";
			_commandLine += "RETURN\n";

			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectOfficeList", 870, OpusAppVer.Opus60, 0)]
		public SP SelectOfficeList()
		{
			SP sp = new SP("SelectOfficeList", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectOfficeList\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tOffice \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\tSELECT   OfficeID, TS_Office,  OfficeName \n";
			_commandLine += "\tFROM\tOffice \n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectOfficeDynamic", 875, OpusAppVer.Opus60, 0)]
		public SP SelectOfficeDynamic()
		{
			SP sp = new SP("SelectOfficeDynamic", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectOfficeDynamic\n";
			// @Employee is a bit flag: 0 returns only the office list, 1 adds a second result set
			// with office-employee links.
			_commandLine += "@Employee bit = 0\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tOffice \n";
			_commandLine += "Table \tOfficeEmployee\tOptional\n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\n";
			// The office result set comes from executing SelectOfficeList, so any change to that
			// procedure's columns changes the first result set here as well.
			_commandLine += "Exec SelectOfficeList \n";
			_commandLine += "\n";
			_commandLine += "if (@Employee  = 1)\t\n";
			// Unlike SelectMainDataControlFiller, this reads the Employee table, adds no quitted
			// marker or date and does not sort current employees first; the name is built from the
			// padded number, Title, FirstName and LastName only.
			_commandLine += "\tSELECT Employee_ID, Office_ID, EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') as DisplayedName \n";
			_commandLine += "\tFROM lnkEmployeeWorksOffice LEFT JOIN Employee  ON Employee_ID = ActorID\n";
			_commandLine += "\tORDER BY DisplayedName \n";
			_commandLine += "\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectEnterpriseByID", 580, OpusAppVer.Opus60, 0)]
		public SP SelectEnterpriseByID()
		{
			SP sp = new SP("SelectEnterpriseByID", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectEnterpriseByID\n";
			_commandLine += "@EnterpriseID int \n";
			_commandLine += "AS \n";
			_commandLine += "SELECT * \n";
			_commandLine += "FROM\tEnterprise \n";
			_commandLine += "WHERE ActorID = @EnterpriseID \n";
			_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPhoneByID", 590, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
		public SP SelectPhoneByID()
		{
			// The three extra arguments mirror the longer OpusDB attribute on this method, with an
			// empty string passed where the attribute has OpusBuild.General.
			SP sp = new SP("SelectPhoneByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

			_commandLine = "";
			_commandLine += "\n";
			_commandLine += "CREATE PROCEDURE dbo.SelectPhoneByID \n";
			_commandLine += "@PhoneID int = 0, \n";
			_commandLine += "@MainActor_ID int = 0\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// A non-zero @PhoneID selects that single phone and @MainActor_ID is ignored.
			// Otherwise all phones of the actor are returned. With both parameters left at 0, the
			// query looks for phones of actor 0.
			_commandLine += "if (@PhoneID <> 0) \n";
			_commandLine += "\tSELECT     PhoneID, TS_Phone,Actor_ID,   PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone \n";
			_commandLine += "\tWHERE PhoneID = @PhoneID \n";
			_commandLine += "else \n";
			_commandLine += "\tSELECT     PhoneID, TS_Phone, Actor_ID,   PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone \n";
			_commandLine += "\tWHERE\t\tActor_ID = @MainActor_ID  \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectPhoneByType", 600, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
		public SP SelectPhoneByType()
		{
			SP sp = new SP("SelectPhoneByType", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectPhoneByType \n";
			// @Type chooses which actor table the Phone rows are joined to; the comment block
			// below lists the numbering.
			_commandLine += "@Type tinyint \n";
			_commandLine += "/* \n";
			_commandLine += "@Type = 1 Patient \n";
			_commandLine += "@Type = 2 Contact \n";
			_commandLine += "@Type = 3 Employee \n";
			_commandLine += "@Type = 4 Business \n";
			_commandLine += "@Type = 5 Enterprise \n";
			_commandLine += "@Type = 6 SpecialistCustomer\n";
			_commandLine += "@Type = 7 DentistCustomer\n";
			_commandLine += "@Type = 8 SocialInsuranceOffice \n";
			_commandLine += "@Type = 9 SocialService\n";
			_commandLine += "@Type = 10 TechnicianCustomer\n";
			_commandLine += "@Type = 11 InsuranceCompany\n";
			_commandLine += "@Type = 12 County\n";
			_commandLine += "@Type = 13 Municipality \n";
			_commandLine += "@Type = 14 CompanyCustomer\n";
			_commandLine += "@Type = 15 SocialInsurance\n";
			_commandLine += "*/ \n";
			_commandLine += " AS \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// Each branch returns the same nine Phone columns and differs only in the actor table
			// used in the inner join, so a phone is returned only when its Actor_ID exists in that
			// table. A @Type value that matches no IF branch, such as 16, makes the procedure
			// return no result set at all.
			_commandLine += "IF @Type = 1  \n";
			_commandLine += "\tSELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join PatientActor on Phone.Actor_ID = ActorID \n";
			_commandLine += "Else IF @Type = 2  \n";
			_commandLine += "\tSELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM        Phone inner join ContactActor on Phone.Actor_ID = ContactActor.ActorID \n";
			_commandLine += "Else IF @Type = 3  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join EmployeeActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 6  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join SpecialistActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 7  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join DentistActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 8  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join SocialInsuranceOfficeActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 9  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join SocialServiceActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 10  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join TechnicianActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 11  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join InsuranceCompanyActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 12  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join CountyActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 13  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join MunicipalityActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 14  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join CompanyCustomerActor on Phone.Actor_ID = ActorID\n";
			_commandLine += "Else IF @Type = 15  SELECT     PhoneID, TS_Phone, Actor_ID, PhoneType_ID, Priority, DisplayedNumber, LocalNumber, AreaCode, Country_ID \n";
			_commandLine += "\tFROM         Phone inner join SocialInsuranceActor on Phone.Actor_ID = ActorID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectRoomByID", 610, OpusAppVer.Opus60, 0)]
		public SP SelectRoomByID()
		{
			SP sp = new SP("SelectRoomByID", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectRoomByID \n";
			// Defaults to 0, so a call without @RoomID looks up RoomID 0.
			_commandLine += "@RoomID int = 0 \n";
			_commandLine += "AS\n";
			_commandLine += "/*\n";
			_commandLine += "Returns:\n";
			_commandLine += "Table Room\n";
			_commandLine += "*/\n";
			_commandLine += "SET NOCOUNT ON;\n";
			// [Description] is bracketed so the column name is not read as a keyword.
			_commandLine += "SELECT RoomID, TS_Room, RoomName, Office_ID, [Description] \n";
			_commandLine += "FROM Room \n";
			_commandLine += "WHERE RoomID = @RoomID \n";
			_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectRoomList", 880, OpusAppVer.Opus60, 0)]
		public SP SelectRoomList()
		{
			SP sp = new SP("SelectRoomList", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectRoomList\n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tRoom \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "SELECT   RoomID, TS_Room, RoomName, Office_ID, [Description] \n";
			_commandLine += "FROM Room\n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("InsertRoom", 890, OpusAppVer.Opus60, 0)]
		public SP InsertRoom()
		{
			SP sp = new SP("InsertRoom", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.InsertRoom\n";
			_commandLine += "(\n";
			_commandLine += "\t@Office_ID int,\n";
			_commandLine += "\t@RoomName varchar(20),\n";
			_commandLine += "\t@Description varchar(300)  \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			// NOCOUNT OFF lets the rows-affected count of the INSERT reach the caller before the
			// SELECT result.
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "INSERT INTO Room\n";
			_commandLine += "\t([Office_ID], [RoomName], [Description])\n";
			_commandLine += "VALUES(@Office_ID,@RoomName,@Description);\n";
			// @@IDENTITY is the last identity value created in this session, so the new room is
			// read back at once, including the TS_Room timestamp the server gave it, and the
			// caller needs no second query.
			_commandLine += "Exec SelectRoomByID @RoomID = @@IDENTITY\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("DeleteRoom", 900, OpusAppVer.Opus60, 0)]
		public SP DeleteRoom()
		{
			SP sp = new SP("DeleteRoom", OpusAppVer.Opus60, 0);
			
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.DeleteRoom\n";
			_commandLine += "( \n";
			_commandLine += "@RoomID int, \n";
			// @TS_Room is the room's timestamp as the caller last read it. The DELETE removes the
			// row only if it is unchanged since then, so 0 rows affected means the room was
			// changed by someone else or no longer exists.
			_commandLine += "@TS_Room timestamp \n";
			_commandLine += ") \n";
			_commandLine += "AS\n";
			// NOCOUNT OFF keeps the DELETE's rows-affected count, which is the only way a caller
			// can tell whether the timestamp matched.
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "DELETE FROM Room WHERE (RoomID = @RoomID)  AND (TS_Room = @TS_Room)\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateRoom", 910, OpusAppVer.Opus60, 0)]
		public SP UpdateRoom()
		{
			SP sp = new SP("UpdateRoom", OpusAppVer.Opus60, 0);
			
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.UpdateRoom\n";
			_commandLine += "(\n";
			_commandLine += "\t@RoomID int,\n";
			_commandLine += "\t@TS_Room timestamp,\n";
			_commandLine += "\t@Office_ID int,\n";
			_commandLine += "\t@RoomName varchar(20),\n";
			_commandLine += "\t@Description varchar(300)  \n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "SET NOCOUNT OFF;\n";
			_commandLine += "\tUPDATE Room\n";
			_commandLine += "\tSET [Office_ID]=@Office_ID, [RoomName]=@RoomName, [Description]=@Description\n";
			// The timestamp in the WHERE clause makes the update succeed only if the row is
			// unchanged since the caller read it; on a mismatch no row is updated.
			_commandLine += "\tWHERE     (RoomID = @RoomID) AND (TS_Room= @TS_Room);\n";
			_commandLine += "\n";
			// The room is read back whether or not the UPDATE matched, so after a timestamp
			// mismatch the caller gets the values already in the database with their current
			// TS_Room, not the values it sent.
			_commandLine += "Exec SelectRoomByID @RoomID = @RoomID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectSettingList", 620, OpusAppVer.Opus60, 0)]
		public SP SelectSettingList()
		{
			SP sp = new SP("SelectSettingList", OpusAppVer.Opus60, 0);
			
			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectSettingList \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tSetting \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// Returns every setting with its group, code, type, data type and default value, in no
			// set order because there is no ORDER BY.
			_commandLine += "SELECT SettingID, TS_Setting, SettingGroupCode, SettingCode, SettingType, Description, SettingDataType, DefaultValue \n";
			_commandLine += "FROM Setting \n";
			_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectTeamByID", 630, OpusAppVer.Opus60, 0)]
		public SP SelectTeamByID()
		{
			SP sp = new SP("SelectTeamByID", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectTeamByID \n";
			_commandLine += "@TeamID int = 0, \n";
			_commandLine += "@Employee_ID int = 0 \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tTeam \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			// A non-zero @Employee_ID takes priority and returns every team that employee is
			// linked to, with an extra Employee_ID column. Only when it is 0 is @TeamID used,
			// returning one team with two columns. The shape of the result set therefore depends
			// on which parameter is passed.
			_commandLine += "if  (@Employee_ID <> 0) \n";
			_commandLine += "\tSELECT   TeamID, TeamName, Employee_ID \n";
			_commandLine += "\tFROM\tTeam INNER JOIN lnkTeamEmployee ON TeamID = Team_ID \n";
			_commandLine += "\tWHERE Employee_ID = @Employee_ID \n";
			_commandLine += "else \n";
			_commandLine += "\tSELECT   TeamID, TeamName \n";
			_commandLine += "\tFROM\tTeam \n";
			_commandLine += "\tWHERE TeamID = @TeamID \n";
			_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectTeamList", 640, OpusAppVer.Opus60, 0)]
		public SP SelectTeamList()
		{
			SP sp = new SP("SelectTeamList", OpusAppVer.Opus60, 0);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectTeamList \n";
			_commandLine += "AS \n";
			_commandLine += "/* \n";
			_commandLine += "Returns: \n";
			_commandLine += "Table \tTeam with employee_ID \n";
			_commandLine += "*/ \n";
			_commandLine += "SET NOCOUNT ON; \n";
			_commandLine += "\tSELECT   TeamID, TeamName \n";
			_commandLine += "\tFROM\tTeam  \n";
			_commandLine += "RETURN \n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("SelectUserByID", 650, OpusAppVer.Opus71, 2996)]
		public SP SelectUserByID()
		{
			SP sp = new SP("SelectUserByID", OpusAppVer.Opus71, 2996);

			_commandLine = "";
			_commandLine += "CREATE PROCEDURE dbo.SelectUserByID \n";
			_commandLine += "@UserID int \n";
			_commandLine += "AS \n";
			_commandLine += "\n";
			// The pieces are appended without line breaks; the leading tab in each following piece
			// keeps the column names apart in the SQL text.
			_commandLine += "\tSELECT UserID, TS_User, ExternalUser_ID, Employee_ID, [FullName],";
			_commandLine += "\tShortName, Username, Description, Active, RegDeletedDate, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate, UsePKILogin";
			_commandLine += "\t, EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SfmAdmin, SfmAssistant ";
			_commandLine += "\t\n";
			_commandLine += "\tFROM [User] \n";
			_commandLine += "\tWHERE UserID = @UserID \n";
			_commandLine += "RETURN\n";
			sp.CommandLine = _commandLine;
			return sp;
		}

		[OpusDB("UpdateAddress", 660, OpusAppVer.Opus60, 0)]
		public SP UpdateAddress()
		{
			SP sp = new SP("UpdateAddress", OpusAppVer.Opus60, 0);
			
			_commandLine = "";
			// The leading space before CREATE does not change how SQL Server parses the script.
			_commandLine += " CREATE PROCEDURE dbo.UpdateAddress \n";
			_commandLine += "( \n";
			_commandLine += "\t@AddressID int, \n";
			_commandLine += "\t@TS_Address timestamp, \n";
			_commandLine += "\t@MainActor_ID int, \n";
			_commandLine += "\t@Country_ID int, \n";
			_commandLine += "\t@Priority tinyint, \n";
			_commandLine += "\t@Name varchar(20), \n";
			_commandLine += "\t@Address1 varchar(50), \n";
			_commandLine += "\t@Address2 varchar(50), \n";
			_commandLine += "\t@City varchar(50), \n";
			_commandLine += "\t@PostalCode varchar(10), \n";
			_commandLine += "\t@MunicipalityCode varchar(4),\n";
			_commandLine += "\t@AddressDiffer bit \n";
			_commandLine += "  \n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			_commandLine += "\tSET NOCOUNT OFF; \n";
			_commandLine += "UPDATE    Address \n";
			// Actor_ID is overwritten from @MainActor_ID, so an update can move an address to
			// another actor. Every column is set on each call, so the caller must send all current
			// values, not only the changed ones.
			_commandLine += "SET              Priority = @Priority, Actor_ID = @MainActor_ID, [Name] = @Name, Address1 = @Address1, Address2 = @Address2, City = @City,  \n";
			_commandLine += "                      PostalCode = @PostalCode, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer, Country_ID = @Country_ID\n";
			// As with rooms, the timestamp condition lets the update through only if the address
			// is unchanged since it was read; otherwise 0 rows are affected.
			_commandLine += "WHERE     (AddressID = @AddressID) AND (TS_Address = @TS_Address); \n";
			// Returns the stored address row after the update attempt by executing
			// SelectAddressByID with the same ID, so the caller receives the new TS_Address for
			// its next change.
			_commandLine += "Exec SelectAddressByID @AddressID = @AddressID\n";
			sp.CommandLine = _commandLine;
			return sp;
		}
	}
}
