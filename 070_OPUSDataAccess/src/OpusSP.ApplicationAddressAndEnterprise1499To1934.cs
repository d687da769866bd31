/*
 * Builds the T-SQL text of five stored procedures and hands each to an SP object. Every method
 * follows one pattern: construct an SP with a procedure name and version figures, clear the shared
 * _commandLine field, append the CREATE PROCEDURE statement piece by piece, copy the finished text
 * into sp.CommandLine and return sp. The OpusDB attribute on each method repeats the name and the
 * version figures given to its SP constructor. Because _commandLine is a field rather than a
 * local, each method starts by emptying it, and two builds running at once on one instance would
 * mix their text. The methods only produce text; nothing here opens a connection or runs the SQL.
 */
using System.Resources ;
using System.Data.SqlClient ;
using System.Windows.Forms ;
using OPUS.Main ;

namespace OPUS.DataAccess {
	internal partial class OpusSP {

		/// <summary>
		/// Produces SaveApplication, which writes the settings parameters into the Application
		/// table as one row with ApplicationID 1, updating that row when it exists and inserting it
		/// otherwise.
		/// </summary>
		[OpusDB("SaveApplication",1470,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus70,1934)]
		public SP SaveApplication1934() {
			// The name and version figures passed here match the OpusDB attribute above; the empty
			// string fills the slot where the attribute has OpusBuild.General.
			SP sp = new SP("SaveApplication",OpusAppVer.Opus60,0,"",OpusAppVer.Opus70,1934);
			// The field still holds the text of whichever method ran last, so it must be emptied
			// before appending, or the new procedure would be prefixed by the old one.
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE dbo.SaveApplication\n";
			_commandLine +="\t\t\t\t\t\t\t (\n";
			_commandLine +="\t\t\t\t\t\t\t @LicenseProfile image,\n";
			_commandLine +="\t\t\t\t\t\t\t @LicenseKey text,\n";
			_commandLine +="\t\t\t\t\t\t\t @DBLanguage int,\n";
			_commandLine +="\t\t\t\t\t\t\t @DBCulture text,\n";
			_commandLine +="\t\t\t\t\t\t\t @DBTest bit,\n";
			_commandLine +="\t\t\t\t\t\t\t @LoginSystem varchar(20),\n";
			_commandLine +="\t\t\t\t\t\t\t @MessengerServerIP varchar(20),\n";
			_commandLine +="\t\t\t\t\t\t\t @MessengerServerPort smallint\n";
			_commandLine +="\t\t\t\t\t\t\t\t\t\t\t )\n";
			_commandLine +="\n";
			_commandLine +="\t\tAS \n";
			// The existence check and both branches use the literal ID 1. The first call inserts
			// row 1, and every later call updates that same row, so the table keeps a single
			// application row.
			_commandLine +="\t\t\tif Exists(Select ApplicationID from Application Where ApplicationID = 1)\n";
			_commandLine +="\t\tBEGIN\n";
			_commandLine +="\t\t\tUPDATE  Application\n";
			_commandLine +="\t\t\t\t\t\tSET \tLicenseProfile = @LicenseProfile,\n";
			_commandLine +="\t\tLicenseKey = @LicenseKey,\n";
			_commandLine +="\t\tDBLanguage = @DBLanguage,\n";
			_commandLine +="\t\tDBCulture = @DBCulture,\n";
			_commandLine +="\t\tDBTest = @DBTest,\n";
			_commandLine +="\t\tLoginSystem = @LoginSystem,\n";
			_commandLine +="\t\tMessengerServerIP = @MessengerServerIP,\n";
			_commandLine +="\t\tMessengerServerPort = @MessengerServerPort\n";
			_commandLine +="\t\t\t\t\t\t WHERE ApplicationID = 1\n";
			_commandLine +="\t\tEND\n";
			_commandLine +="\t\t\tELSE\n";
			_commandLine +="\t\t\tBEGIN\n";
			_commandLine +="\t\t\t\tINSERT INTO [Application] \n";
			_commandLine +="\t\t(\n";
			_commandLine +="\t\tApplicationID,\n";
			_commandLine +="\t\tLicenseProfile,\n";
			_commandLine +="\t\tLicenseKey,\n";
			_commandLine +="\t\tDBLanguage, DBCulture, DBTest,LoginSystem,MessengerServerIP,MessengerServerPort\n";
			_commandLine +="\t\t\t) \n";
			_commandLine +="\t\t \n";
			_commandLine +="\t\tVALUES \n";
			_commandLine +="\t\t\t( \n";
			// This literal must stay equal to the ID tested in the IF EXISTS check. If they
			// differed, each call would insert a new row instead of updating the existing one.
			_commandLine +="\t\t\t1,\n";
			_commandLine +="\t\t@LicenseProfile,\n";
			_commandLine +="\t\t@LicenseKey,\n";
			_commandLine +="\t\t@DBLanguage, @DBCulture, @DBTest,@LoginSystem,@MessengerServerIP,@MessengerServerPort\n";
			_commandLine +="\t\t\t)\n";
			_commandLine +="\t\t\tEND\n";
			// Only now does the SP receive the text. Assigning earlier would hand it an incomplete
			// statement.
			sp.CommandLine = _commandLine ;
			return sp;
		}

		/// <summary>
		/// Produces SelectAddressByID, which returns AddressView rows either for one address or for
		/// all addresses of one actor, ordered by Priority.
		/// </summary>
		[OpusDB("SelectAddressByID",250,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1499)]
		public SP SelectAddressByID1499() {
			SP sp = new SP("SelectAddressByID",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1499);
			_commandLine = "";
			_commandLine +=" CREATE PROCEDURE dbo.SelectAddressByID \n";
			// Both parameters default to 0, which is the value the procedure body treats as "no
			// address given".
			_commandLine +="@AddressID int = 0, \n";
			_commandLine +="@MainActor_ID int = 0\n";
			_commandLine +="AS \n";
			// NOCOUNT ON suppresses the row-count messages, so the caller sees only the SELECT
			// result.
			_commandLine +="SET NOCOUNT ON; \n";
			// A non-zero @AddressID selects that single address and ignores @MainActor_ID. For
			// example, @AddressID = 0 with @MainActor_ID = 42 falls to the else branch and returns
			// every address of actor 42. With both at their defaults, it returns the rows whose
			// Actor_ID is 0.
			_commandLine +="if (@AddressID <> 0) \n";
			_commandLine +="\tSELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID  \n";
			_commandLine +="\tFROM         AddressView\n";
			_commandLine +="\tWHERE\t\tAddressID = @AddressID \n";
			_commandLine +="\tOrder by Priority \n";
			_commandLine +="else \n";
			_commandLine +="\tSELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID  \n";
			_commandLine +="\tFROM         AddressView\n";
			_commandLine +="\tWHERE\t\tActor_ID = @MainActor_ID\n";
			_commandLine +="\tOrder by Priority\n";
			sp.CommandLine = _commandLine ;    
			return sp;
		}


		[OpusDB("SelectAddressByType",260,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1499)]
		public SP SelectAddressByType1499() {
			SP sp = new SP("SelectAddressByType",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1499);
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE dbo.SelectAddressByType \n";
			_commandLine +="@Type tinyint \n";
			// This block sits inside the procedure text, so it is stored with the procedure as a
			// SQL comment and has no effect when the procedure runs.
			_commandLine +="/* \n";
			_commandLine +="@Type = 1 Patient \n";
			_commandLine +="@Type = 2 Contact \n";
			_commandLine +="@Type = 3 Employee \n";
			_commandLine +="@Type = 4 Business \n";
			_commandLine +="@Type = 5 Enterprise \n";
			_commandLine +="@Type = 6 SpecialistCustomer\n";
			_commandLine +="@Type = 7 DentistCustomer\n";
			_commandLine +="@Type = 8 SocialInsuranceOffice \n";
			_commandLine +="@Type = 9 SocialService\n";
			_commandLine +="@Type = 10 TechnicianCustomer\n";
			_commandLine +="@Type = 11 InsuranceCompany\n";
			_commandLine +="@Type = 12 County\n";
			_commandLine +="@Type = 13 Municipality \n";
			_commandLine +="@Type = 14 CompanyCustomer\n";
			_commandLine +="@Type = 15 SocialInsurance\n";
			_commandLine +="*/ \n";
			_commandLine +=" AS \n";
			_commandLine +="SET NOCOUNT ON; \n";
			// Each branch joins AddressView to one actor table and sorts by Actor_ID and then
			// Priority, so all addresses of one actor come out together in priority order. For
			// example, @Type = 3 uses EmployeeActor. Values with no branch, such as 2, 4 or 5,
			// match none of the IFs and return no result set.
			_commandLine +="if @Type = 1 \t SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join PatientActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority \n";
			// From here on, every branch has the same column list and ordering and differs only in
			// the joined table. A column change must therefore be repeated in every branch to keep
			// the result shape the same across types.
			_commandLine +="else if @Type = 3  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join EmployeeActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 6  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join SpecialistActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 7  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join DentistActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 8  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join SocialInsuranceOfficeActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 9  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join SocialServiceActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 10  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join TechnicianActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 11  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join InsuranceCompanyActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 12  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join CountyActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 13  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join MunicipalityActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 14  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join CompanyCustomerActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			_commandLine +="else if @Type = 15  SELECT     AddressID, TS_Address, Actor_ID, Priority, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, Country_ID\n";
			_commandLine +="\t\tFROM         AddressView inner join SocialInsuranceActor on AddressView.Actor_ID = ActorID\n";
			_commandLine +="\t\torder by Actor_ID,Priority\n";
			sp.CommandLine = _commandLine ;
			return sp;
		}


		/// <summary>
		/// Produces DeleteEnterprise, which removes an enterprise actor and its address, phone and
		/// EnterpriseActor rows, but only when the caller's timestamp still matches the MainActor
		/// row.
		/// </summary>
		[OpusDB("DeleteEnterprise",1550,OpusAppVer.Opus60,0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1500)]
		public SP DeleteEnterprise1500() {
			SP sp = new SP("DeleteEnterprise",OpusAppVer.Opus60,0,"",OpusAppVer.Opus62,1500);
			_commandLine = "";
			_commandLine +="CREATE PROCEDURE dbo.DeleteEnterprise\n";
			_commandLine +="( \n";
			_commandLine +="@EnterpriseID int, \n";
			// The timestamp parameter is compared with TS_MainActor. A caller holding an older
			// copy of the row passes a value that no longer matches, and the deletes are skipped.
			_commandLine +="@TS_Enterprise timestamp \n";
			_commandLine +=") \n";
			_commandLine +="AS \n";
			// NOCOUNT OFF lets the row counts of the DELETE statements reach the caller.
			_commandLine +="SET NOCOUNT OFF; \n";
			_commandLine +="\n";
			// Address, Phone and EnterpriseActor rows are deleted by ID, only while the MainActor
			// timestamp still matches, before the MainActor row is removed.
			_commandLine +="if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
			_commandLine +="DELETE FROM Address WHERE Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\n";
			_commandLine +="DELETE FROM Phone WHERE Actor_ID = @EnterpriseID\n";
			_commandLine +="\n";
			_commandLine +="DELETE FROM EnterpriseActor WHERE ActorID = @EnterpriseID\n";
			_commandLine +="\n";
			// This statement also checks @TS_Enterprise; when the timestamp no longer matches, no
			// MainActor row is deleted.
			_commandLine +="DELETE FROM MainActor WHERE ActorID = @EnterpriseID  AND TS_MainActor = @TS_Enterprise\n";
			// On a timestamp mismatch the whole block is skipped. The procedure then ends without
			// deleting anything and without raising an error.
			_commandLine +="end\n";
			sp.CommandLine = _commandLine ;    
			return sp;
		}


		/// <summary>
		/// Produces UpdateEnterprise, which writes the enterprise's MainActor fields and its
		/// related EnterpriseActor, EconomySettingActor, Address and Phone rows in one transaction,
		/// then returns the result of SelectEnterpriseByID.
		/// </summary>
		[OpusDB("UpdateEnterprise",1560,OpusAppVer.Opus60,1126,OPUS.Main.OpusBuild.General,OpusAppVer.Opus62,1500)]
		public SP UpdateEnterprise1500() {
			// Unlike the other methods here, this one passes 1126 as the second version figure,
			// matching the same value in its attribute.
			SP sp = new SP("UpdateEnterprise",OpusAppVer.Opus60,1126,"",OpusAppVer.Opus62,1500);
			_commandLine = "";
			_commandLine +="   CREATE PROCEDURE dbo.UpdateEnterprise\n";
			_commandLine +="(\n";
			_commandLine +="@EnterpriseID [int],\n";
			_commandLine +="@RegisteredOffice varchar(50),\n";
			_commandLine +="@TS_Enterprise timestamp, \n";
			_commandLine +="@EnterpriseName [varchar](50),\n";
			_commandLine +="@OrgNo [varchar](50),\n";
			_commandLine +="@Active bit,\n";
			// @RevDate and @Notes are the only parameters with defaults, so callers may omit them.
			// Every other parameter must be supplied, even as NULL.
			_commandLine +="@RevDate smalldatetime = null,\n";
			_commandLine +="@Notes varchar(2000) = '' ,\n";
			_commandLine +="@BirthDate smalldatetime, \n";
			_commandLine +="@FirstName varchar(50), \n";
			_commandLine +="@LastName varchar(50), \n";
			_commandLine +="@Title varchar(20), \n";
			_commandLine +="@Initials varchar(5), \n";
			_commandLine +="@Home varchar(30), \n";
			_commandLine +="@Work varchar(30), \n";
			_commandLine +="@Fax varchar(30), \n";
			_commandLine +="@Mobile varchar(30), \n";
			_commandLine +="@Address1 varchar(50),\n";
			_commandLine +="@Address2 varchar(50),\n";
			_commandLine +="@PostalCode varchar(10),\n";
			_commandLine +="@City varchar(50),\n";
			_commandLine +="@AddressDiffer bit,\n";
			_commandLine +="@MunicipalityCode varchar(4),\n";
			_commandLine +="@PersonalNo varchar(40),\n";
			_commandLine +="@Sex tinyint,\n";
			_commandLine +="@Profession varchar(50),\n";
			_commandLine +="@Email varchar(50),\n";
			_commandLine +="@AccountType SmallInt,\n";
			_commandLine +="@AccountNumber VarChar(20),\n";
			_commandLine +="@ReminderFee Decimal(9,2), \n";
			_commandLine +="@DaysToDue SmallInt, \n";
			_commandLine +="@DaysDueToReminder1 SmallInt,\n";
			_commandLine +="@DaysDueToReminder2 SmallInt,\n";
			_commandLine +="@DaysToDeptRecovery SmallInt,\n";
			_commandLine +="@MinInterestFee Decimal(9,2), \n";
			_commandLine +="@DaysBeforeInterest SmallInt, \n";
			_commandLine +="@DeptRecoveryFee Decimal(9,2), \n";
			_commandLine +="@InvoiceFee Decimal(9,2), \n";
			_commandLine +="@PatDealsWithDentInc Bit, \n";
			_commandLine +="@InterestRate Decimal(9,2), \n";
			_commandLine +="@DaysReminder SmallInt, \n";
			_commandLine +="@ReminderFee2 Decimal(9,2), \n";
			_commandLine +="@MinLoss Decimal(9,2), \n";
			_commandLine +="@AdmFee Bit, \n";
			_commandLine +="@AbsenteeFee Decimal(9,2)\n";
			_commandLine +=")\n";
			_commandLine +="AS \n";
			_commandLine +="SET NOCOUNT OFF; \n";
			// A missing revision date is replaced by the server's current date before any write,
			// so RevDate is never written as NULL.
			_commandLine +="if (@RevDate is null)  set @RevDate = getDate()\n";
			// Every write between here and Commit tran belongs to one transaction and is committed
			// together.
			_commandLine +="BEGIN TRAN\n";
			// MainActor and the related rows are written only when both the ID and the row
			// timestamp @TS_Enterprise still match.
			_commandLine +="if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
			_commandLine +="\t\tUPDATE    MainActor \n";
			// The enterprise name is stored in MainActor.CompanyName, and the personal fields are
			// written in the same statement.
			_commandLine +="\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber\n";
			_commandLine +="\t\tWHERE     ActorID = @EnterpriseID\n";
			_commandLine +="\n";
			// EnterpriseActor is only updated, never inserted. If the row is absent,
			// @RegisteredOffice is discarded.
			_commandLine +="\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
			_commandLine +="\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice\n";
			_commandLine +="      \t\t WHERE ActorID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			// EconomySettingActor is an upsert keyed on the enterprise ID: the existing row is
			// overwritten, or a new one is created from the same sixteen values.
			_commandLine +="\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
			_commandLine +="\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee\n";
			_commandLine +="      \t\t WHERE ActorID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse begin\n";
			_commandLine +="\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
			_commandLine +="\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// The update targets every Address row of this actor, whatever its Priority. A new
			// row, with Priority 1 and an empty Name, is inserted only if at least one of
			// Address1, Address2, PostalCode or City is non-null. For example, no existing row and
			// all four NULL means nothing is inserted.
			_commandLine +="\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
			_commandLine +="\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine +="\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// Each phone type follows the same four cases. If a row exists and the value is
			// non-null, the row is updated. If a row exists and the value is NULL, the row is
			// deleted. If no row exists and the value is non-null, a row with Priority 1 is
			// inserted. If no row exists and the value is NULL, nothing happens. Home uses
			// PhoneType_ID 2.
			_commandLine +="\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EnterpriseID) begin\n";
			_commandLine +="\t\tif (NOT @Home IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 2\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse begin\n";
			_commandLine +="\t\tif (NOT @Home IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Home, 2, 1)\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// This block applies the same four cases to the mobile number under PhoneType_ID 4.
			_commandLine +="\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EnterpriseID) begin\n";
			_commandLine +="\t\tif (NOT @Mobile IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 4\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse begin\n";
			_commandLine +="\t\tif (NOT @Mobile IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Mobile, 4, 1)\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// This block applies the same four cases to the work number under PhoneType_ID 1.
			_commandLine +="\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EnterpriseID) begin\n";
			_commandLine +="\t\tif (NOT @Work IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 1\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse begin\n";
			_commandLine +="\t\tif (NOT @Work IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Work, 1, 1)\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// This block applies the same four cases to the fax number under PhoneType_ID 3.
			_commandLine +="\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EnterpriseID) begin\n";
			_commandLine +="\t\tif (NOT @Fax IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EnterpriseID\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 3\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\telse begin\n";
			_commandLine +="\t\tif (NOT @Fax IS NULL)\n";
			_commandLine +="\t\tbegin\n";
			_commandLine +="\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Fax, 3, 1)\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\t\tend\n";
			_commandLine +="\n";
			// This closes the timestamp check. When the check fails, the transaction begins and
			// commits with no writes, and no error is raised.
			_commandLine +="end\n";
			_commandLine +="Commit tran\n";
			// This runs after the commit whether or not the timestamp matched, so the caller
			// receives the result set of SelectEnterpriseByID in both cases.
			_commandLine +="exec SelectEnterpriseByID @EnterpriseID\n";
			sp.CommandLine = _commandLine ;    
			return sp;
		}
	}
}
