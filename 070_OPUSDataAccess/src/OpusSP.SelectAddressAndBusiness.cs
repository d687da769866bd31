/*
 * Builds the T-SQL text that creates stored procedures for registry settings, addresses, images,
 * businesses and computers, one method per procedure. Every method follows the same path: it
 * constructs an SP with the procedure name and the values also given in its OpusDB attribute,
 * clears the shared _commandLine field, appends the CREATE PROCEDURE script piece by piece, copies
 * the text into SP.CommandLine and returns the SP without running it. Because _commandLine is
 * reset at the start of each method and read at its end, calls on one instance must not overlap.
 * Several scripts call other procedures by name, such as SelectBusinessByID, SelectAddressByID,
 * SelectEnterpriseByID and SelectComputerByID, so those must exist when these procedures run.
 */
using System;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Common;
using System.Data.SqlClient;
namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        /// <summary>
        /// The name, the OpusAppVer value and the trailing number in each OpusDB attribute repeat
        /// the arguments given to the SP constructor inside the method. Where the attribute has no
        /// trailing number, the constructor gets 0. Edit both places together so they keep
        /// agreeing.
        /// </summary>
        [OpusDB("SaveRegSetting", 120, OpusAppVer.Opus60)]
        #region Stored Procedure - SaveRegSetting
        public SP SaveRegSetting()
        {
            SP Sp = new SP("SaveRegSetting", OpusAppVer.Opus60,0,"");

            // Clearing the shared field first matters: every line below uses +=, so skipping this
            // would append this script to whatever the previous method left in the field.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SaveRegSetting \n";
            // @OwnerID is written to whichever owner column @SettingType selects, and the type 1
            // branch ignores it. A @SettingValue longer than 500 characters is cut to fit the
            // varchar(500) parameter.
            _commandLine += "@OwnerID int, \n";
            _commandLine += "@SettingID int, \n";
            _commandLine += "@SettingType tinyint, \n";
            _commandLine += "@SettingValue varchar(500) \n";
            _commandLine += "AS \n";
            // SET NOCOUNT ON stops the row counts from the SELECT and from the UPDATE or INSERT
            // from being sent back to the client.
            _commandLine += "SET NOCOUNT ON; \n";
            // @RegSettingID starts as NULL. A SELECT that matches no row assigns nothing and
            // leaves it NULL, and that is what sends each branch to its INSERT instead of its
            // UPDATE.
            _commandLine += "Declare @RegSettingID int \n";
            // Each branch is an upsert for one owner scope. It finds the row for this setting and
            // owner, updates its value if found, and otherwise inserts a row that fills only
            // Setting_ID, SettingValue and that scope's owner column. A @SettingType other than 1,
            // 5, 11, 12, 13, 14, 21, 22 or 23 matches no branch, and the procedure changes
            // nothing.
            _commandLine += "if (@SettingType = 1) /* Application */ \n";
            _commandLine += "	BEGIN		 \n";
            // The application layer matches only rows for that setting that carry no owner
            // column, so owner-specific rows are left alone. If several rows match,
            // the variable keeps the value from the last row read, and only that row is updated.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [User_ID] is null AND Employee_ID is null AND Team_ID is null AND Business_ID is null AND Enterprise_ID is null AND Computer_ID is null AND Room_ID is null AND Office_ID is null \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 5) /* User */ \n";
            _commandLine += "	BEGIN		 \n";
            // User rows match only when Computer_ID is null, so a row carrying both a user and a
            // computer is left alone. Example: type 5, owner 7, setting 3 updates the row with
            // Setting_ID 3, User_ID 7 and no computer, or else inserts 3, the value and 7 into
            // Setting_ID, SettingValue and User_ID.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [User_ID] = @OwnerID AND Computer_ID is null \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[User_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 11) /* Employee */ \n";
            _commandLine += "	BEGIN		 \n";
            // Employee rows that also carry a Business_ID are skipped by the match, and the insert
            // leaves Business_ID null. This branch therefore reads and writes only employee rows
            // that have no business.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Employee_ID] = @OwnerID AND Business_ID is null\n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Employee_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 12) /* Team */ \n";
            _commandLine += "	BEGIN		 \n";
            // The Team, Enterprise, Room and Office branches filter on their own owner column
            // alone. A row that also carries another owner column can therefore be matched and
            // updated by these branches.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Team_ID] = @OwnerID \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Team_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 13) /* Business */ \n";
            _commandLine += "	BEGIN		 \n";
            // This mirrors the employee branch: business rows match only when Employee_ID is null.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Business_ID] = @OwnerID AND Employee_ID is null\n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Business_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 14) /* Enterprise */ \n";
            _commandLine += "	BEGIN		 \n";
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Enterprise_ID] = @OwnerID \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Enterprise_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += " \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 21) /* Computer */ \n";
            _commandLine += "	BEGIN		 \n";
            // Computer rows match only when User_ID is null, the mirror of the user branch's
            // Computer_ID test.
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Computer_ID] = @OwnerID AND User_ID is null \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Computer_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 22) /* Room */ \n";
            _commandLine += "	BEGIN		 \n";
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Room_ID] = @OwnerID \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Room_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            _commandLine += "else if (@SettingType = 23)  /* Office */ \n";
            _commandLine += "	BEGIN		 \n";
            _commandLine += "		Select @RegSettingID = RegSettingID from RegSetting where  Setting_ID = @SettingID AND [Office_ID] = @OwnerID \n";
            _commandLine += "		IF (not @RegSettingID is null) \n";
            _commandLine += "			Update RegSetting set SettingValue = @SettingValue where RegSettingID = @RegSettingID \n";
            _commandLine += "		ELSE \n";
            _commandLine += "			INSERT INTO RegSetting ([Setting_ID], [SettingValue],[Office_ID]) \n";
            _commandLine += "			VALUES(@SettingID, @SettingValue,@OwnerID) \n";
            _commandLine += "	END \n";
            // RETURN with no value ends the procedure with a return status of 0.
            _commandLine += "RETURN\n";
            // The finished script is only stored on the SP here; nothing in this method connects
            // to a database or executes it.
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectAddressByID", 250, OpusAppVer.Opus62, 1499)]
        #region Stored Procedure - SelectAddressByID
        public SP SelectAddressByID()
        {
            SP Sp = new SP("SelectAddressByID", OpusAppVer.Opus62,1499,"");

            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.SelectAddressByID \n";
            _commandLine += "@AddressID int = 0, \n";
            _commandLine += "@MainActor_ID int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // Both parameters default to 0, and 0 stands for "not given". A nonzero @AddressID
            // wins and returns that one address. Otherwise every address whose Actor_ID equals
            // @MainActor_ID comes back in Priority order. Example: @AddressID 0 and @MainActor_ID
            // 42 return all addresses of actor 42. Calling with neither parameter looks up
            // Actor_ID 0.
            _commandLine += "if (@AddressID <> 0) \n";
            // Both branches return the same twelve columns in the same order, so the result shape
            // does not depend on which parameter was used. Keep the two column lists identical
            // when adding or removing a column.
            _commandLine += "	SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID  \n";
            _commandLine += "	FROM         Address\n";
            _commandLine += "	WHERE		AddressID = @AddressID \n";
            _commandLine += "	Order by Priority \n";
            _commandLine += "else \n";
            _commandLine += "	SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID  \n";
            _commandLine += "	FROM         Address\n";
            _commandLine += "	WHERE		Actor_ID = @MainActor_ID\n";
            _commandLine += "	Order by Priority\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectAddressByType", 260, OpusAppVer.Opus62, 1499)]
        #region Stored Procedure - SelectAddressByType
        public SP SelectAddressByType()
        {
            SP Sp = new SP("SelectAddressByType", OpusAppVer.Opus62,1499,"");

            _commandLine = "";
            // @Type picks which actor table is inner-joined to Address. Only addresses whose
            // Actor_ID appears as ActorID in that table come back, sorted by actor and then by
            // Priority.
            _commandLine += "CREATE PROCEDURE dbo.SelectAddressByType \n";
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
            // Only 1, 3 and 6 through 15 have a branch. Any other value, including null, fails
            // every test, and the procedure then returns no result set at all, not an empty one,
            // so a caller that reads a table must allow for that. Example: @Type 3 with employee
            // actors 10 and 12 returns actor 10's addresses by Priority, then actor 12's.
            _commandLine += "if @Type = 1 	 SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join PatientActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority \n";
            // Each branch repeats the same twelve Address columns and the same ordering; only the
            // joined table differs, so a new type needs a new branch copied from one of these.
            _commandLine += "else if @Type = 3  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join EmployeeActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 6  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join SpecialistActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 7  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join DentistActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 8  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join SocialInsuranceOfficeActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 9  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join SocialServiceActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 10  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join TechnicianActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 11  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join InsuranceCompanyActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 12  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join CountyActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 13  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join MunicipalityActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 14  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join CompanyCustomerActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            _commandLine += "else if @Type = 15  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
            _commandLine += "		FROM         Address inner join SocialInsuranceActor on Address.Actor_ID = ActorID\n";
            _commandLine += "		order by Actor_ID,Priority\n";
            Sp.CommandLine = _commandLine;
            return Sp;
        }
        #endregion
        [OpusDB("SelectImageByActorID", 265, OpusAppVer.Opus60)]
        #region Stored Procedure - SelectImageByActorID
        public SP SelectImageByActorID()
        {
            // ActorID and ImageType must both be passed, since neither has a default.
            SP Sp = new SP("SelectImageByActorID", OpusAppVer.Opus60,0,"");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectImageByActorID\n";
            _commandLine += "@ActorID int,\n";
            _commandLine += "@ImageType tinyint\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	ImageActor \n";
            _commandLine += "\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // SELECT * means the returned columns follow the ImageActor table's current
            // definition, so a column added to the table appears here without any change to this
            // script.
            _commandLine += "	SELECT  * \n";
            _commandLine += "	FROM ImageActor  \n";
            _commandLine += "	WHERE ActorID = @ActorID AND ImageType = @ImageType\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectImageList", 266, OpusAppVer.Opus60)]
        #region Stored Procedure - SelectImageList
        public SP SelectImageList()
        {
            // This applies the same ImageType filter as SelectImageByActorID but without the actor
            // test. It lists the images of one type for every actor, and returns all ImageActor
            // columns.
            SP Sp = new SP("SelectImageList", OpusAppVer.Opus60,0,"");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectImageList\n";
            _commandLine += "@ImageType tinyint\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Employee \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "	SELECT  *\n";
            _commandLine += "	FROM  ImageActor \n";
            _commandLine += "	WHERE ImageType = @ImageType\n";
            _commandLine += "RETURN\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectBusinessByID",270, OpusAppVer.Opus60,1305)]
        #region Stored Procedure - SelectBusinessByID
        public SP SelectBusinessByID()
        {
            SP Sp = new SP("SelectBusinessByID", OpusAppVer.Opus60,1305,"");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBusinessByID \n";
            _commandLine += "@BusinessID int = 0, \n";
            _commandLine += "@Employee_ID int = 0 \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Business \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // A nonzero @Employee_ID takes priority and returns every Business row linked to that
            // employee through lnkEmployeeBusiness, which may be several. Only when @Employee_ID
            // is 0, its default, is the single business with ActorID equal to @BusinessID
            // returned.
            _commandLine += "if  (@Employee_ID <> 0) \n";
            // SELECT * over the join also returns the lnkEmployeeBusiness columns, so this branch
            // yields wider rows than the else branch. CheckSum is BINARY_CHECKSUM of CompanyName:
            // it gives a cheap way to notice a changed name, though two different names can give
            // the same value.
            _commandLine += "	SELECT *, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
            _commandLine += "	FROM Business INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
            _commandLine += "	WHERE Employee_ID = @Employee_ID \n";
            _commandLine += "else \n";
            _commandLine += "	SELECT *, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
            _commandLine += "	FROM Business \n";
            _commandLine += "	WHERE ActorID = @BusinessID \n";
            _commandLine += "\n";
            // This second result set is returned on every call and is filtered by @BusinessID
            // whichever branch ran above, so callers always read two result sets.
            _commandLine += "SELECT * FROM ImageActor\n";
            _commandLine += "WHERE ActorID = @BusinessID \n";
            _commandLine += "   \n";
            _commandLine += "RETURN\n";

            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectBusinessDynamicByID",1530, OpusAppVer.Opus62,1500)]
        #region Stored Procedure - SelectBusinessDynamicByID
        public SP SelectBusinessDynamicByID()
        {
            SP Sp = new SP("SelectBusinessDynamicByID", OpusAppVer.Opus62,1500,"");

            _commandLine = "";
            _commandLine += "            CREATE PROCEDURE dbo.SelectBusinessDynamicByID\n";
            _commandLine += "@BusinessID int = 0, \n";
            // @Enterprise is declared int but is only compared with 1. Any other value, including
            // its default 0, skips the enterprise block, just as 0 does for the bit flags.
            _commandLine += "@Enterprise int = 0,\n";
            _commandLine += "@Address bit = 0,\n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table 	Business	Always\n";
            _commandLine += "Table 	Enterprise	Optional\n";
            _commandLine += "Table 	Address		Optional\n";
            _commandLine += "Table 	Phone		Optional (Removed in 6.2)\n";
            _commandLine += "Table	ImageActor		Optional\n";
            _commandLine += "\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // Passing only @BusinessID by position leaves @Employee_ID at its default 0, so the
            // nested call always takes its by-id branch. It returns its own two result sets, the
            // Business row and then its ImageActor rows.
            _commandLine += "Exec SelectBusinessByID @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Result sets follow call order: the two from SelectBusinessByID, then, for each flag
            // set to 1, the Address rows, the output of SelectEnterpriseByID and the ImageActor
            // rows. A flag left at 0 removes its set instead of leaving an empty one, so the
            // caller must count sets from the flags it passed.
            _commandLine += "if (@Address = 1)\n";
            // Binding by name fills @MainActor_ID and leaves @AddressID at 0, so all addresses of
            // the business come back in Priority order.
            _commandLine += "	Exec SelectAddressByID @MainActor_ID = @BusinessID\n";
            _commandLine += "if (@Enterprise = 1)\n";
            _commandLine += "	Exec SelectEnterpriseByID @BusinessID = @BusinessID\n";
            _commandLine += "if (@Image = 1)\n";
            _commandLine += "	Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus71,2254)]
        #region Stored Procedure - GetBusinessWithEcoSettings
        public SP GetBusinessWithEcoSettings()
        {
            SP Sp = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus71,2254,"");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
            _commandLine += "@BusinessID int\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @EnterpriseID int \n";
            // @EnterpriseID stays NULL when no business has this id or its EnterPrise_ID is null.
            // Under the default ANSI_NULLS ON setting, the second result set is then empty,
            // because a comparison with NULL matches no row.
            _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine += "\n";
            // The Business columns are listed one by one and joined to the business's own
            // EconomySettingActor row. The LEFT OUTER JOIN keeps the business row when no economy
            // row exists and returns those economy columns as null, so a business without its own
            // settings still yields one row.
            _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
            _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
            _commandLine += "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.ResponsibilityNo, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
            _commandLine += "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
            _commandLine += "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
            _commandLine += "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
            _commandLine += "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
            _commandLine += "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, \n";
            _commandLine += "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, Business.IBANNr, Business.BICCode,\n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.PatDoNotDealWithHygInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.AbsenteeFee, dbo.EconomySettingActor.UseAdminFee, dbo.EconomySettingActor.StandardAdminFee\n";
            _commandLine += "FROM         dbo.Business LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
            _commandLine += "WHERE dbo.Business.ActorID = @BusinessID\n";
            _commandLine += "\n";
            // The result sets always come back in the same order: first the business with its own
            // economy settings, second the economy settings stored against its enterprise, and
            // third the images stored against the business itself.
            _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
            _commandLine += "\n";
            _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            Sp.CommandLine = _commandLine;
           
            return Sp;
        }
        #endregion
        [OpusDB("SelectBusinessList", 280, OpusAppVer.Opus60)]
        #region Stored Procedure - SelectBusinessList
        public SP SelectBusinessList()
        {
            SP Sp = new SP("SelectBusinessList", OpusAppVer.Opus60,0,"");

            _commandLine = "";
            // Returns every Business row with no filter. It adds the same CheckSum column that
            // SelectBusinessByID adds, so rows from either procedure can be compared on that
            // value.
            _commandLine += " CREATE PROCEDURE dbo.SelectBusinessList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Business  \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "	SELECT *, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
            _commandLine += "	FROM Business \n";
            _commandLine += "RETURN\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("UpdateComputer", 290, OpusAppVer.Opus71, 2793)]
        #region Stored Procedure - UpdateComputer
        public SP UpdateComputer()
        {
            SP Sp = new SP("UpdateComputer", OpusAppVer.Opus71,2793,"");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateComputer\n";
            _commandLine += "(\n";
            _commandLine += "	@ComputerID int,\n";
            // @TS_Computer is the timestamp the caller read earlier. A timestamp column gets a new
            // value on every update, so the UPDATE matches only if the row has not changed since
            // then.
            _commandLine += "	@TS_Computer timestamp,\n";
            _commandLine += "	@Room_ID int,\n";
            _commandLine += "	@ComputerName varchar(100),\n";
            _commandLine += "	@AliasName  varchar(20),\n";
            _commandLine += "	@Description varchar(300), \n";
            _commandLine += "	@Active BIT \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // SET NOCOUNT OFF lets the rows-affected count reach the client. A count of 1 means
            // the row was saved. A count of 0 means the id was not found or the timestamp no
            // longer matched.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "	UPDATE Computer\n";
            _commandLine += "	SET [Room_ID]=@Room_ID, [ComputerName]=@ComputerName, [AliasName]=@AliasName, [Description]=@Description, Active = @Active \n";
            _commandLine += "	WHERE (ComputerID = @ComputerID) AND (TS_Computer= @TS_Computer);\n";
            _commandLine += "\n";
            // SelectComputerByID runs for the same id whether or not the UPDATE touched a row, so
            // a caller gets its output even after a count of 0.
            _commandLine += "Exec SelectComputerByID @ComputerID\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("InsertComputer", 300, OpusAppVer.Opus71, 2793)]
        #region Stored Procedure - InsertComputer
        public SP InsertComputer()
        {
            SP Sp = new SP("InsertComputer", OpusAppVer.Opus71,2793,"");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertComputer\n";
            _commandLine += "(\n";
            _commandLine += "	@Room_ID int,\n";
            _commandLine += "	@ComputerName varchar(100),\n";
            _commandLine += "	@AliasName  varchar(20),\n";
            _commandLine += "	@Description varchar(300), \n";
            // @Active defaults to 1, so a new computer is active unless the caller passes 0.
            // ComputerID and TS_Computer are not supplied, so the table itself must generate both
            // values.
            _commandLine += "	@Active BIT = 1 \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO Computer\n";
            _commandLine += "([Room_ID], [ComputerName], [AliasName], [Description], Active)\n";
            _commandLine += "VALUES(@Room_ID, @ComputerName, @AliasName, @Description, @Active);\n";
            // @@IDENTITY carries the identity value created by this insert into SelectComputerByID
            // as @ComputerID, so the caller receives the new key through that procedure's output
            // rather than as a return value.
            _commandLine += "Exec SelectComputerByID @ComputerID = @@IDENTITY\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
        [OpusDB("SelectComputerList", 310, OpusAppVer.Opus71, 2793)]
        #region Stored Procedure - SelectComputerList
        public SP SelectComputerList()
        {
            SP Sp = new SP("SelectComputerList", OpusAppVer.Opus71,2793,"");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectComputerList\n";
            // @IncludeInactive has no default, so every call must pass it. Only the value 1
            // returns all computers. Both 0 and null go to the ELSE, because a comparison with
            // null is not true, and return only rows with Active = 1.
            _commandLine += "@IncludeInactive BIT \n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table 	Computer\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "IF @IncludeInactive = 1\n";
            _commandLine += "BEGIN\n";
            // Both branches return the same seven columns, including TS_Computer, which a caller
            // needs to pass back to UpdateComputer.
            _commandLine += "  SELECT ComputerID, TS_Computer, ComputerName, Room_ID, [Description], AliasName, Active FROM Computer \n";
            _commandLine += "END\n";
            _commandLine += "ELSE\n";
            _commandLine += "BEGIN\n";
            _commandLine += "  SELECT ComputerID, TS_Computer, ComputerName, Room_ID, [Description], AliasName, Active FROM Computer WHERE Active = 1 \n";
            _commandLine += "END\n";
            _commandLine += "RETURN\n";
            Sp.CommandLine = _commandLine;

            return Sp;
        }
        #endregion
    }
}
