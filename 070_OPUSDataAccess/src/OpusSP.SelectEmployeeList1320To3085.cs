/*
 * Builds, as text, the CREATE PROCEDURE scripts for the SelectEmployeeList and InsertMaterialItem
 * stored procedures, one script per version range, and hands each back wrapped in an SP object.
 * Every method follows the same path: it creates an SP with the procedure name and the start and
 * end version and build taken from its OpusDB attribute, clears the shared _commandLine field,
 * appends the script piece by piece, copies the finished string into the SP's CommandLine, and
 * returns it. The _commandLine field is shared by all these methods, so its value after any call
 * belongs only to the method called last. Across the SelectEmployeeList methods the ranges chain
 * end to start, and each later range keeps the same query while adding result columns.
 */
using System;
using Microsoft.SqlServer.Management;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using OPUS.Main;


namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The attribute carries the procedure name, a number, a start version and build, a build
        /// type and an end version and build. The SP constructor below repeats the same version
        /// pairs, so a change to a range has to be made in both places. This range ends at build
        /// 1804, where the next method's range starts.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus70, 1802, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1804)]
        public SP SelectEmployeeList1804()
        {
            // The SP is created first, but the script is attached only at the end. Until that
            // happens its CommandLine has not been set by this method.
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus70, 1802, "", OpusAppVer.Opus70, 1804);

            // The field is cleared first because it still holds the script from whichever method
            // ran before. Without this reset the new script would be appended to the old one and
            // could not be executed.
            _commandLine = "";

            // The text starts with CREATE rather than ALTER, so running it succeeds only on a
            // database where no object named dbo.SelectEmployeeList exists yet. The leading space
            // has no effect on SQL Server.
            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            // This block is a SQL comment inside the procedure body, so the server stores it as
            // part of the procedure definition.
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            // SET NOCOUNT ON stops the server from sending row-count messages, so a client reading
            // the result only gets the Employee rows.
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            // Convert(varchar, …) with no length gives up to 30 characters, and RIGHT keeps the
            // last four. For example, EmployeeNo 7 becomes '00007' and then '0007', while 12345
            // becomes '000012345' and then '2345', losing its leading digit. Under the default
            // null-concatenation setting, a NULL EmployeeNo stays NULL.
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            // Work is wrapped in brackets because WORK is a T-SQL keyword (as in COMMIT WORK).
            // Without the brackets the column could not be used as a plain name here.
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            // This fragment has no trailing newline. The next fragment begins with a tab, and that
            // tab is the only thing separating the two tokens, so any later edit must keep
            // whitespace at one of the two edges.
            _commandLine = _commandLine + "  HasDNumber,";
            // BINARY_CHECKSUM reads the raw table columns, not the padded EmployeeNo alias above,
            // because expressions in a SELECT list cannot refer to aliases from the same list.
            // Only these six columns feed the value, so a change to Email, Address1 or any other
            // column leaves [CheckSum] as it was.
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            // A RETURN with no value ends the procedure with status 0.
            _commandLine = _commandLine + "RETURN\n";

            // Strings in C# are immutable, so CommandLine keeps this exact text even after a later
            // method clears and rebuilds _commandLine.
            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range runs from build 1804 to 1869 within Opus70. The script it builds is the same,
        /// character for character, as the previous method's.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus70, 1804, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1869)]
        public SP SelectEmployeeList1869()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus70, 1804, "", OpusAppVer.Opus70, 1869);

            _commandLine = "";

            // The column list and its order match the previous script, so any caller that reads
            // columns by position sees no change across this step.
            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range crosses from Opus70 build 1869 to Opus71 build 1858. Its end build is lower
        /// than its start build, so build numbers alone do not order the ranges; the version value
        /// has to be compared as well. The script is unchanged from the previous method.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1858)]
        public SP SelectEmployeeList1858()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus70, 1869, "", OpusAppVer.Opus71, 1858);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission,\n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// Starting at Opus71 build 1858 and ending at 1870, this is the first script whose output
        /// has a new column.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 1858, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1870)]
        public SP SelectEmployeeList1870()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 1858, "", OpusAppVer.Opus71, 1870);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            // WorkPeriodNoBusiness is inserted after ServicePermission, which moves HasDNumber and
            // CheckSum one position later. This matters to any reader that uses column ordinals.
            _commandLine = _commandLine + " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// The range covered here is Opus71 build 1870 to 2379, as given by the attribute and the
        /// constructor, even though the method name carries 2373. The script is identical to the
        /// previous method's.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2379)]
        public SP SelectEmployeeList2373()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 1870, "", OpusAppVer.Opus71, 2379);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + " DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range, 2379 to 2388, adds two columns in an extra fragment placed before
        /// HasDNumber. The indentation change on the line before only affects the stored text, not
        /// the result.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2388)]
        public SP SelectEmployeeList2388()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 2379, "", OpusAppVer.Opus71, 2388);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + "   DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            // The trailing comma here, with the one after HasDNumber, keeps the select list valid
            // because BINARY_CHECKSUM is always the last item.
            _commandLine = _commandLine + "   EPrescriptionUsername, EPrescriptionPassword, \n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range, 2388 to 2433, extends the previous list by BudgetedHourlyRevenue, placed
        /// after the two EPrescription columns.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2433)]
        public SP SelectEmployeeList2433()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 2388, "", OpusAppVer.Opus71, 2433);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + "   DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            // Extending the list only means adding names before the trailing comma of this
            // fragment, so HasDNumber and CheckSum stay the last two columns.
            _commandLine = _commandLine + "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, \n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range, 2433 to 2725, adds IndependentPractitioner at the end of the same fragment.
        /// Everything else matches the previous script.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2725)]
        public SP SelectEmployeeList2725()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 2433, "", OpusAppVer.Opus71, 2725);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + "   DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            _commandLine = _commandLine + "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, \n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range runs from Opus71 build 2995 to 3085, following the 2725-to-2995 range defined
        /// further down. Its place in the file therefore does not follow the order of the version
        /// chain.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 2995, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3085)]
        public SP SelectEmployeeList3085()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 2995, "", OpusAppVer.Opus71, 3085);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + "   DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            // These are the same columns as in the 2995 script. The only difference in this
            // version is the SfmAdmin fragment after HasDNumber.
            _commandLine = _commandLine + "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource, \n";
            _commandLine = _commandLine + "  HasDNumber,";
            // Like HasDNumber, this fragment has no newline. Its leading spaces separate it from
            // the comma before it, and the tab in the next fragment separates it from
            // BINARY_CHECKSUM.
            _commandLine = _commandLine + "  SfmAdmin,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// This range, 2725 to 2995, is where the chain continues from the 2725 method and leads
        /// into the 3085 method above. It adds the two ConcurrentWebBookings columns.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 2725, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2995)]
        public SP SelectEmployeeList2995()
        {
            SP SelectEmployeeList = new SP("SelectEmployeeList", OpusAppVer.Opus71, 2725, "", OpusAppVer.Opus71, 2995);

            _commandLine = "";

            _commandLine = _commandLine + " CREATE PROCEDURE dbo.SelectEmployeeList \n";
            _commandLine = _commandLine + "AS \n";
            _commandLine = _commandLine + "/* \n";
            _commandLine = _commandLine + "Returns: \n";
            _commandLine = _commandLine + "Table \tEmployee \n";
            _commandLine = _commandLine + "*/ \n";
            _commandLine = _commandLine + "SET NOCOUNT ON; \n";
            _commandLine = _commandLine + "\tSELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \n";
            _commandLine = _commandLine + "\tEmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \n";
            _commandLine = _commandLine + "\tHome, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \n";
            _commandLine = _commandLine + "   DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\n";
            // These two columns come after IndependentPractitioner and before HasDNumber, and no
            // SfmAdmin fragment follows. That keeps this output one column shorter than the 3085
            // one.
            _commandLine = _commandLine + "   EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource, \n";
            _commandLine = _commandLine + "  HasDNumber,";
            _commandLine = _commandLine + "\tBINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine = _commandLine + "\tFROM  Employee \n";

            _commandLine = _commandLine + "RETURN\n";

            SelectEmployeeList.CommandLine = this._commandLine;
            return SelectEmployeeList;
        }

        /// <summary>
        /// Insert Material Item
        /// </summary>
        [OpusDB("InsertMaterialItem", 2179, OpusAppVer.Opus60, 1206, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1320)]
        public SP InsertMaterialItem1320()
        {
            // This range runs from Opus60 build 1206 to 1320, and the next InsertMaterialItem
            // method starts at 1320. Here the procedure takes only a journal id and a material
            // GUID.
            SP InsertMaterialItem = new SP("InsertMaterialItem", OpusAppVer.Opus60, 1206, "", OpusAppVer.Opus60, 1320);

            _commandLine = "";

            // The square brackets around schema and name are plain T-SQL quoting. As with the
            // other scripts, CREATE fails if the procedure already exists.
            _commandLine = _commandLine + "CREATE PROCEDURE [dbo].[InsertMaterialItem]\n";
            _commandLine = _commandLine + "\t-- Add the parameters for the stored procedure here\n";
            _commandLine = _commandLine + "\t@JournalID int,\n";
            _commandLine = _commandLine + "\t@MaterialGUID uniqueidentifier\n";
            _commandLine = _commandLine + "AS\n";
            _commandLine = _commandLine + "BEGIN\n";
            _commandLine = _commandLine + "\t-- SET NOCOUNT ON added to prevent extra result sets from\n";
            _commandLine = _commandLine + "\t-- interfering with SELECT statements.\n";
            _commandLine = _commandLine + "\tSET NOCOUNT ON;\n";
            _commandLine = _commandLine + "\n";
            // The locals are declared without values, so they start as NULL. They stay NULL if the
            // lookup below finds nothing.
            _commandLine = _commandLine + "\tdeclare @ArticleID varchar(50)\t\n";
            _commandLine = _commandLine + "\tdeclare @ArticleNumber varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @ArticleName varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @PrintOutText varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @OpusArticleRegDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @ManufacturingDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @ExpireDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @BatchID varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @Manufacturer varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @OpusArticleType tinyint\n";
            _commandLine = _commandLine + "\t\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "    -- Insert statements for procedure here\n";
            _commandLine = _commandLine + "\n";
            // A variable-assigning SELECT that matches no row leaves every variable unchanged, so
            // the INSERT below still runs and writes a row whose copied columns are all NULL. If
            // several rows match, the variables keep the values from the last row the server
            // processes.
            _commandLine = _commandLine + "\tselect @ArticleID = ArticleID, @ArticleNumber = ArticleNumber, @ArticleName = ArticleName, @PrintOutText =PrintOutText,\n";
            _commandLine = _commandLine + "\t\t\t\t@OpusArticleRegDate = OpusRegDate, @ManufacturingDate = ManufacturingDate, @ExpireDate = ExpireDate,\n";
            _commandLine = _commandLine + "\t\t\t\t@BatchID = BatchID, @Manufacturer = Manufacturer, @OpusArticleType = OpusArticleType\n";
            // Any source value longer than 50 characters is cut to 50 when it is assigned to one
            // of the varchar(50) variables above.
            _commandLine = _commandLine + "\tfrom MaterialRegister where MaterialRegisterGUID = @MaterialGUID\n";
            _commandLine = _commandLine + "\n";
            // The journal id goes into DentalRecord_ID, and MaterialRegister.OpusRegDate goes into
            // MaterialItem.OpusArticleRegDate. Column names therefore differ between the two
            // tables even where the data is copied as is.
            _commandLine = _commandLine + "\tINSERT INTO MaterialItem(DentalRecord_ID, ArticleID, ArticleNumber, ArticleName, PrintOutText, \n";
            _commandLine = _commandLine + "\t\t\t\t\t\t\t OpusArticleRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, OpusArticleType)\n";
            _commandLine = _commandLine + "\tVALUES (@JournalID, @ArticleID, @ArticleNumber, @ArticleName, @PrintOutText,\t@OpusArticleRegDate, \n";
            _commandLine = _commandLine + "\t\t\t@ManufacturingDate, @ExpireDate, @BatchID, @Manufacturer, @OpusArticleType)\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "END\n";

            // The script is attached to the SP only after it is complete, so the returned object
            // never holds a partial script.
            InsertMaterialItem.CommandLine = this._commandLine;
            return InsertMaterialItem;
        }

        /// <summary>
        /// Insert Material Item
        /// </summary>
        [OpusDB("InsertMaterialItem", 2179, OpusAppVer.Opus60, 1320, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1507)]
        public SP InsertMaterialItem()
        {
            // This range starts at Opus60 build 1320, where the previous InsertMaterialItem range
            // ends, and runs to Opus62 build 1507. The method name has no number, but the
            // attribute and the constructor still fix its range.
            SP InsertMaterialItem = new SP("InsertMaterialItem", OpusAppVer.Opus60, 1320, "", OpusAppVer.Opus62, 1507);

            _commandLine = "";

            _commandLine = _commandLine + "CREATE PROCEDURE [dbo].[InsertMaterialItem]\n";
            _commandLine = _commandLine + "\t-- Add the parameters for the stored procedure here\n";
            // @LinjeNr is declared first. A caller that passes arguments by position must supply
            // it ahead of @JournalID, or the line number and journal id end up swapped.
            _commandLine = _commandLine + "\t@LinjeNr int,\n";
            _commandLine = _commandLine + "\t@JournalID int,\n";
            _commandLine = _commandLine + "\t@MaterialGUID uniqueidentifier\n";
            _commandLine = _commandLine + "AS\n";
            _commandLine = _commandLine + "BEGIN\n";
            _commandLine = _commandLine + "\t-- SET NOCOUNT ON added to prevent extra result sets from\n";
            _commandLine = _commandLine + "\t-- interfering with SELECT statements.\n";
            _commandLine = _commandLine + "\tSET NOCOUNT ON;\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "\tdeclare @ArticleID varchar(50)\t\n";
            _commandLine = _commandLine + "\tdeclare @ArticleNumber varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @ArticleName varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @PrintOutText varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @OpusArticleRegDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @ManufacturingDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @ExpireDate datetime\n";
            _commandLine = _commandLine + "\tdeclare @BatchID varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @Manufacturer varchar(50)\n";
            _commandLine = _commandLine + "\tdeclare @OpusArticleType tinyint\n";
            _commandLine = _commandLine + "\t\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "    -- Insert statements for procedure here\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "\tselect @ArticleID = ArticleID, @ArticleNumber = ArticleNumber, @ArticleName = ArticleName, @PrintOutText =PrintOutText,\n";
            _commandLine = _commandLine + "\t\t\t\t@OpusArticleRegDate = OpusRegDate, @ManufacturingDate = ManufacturingDate, @ExpireDate = ExpireDate,\n";
            _commandLine = _commandLine + "\t\t\t\t@BatchID = BatchID, @Manufacturer = Manufacturer, @OpusArticleType = OpusArticleType\n";
            _commandLine = _commandLine + "\tfrom MaterialRegister where MaterialRegisterGUID = @MaterialGUID\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "\tINSERT INTO MaterialItem(DentalRecord_ID, ArticleID, ArticleNumber, ArticleName, PrintOutText, \n";
            // LineNo is bracketed because LINENO is a reserved T-SQL keyword. Its value is
            // @LinjeNr, which the VALUES list passes last to match this column's position.
            _commandLine = _commandLine + "\t\t\t\t\t\t\t OpusArticleRegDate, ManufacturingDate, ExpireDate, BatchID, Manufacturer, OpusArticleType, [LineNo])\n";
            _commandLine = _commandLine + "\tVALUES (@JournalID, @ArticleID, @ArticleNumber, @ArticleName, @PrintOutText,\t@OpusArticleRegDate, \n";
            _commandLine = _commandLine + "\t\t\t@ManufacturingDate, @ExpireDate, @BatchID, @Manufacturer, @OpusArticleType, @LinjeNr)\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "\n";
            _commandLine = _commandLine + "END\n";

            // Strings are immutable, so the SP keeps this two-parameter script even when another
            // method later rebuilds _commandLine.
            InsertMaterialItem.CommandLine = this._commandLine;
            return InsertMaterialItem;
        }
    }
}
