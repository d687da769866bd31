/*
 * Supplies the successive CREATE PROCEDURE texts for two stored procedures, SelectEmployeeByID and
 * SelectEmployeeList, with one method per build step. Each method carries an OpusDB attribute that
 * gives the procedure name, a number, and a starting and ending version/build. It then creates an
 * SP with the same name and range, appends the T-SQL line by line, stores the text in CommandLine
 * and returns the SP. The methods form a chain: each one starts at the build where the previous
 * one for the same procedure ends, and most steps add columns to the select list. Older methods
 * build the text in the class-level _commandLine field, while newer ones use a local string.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The attribute and the SP constructor below repeat the same range: from Opus71 build 1856
        /// to Opus71 build 1870. The method suffix equals the ending build. Every
        /// SelectEmployeeByID attribute passes 490 as its second argument, and every
        /// SelectEmployeeList attribute passes 520. When you edit a range, change the attribute and
        /// the constructor together so they still agree.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1870)]
        public SP SelectEmployeeByID1870()
        {
            // The fourth constructor argument is an empty string in every method here. The
            // remaining arguments mirror the attribute's version/build pair at each end.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 1856, "", OpusAppVer.Opus71, 1870);
            // _commandLine is a field and not a local, so it is cleared first; otherwise text left
            // by an earlier method call would be prefixed to this procedure.
            _commandLine = "";
            // Each appended piece ends with \n, so the stored procedure keeps one source line per
            // append. The leading spaces before CREATE are ignored by SQL Server.
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            // The only input is an int ActorID. An id that matches no row makes the SELECT return
            // an empty result set rather than an error.
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            // This block comment is inside the procedure body, so it is stored with the definition
            // on the server but has no effect on the result.
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            // The employee number is left-padded to four characters. For example, 7 becomes
            // '0000'+'7' = '00007', and RIGHT(...,4) gives '0007'. A number longer than four
            // digits loses its leading digits: 12345 gives '2345'. Under default
            // null-concatenation settings, a NULL EmployeeNo yields NULL.
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            // [Work] is bracket-quoted so the name is always read as an identifier.
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness,\n";
            // The trailing comma continues the column list into the CHECKSUM expression on the
            // next line. Any column added here must keep a comma after it for the SELECT to parse.
            _commandLine += "   HasDNumber,\n";
            // The checksum covers only these six columns, so changes in any other column leave it
            // unchanged. CHECKSUM follows column collation, so under a case-insensitive collation
            // two names that differ only in case can give the same value.
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            // Filters on ActorID, which is the first column returned, so the caller gets back the
            // id it passed in.
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            // A bare RETURN ends the procedure with status 0.
            _commandLine += "RETURN\n";
            // The text is handed to the SP only after every line has been appended.
            _sp.CommandLine = _commandLine;
            return _sp;
        }


        /// <summary>
        /// Covers Opus71 builds 1870 to 1925. The procedure text matches the 1870 method line for
        /// line, so only the version range differs.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1925)]
        public SP SelectEmployeeByID1925()
        {
            // The starting build 1870 equals the ending build of SelectEmployeeByID1870, which
            // links the two steps.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 1870, "", OpusAppVer.Opus71, 1925);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness,\n";
            _commandLine += "   HasDNumber,\n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers builds 1925 to 2379. The only change to the SQL is one new column in the select
        /// list.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 1925, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2379)]
        public SP SelectEmployeeByID2379()
        {
            // Starting build 1925 matches where SelectEmployeeByID1925 ends.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 1925, "", OpusAppVer.Opus71, 2379);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            // WorkerGroup_ID is appended after WorkPeriodNoBusiness and before HasDNumber. Columns
            // keep their earlier order, so callers reading by position still see the older columns
            // where they were.
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            _commandLine += "   HasDNumber,\n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2379 to 2388 and adds two columns on a line of their own between
        /// WorkerGroup_ID and HasDNumber.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2388)]
        public SP SelectEmployeeByID2388()
        {
            // Starting build 2379 matches the ending build of the previous step.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2379, "", OpusAppVer.Opus71, 2388);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            // The trailing comma on this new line keeps the list joined to the HasDNumber line
            // that follows.
            _commandLine += "   EPrescriptionUsername, EPrescriptionPassword, \n";
            _commandLine += "   HasDNumber,\n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2388 to 2433 and adds BudgetedHourlyRevenue to the line introduced in the
        /// previous step.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2433)]
        public SP SelectEmployeeByID2433()
        {
            // Starting build 2388 equals the ending build of SelectEmployeeByID2388.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2388, "", OpusAppVer.Opus71, 2433);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            // The new column goes at the end of this line, after EPrescriptionPassword, and keeps
            // the trailing comma.
            _commandLine += "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, \n";
            _commandLine += "   HasDNumber,\n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2433 to 2512 and adds IndependentPractitioner to the same line.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2512)]
        public SP SelectEmployeeByID2512()
        {
            // Starting build 2433 continues the chain from SelectEmployeeByID2433.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2433, "", OpusAppVer.Opus71, 2512);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            _commandLine += "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, \n";
            _commandLine += "   HasDNumber,\n";
            _commandLine += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2512 to 2724 and adds NationalRegistryId. From this method on, the text is
        /// built in a local string.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2512, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2724)]
        public SP SelectEmployeeByID2724()
        {
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2512, "", OpusAppVer.Opus71, 2724);
            // Using a local instead of the _commandLine field means this method neither reads nor
            // overwrites shared state. The empty start plays the role that the field reset plays
            // in the older methods.
            string _str = "";
            _str += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _str += "@EmployeeID int \n";
            _str += "AS \n";
            _str += "/* \n";
            _str += "Returns: \n";
            _str += "Table \tEmployee \n";
            _str += "*/ \n";
            _str += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _str += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _str += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _str += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            // NationalRegistryId ends this line; the trailing comma carries the list on to the
            // next appended line.
            _str += "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, NationalRegistryId, \n";
            _str += "   HasDNumber,\n";
            _str += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _str += "\tFROM  Employee \n";
            _str += "\tWHERE ActorID = @EmployeeID \n";
            _str += "RETURN\n";
            // The local string is assigned to CommandLine exactly as the field was in the older
            // methods, so the returned SP has the same shape.
            _sp.CommandLine = _str;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2724 to 2990 and adds a line with two more columns before HasDNumber.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2724, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2990)]
        public SP SelectEmployeeByID2990()
        {
            // Starting build 2724 matches the ending build of SelectEmployeeByID2724.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2724, "", OpusAppVer.Opus71, 2990);
            string _str = "";
            _str += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _str += "@EmployeeID int \n";
            _str += "AS \n";
            _str += "/* \n";
            _str += "Returns: \n";
            _str += "Table \tEmployee \n";
            _str += "*/ \n";
            _str += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _str += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _str += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _str += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            _str += "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, NationalRegistryId, \n";
            // Inserted between the NationalRegistryId line and the HasDNumber line; its trailing
            // comma keeps the column list continuous.
            _str += "   ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource, \n";
            _str += "   HasDNumber,\n";
            _str += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _str += "\tFROM  Employee \n";
            _str += "\tWHERE ActorID = @EmployeeID \n";
            _str += "RETURN\n";
            _sp.CommandLine = _str;
            return _sp;
        }

        /// <summary>
        /// Covers builds 2990 to 3085, the last SelectEmployeeByID step shown, and adds SfmAdmin.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 2990, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3085)]
        public SP SelectEmployeeByID3085()
        {
            // Starting build 2990 equals the ending build of SelectEmployeeByID2990.
            SP _sp = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 2990, "", OpusAppVer.Opus71, 3085);
            string _str = "";
            _str += "  CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _str += "@EmployeeID int \n";
            _str += "AS \n";
            _str += "/* \n";
            _str += "Returns: \n";
            _str += "Table \tEmployee \n";
            _str += "*/ \n";
            _str += "\tSELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _str += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _str += "\tSpecialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _str += "   DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\n";
            _str += "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, NationalRegistryId, \n";
            _str += "   ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource, \n";
            // SfmAdmin is added after HasDNumber on the same line. The comma after it is what
            // still links the list to the CHECKSUM line.
            _str += "   HasDNumber, SfmAdmin,\n";
            _str += "\tCHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _str += "\tFROM  Employee \n";
            _str += "\tWHERE ActorID = @EmployeeID \n";
            _str += "RETURN\n";
            _sp.CommandLine = _str;
            return _sp;
        }

        /// <summary>
        /// The first SelectEmployeeList step, covering Opus60 builds 1252 to 1316. This is a
        /// different procedure from SelectEmployeeByID and has its own chain of ranges.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1252, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1316)]
        public SP SelectEmployeeList1316()
        {
            // The name and range mirror the attribute above, as in every method of the chain.
            SP _sp = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1252, "", OpusAppVer.Opus60, 1316);
            _commandLine = "";
            // There is no parameter list, so AS follows the procedure name directly.
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            // SET NOCOUNT ON suppresses the rows-affected message, so the caller receives only the
            // result set. The SelectEmployeeByID texts do not include this line.
            _commandLine += "SET NOCOUNT ON; \n";
            // Pads to three characters, not four as in SelectEmployeeByID. For example, 7 gives
            // '0007', then RIGHT(...,3) gives '007'. A number like 1234 gives '0001234' and is cut
            // to '234'.
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, \n";
            // BINARY_CHECKSUM compares raw bytes, so it is case-sensitive, unlike the CHECKSUM
            // used in SelectEmployeeByID. For the same row, the two procedures generally return
            // different [CheckSum] values.
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            // There is no WHERE clause, so every row of Employee is returned. An empty table gives
            // an empty result set.
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers Opus60 builds 1316 to 1434. It adds Specialist and ServicePermission at the end
        /// of the fourth select line.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1316, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1434)]
        public SP SelectEmployeeList1434()
        {
            // Starting build 1316 equals the ending build of SelectEmployeeList1316.
            SP _sp = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1316, "", OpusAppVer.Opus60, 1434);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            // Both new columns come after PrescriptionID, and the trailing comma still joins the
            // list to the BINARY_CHECKSUM line.
            _commandLine += " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers Opus60 build 1434 up to Opus62 build 1646, so this step spans two application
        /// versions. It adds a Country column.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
        public SP SelectEmployeeList1646()
        {
            // The range starts in Opus60 and ends in Opus62, matching the attribute's mixed pair.
            SP _sp = new SP("SelectEmployeeList", OpusAppVer.Opus60, 1434, "", OpusAppVer.Opus62, 1646);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            // Country is placed between PersonalNo and OrgNo, which is the same relative position
            // it has in SelectEmployeeByID.
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers Opus62 build 1646 to Opus70 build 1796 and adds OptionalEmployeeNo.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1796)]
        public SP SelectEmployeeList1796()
        {
            // Starting at Opus62 build 1646 continues from SelectEmployeeList1646.
            SP _sp = new SP("SelectEmployeeList", OpusAppVer.Opus62, 1646, "", OpusAppVer.Opus70, 1796);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // OptionalEmployeeNo follows the padded EmployeeNo, as in SelectEmployeeByID. The
            // padding itself stays at three digits here.
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";
            _sp.CommandLine = _commandLine;
            return _sp;
        }

        /// <summary>
        /// Covers Opus70 builds 1796 to 1802, the last SelectEmployeeList step shown, and adds
        /// EmailExtranet.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus70, 1796, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1802)]
        public SP SelectEmployeeList1802()
        {
            // Starting build 1796 equals the ending build of SelectEmployeeList1796.
            SP _sp = new SP("SelectEmployeeList", OpusAppVer.Opus70, 1796, "", OpusAppVer.Opus70, 1802);
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tEmployee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine += "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            // EmailExtranet is appended after ActorType at the end of this line. Its trailing
            // comma joins the list to the DisplayedName line below.
            _commandLine += "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine += " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine += "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "\tFROM  Employee \n";
            _commandLine += "RETURN\n";
            // As in the other _commandLine methods, the field still holds this text after the
            // call, until the next method resets it.
            _sp.CommandLine = _commandLine;
            return _sp;
        }
    }
}
