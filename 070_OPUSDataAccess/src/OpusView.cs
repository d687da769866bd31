/*
 * Builds SQL Server CREATE VIEW statements for business, enterprise, contact, guardian and price
 * views, each wrapped in a View object. Each method is tagged by an OpusDB attribute carrying the
 * view name, a number, an application version, a second number and, for some, a country build.
 * Each method creates the View, assembles the statement text and stores it in CommandLine before
 * returning; none of them runs SQL. Most methods reset and append to the class-level _commandLine,
 * so that field is shared state, while the Sweden business view, the enterprise and guardian views
 * and PriceListView2 use locals or assign CommandLine directly. The five Business variants all
 * emit dbo.Business with country-specific extra columns. ViewPrices reads from the view
 * PriceListWithPriceView creates, so that one has to exist in the database first.
 */
using System;
using OPUS;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {

        /// <summary>
        /// The Denmark variant carries the base column list that the other country variants of
        /// dbo.Business extend; its name "Business", version Opus71 and number 2084 are repeated in
        /// the View constructor below.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2084, OpusBuild.Denmark)]
        public View ViewBusinessDk()
        {
            View opusView = new View("Business", OpusAppVer.Opus71, 2084, "[Country: Denmark] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");

            // Resetting the shared field first keeps text left by a previous builder out of this
            // statement; without it the field would end up holding two CREATE VIEW statements in
            // one command.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // The SELECT lists BusinessActor columns first, then EconomySettingActor settings,
            // then Address fields, MainActor.* and the export settings last; the view's column
            // order follows this text exactly.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
			_commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // MainActor.* is expanded to MainActor's columns when the view is created, so columns
            // added to MainActor later appear in the view only after it is recreated or refreshed.
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            // The table is aliased to its own name, so the column references above resolve against
            // the alias exactly as they would against the table.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // Economy settings reach a business only through BusinessHelper: the inner join keeps
            // just the settings rows that a BusinessHelper row points to, and the RIGHT OUTER JOIN
            // keeps every business even without such a match.
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            // The nested join pairs each BusinessActor with its MainActor first, and the second ON
            // clause then ties that pair to BusinessHelper; a BusinessActor with no MainActor row
            // is dropped, while one with no matching helper stays with NULL economy columns.
            // Example: three businesses, one without a helper row, give three rows, one of them
            // with every EconomySettingActor column NULL.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // The left join keeps actors without an address, with NULL address columns, and an
            // actor with two Address rows appears twice, once per address.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // The finished text is assigned to the View; the field keeps the same text until the
            // next builder resets it.
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Iceland build with number 2389; the joins are the same as in the Denmark variant.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2389, OpusBuild.Iceland)]
        public View ViewBusinessIs()
        {
            View opusView = new View("Business", OpusAppVer.Opus71, 2389, "[Country: Iceland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");

            // Same reset as the Denmark builder; without it the Iceland text would be appended to
            // whatever the field already held.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
			_commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
			// ChildAllowance is the only column Iceland adds to the Denmark list, placed just
			// before the economy settings.
			_commandLine += "  BusinessActor.ChildAllowance, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Norway build with number 2998; the FROM clause matches the other Business variants.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2998, OpusBuild.Norway)]
        public View ViewBusinessNo()
        {

            View opusView = new View("Business", OpusAppVer.Opus71, 2998, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // The shared field is reset here too, before any text is appended.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            // NorwegianRegisteredCompany is inserted right after OCRID, so every later business
            // column sits one place further on than in the Denmark variant.
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // Norway also adds ChildAllowance, SubunitNumber, SFM and OrgNrHealthID at the end of
            // the business columns.
            _commandLine += "  BusinessActor.ChildAllowance, BusinessActor.SubunitNumber, BusinessActor.SFM, BusinessActor.OrgNrHealthID, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // ExportInvoiceStatus takes a trailing comma here because ExportInvoiceDate,
            // RollbackFeesForCredicare and BellarenCostCenter follow; the last item before FROM
            // must have none or the statement will not parse.
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \n";
            _commandLine += "  EconomySettingActor.BellarenCostCenter\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Sweden build with number 3084; the statement is held in a verbatim string rather than
        /// appended line by line.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 3084, OpusBuild.Sweden)]
        public View ViewBusinessSe()
        {

            View opusView = new View("Business", OpusAppVer.Opus71, 3084, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // A local variable that hides the field of the same name, so the field keeps whatever
            // text an earlier call left in it. Apart from the shared list, Sweden adds
            // MunterClinicId, ChildAllowance, NationalRegistryId, DefaultTreatmentLocation and
            // BellarenCostCenter.
            string _commandLine =
@"
CREATE VIEW dbo.Business
AS
SELECT
    BusinessActor.BusinessLicenseID,
    BusinessActor.RespEmployee_ID,
    BusinessActor.Enterprise_ID,
    BusinessActor.ActiveLicense,
    BusinessActor.ReceiptNo,
    BusinessActor.InvoiceNo,
    BusinessActor.RegistratedCompany,
    BusinessActor.UseOCR,
    BusinessActor.OCRID,
    BusinessActor.PaymReceiver,
    BusinessActor.InvoiceType,
    BusinessActor.InvoiceExtCheck,
    BusinessActor.UseEnterpriseEcoSettings,
    BusinessActor.SupplierNo,
    BusinessActor.ClinicNo,
    BusinessActor.CostCenter,
    BusinessActor.ResponsibilityNo,
    BusinessActor.CATType,
    BusinessActor.CATShopID,
    BusinessActor.CATTermID,
    BusinessActor.IBANNr,
    BusinessActor.BICCode,
    BusinessActor.UseCompanySpecificReportTexts,
    BusinessActor.MunterClinicId,
    BusinessActor.ChildAllowance,
    BusinessActor.NationalRegistryId,
    BusinessActor.DefaultTreatmentLocation,
    EconomySettingActor.ReminderFee,
    EconomySettingActor.ReminderFee2,
    EconomySettingActor.DaysToDue,
    EconomySettingActor.DaysDueToReminder1,
    EconomySettingActor.DaysDueToReminder2,
    EconomySettingActor.DaysToDeptRecovery,
    EconomySettingActor.MinInterestFee,
    EconomySettingActor.DaysBeforeInterest,
    EconomySettingActor.DeptRecoveryFee,
    EconomySettingActor.InvoiceFee,
    EconomySettingActor.PatDealsWithDentInc,
    EconomySettingActor.PatDoNotDealWithHygInc,
    EconomySettingActor.InterestRate,
    EconomySettingActor.DaysReminder,
    EconomySettingActor.MinLoss,
    EconomySettingActor.AbsenteeFee,
    EconomySettingActor.AdmFee,
    Address.AddressID,
    Address.TS_Address,
    Address.Name,
    Address.Address1,
    Address.Address2,
    Address.City,
    Address.PostalCode,
    Address.MunicipalityCode,
    Address.AddressDiffer,
    MainActor.*,
    EconomySettingActor.ExportInvoicesForAllBussines,
    EconomySettingActor.ExportFileType,
    EconomySettingActor.ExportFilePath,
    EconomySettingActor.ExportInvoiceStatus,
    EconomySettingActor.BellarenCostCenter
FROM EconomySettingActor
    INNER JOIN BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID
    RIGHT OUTER JOIN BusinessActor
        INNER JOIN MainActor ON BusinessActor.ActorID = MainActor.ActorID
        ON BusinessHelper.ActorID = BusinessActor.ActorID
    LEFT OUTER JOIN Address ON MainActor.ActorID = Address.Actor_ID
";

            // The verbatim text goes into CommandLine as written; its leading and trailing
            // newlines are only whitespace to SQL Server.
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Finland build with number 2447; this variant has the largest set of extra columns among
        /// the Business views.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2447, OpusBuild.Finland)]
        public View ViewBusinessFi()
        {

            View opusView = new View("Business", OpusAppVer.Opus71, 2447, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // The shared field is reset before the Finland text is appended.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
			// SFNo sits between CATTermID and IBANNr, an extra column found only in this variant.
			_commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
			// Finland also adds ChildAllowance and KelaId after UseCompanySpecificReportTexts.
			_commandLine += "  BusinessActor.ChildAllowance, BusinessActor.KelaId, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
			// Five economy columns follow AdmFee here: EKelaFee, UseEKelaWarnings, UseAdminFee,
			// StandardAdminFee and CardType; the address columns therefore start on their own line
			// after them.
			_commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseEKelaWarnings, \n";
			_commandLine += "  EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, EconomySettingActor.CardType, \n";
			_commandLine += "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // Every variant names its view dbo.Business whatever the country, so a database can
            // hold only one of these definitions at a time.
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General)]
        public View ViewEnterprise()
        {

            // The description counts 66 fields, but MainActor.* expands to whatever MainActor
            // holds, so that count holds only while MainActor's column count stays the same.
            View opusView = new View("Enterprise", OpusAppVer.Opus71, 3059, "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (66 fields)");
            // A verbatim string holds the statement, and this local hides the class-level field,
            // which this call leaves untouched.
            string _commandLine =
@"
CREATE VIEW dbo.Enterprise
AS
SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, 
                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, 
                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, 
                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, 
                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, 
                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, 
                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,
                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,
                      EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, 
                      EconomySettingActor.AutogenHygien, EconomySettingActor.AutogenAmount, EconomySettingActor.AutogenProductNo, EconomySettingActor.PaymentRejectDate, EconomySettingActor.PaymentReject  
FROM         MainActor INNER JOIN
                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN
                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN
                      Address ON MainActor.ActorID = Address.Actor_ID";
            // MainActor is inner joined to EnterpriseActor, so only actors with an EnterpriseActor
            // row appear. Economy settings and address are left joins and may be NULL, and an
            // actor with two addresses or two settings rows appears more than once.
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Contact carries a second version pair, Opus71 and 1886, in both the attribute and the
        /// constructor, and its description marks it obsolete.
        /// </summary>
        [OpusDB("Contact", 50, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1886)]
        public View ViewContact()
        {
            View opusView = new View("Contact", OpusAppVer.Opus60, 0, "[Obsolete] Collects contact information for a MainActor by joining parts of ContactActor and MainActor", OpusAppVer.Opus71, 1886);

            // Contact resets the shared field and builds its text line by line, like most Business
            // variants.
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.Contact\n";
            _commandLine += "AS\n";
            // ContactActor.ActorID and MainActor.TS_MainActor are renamed to ContactID and
            // TS_Contact, so queries on this view use those names rather than the table column
            // names.
            _commandLine += "SELECT     ContactActor.ActorID AS ContactID, MainActor.TS_MainActor AS TS_Contact, ContactActor.Employee_ID, \n";
            _commandLine += "                      ContactActor.Business_ID, ContactActor.Enterprise_ID, MainActor.OrgNo, MainActor.CompanyName, \n";
            _commandLine += "                      MainActor.Title, MainActor.FirstName, MainActor.Initials, MainActor.LastName, MainActor.BirthDate, \n";
            _commandLine += "                      MainActor.PersonalNo, MainActor.Sex, MainActor.Profession, MainActor.RegDate, MainActor.RevDate, \n";
            _commandLine += "                      MainActor.Active, MainActor.Notes\n";
            // The inner join lists only contact actors that also have a MainActor row, giving one
            // row per such contact.
            _commandLine += "FROM         ContactActor INNER JOIN\n";
            _commandLine += "                      MainActor ON ContactActor.ActorID = MainActor.ActorID\n";
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// Guardian view for the general build, with number 3096.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus71, 3096, OPUS.Main.OpusBuild.General)]
        public View ViewGuardian()
        {
            View opusView = new View("Guardian", OpusAppVer.Opus71, 3096, "Turns a MainActor into a Guardian (with address) by joining MainActor, Address and lnkPatientGuardian");
            // This local is spliced into the select list between the lnkPatientGuardian columns
            // and the Address columns; anything placed in it must end with a comma so that the
            // following column still parses.
            string _commandLine = "";
            // The statement goes straight to CommandLine without passing through the class-level
            // field. One row is produced per lnkPatientGuardian link, so a guardian linked to
            // three patients appears three times, each with its own Patient_ID; address columns
            // are NULL for a guardian without an Address row.
            opusView.CommandLine =
@"
CREATE VIEW dbo.Guardian
AS
SELECT
    dbo.MainActor.*,
    dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType,
    dbo.lnkPatientGuardian.GuardianAccess, dbo.lnkPatientGuardian.HasBeenSet, dbo.lnkPatientGuardian.GuardianSMS,
    " + _commandLine + @"
    dbo.Address.Address1, dbo.Address.Address2, dbo.Address.City, dbo.Address.PostalCode, dbo.Address.MunicipalityCode, dbo.Address.AddressDiffer
FROM dbo.MainActor
INNER JOIN dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID
LEFT OUTER JOIN dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID
";

            return opusView;
        }

        /// <summary>
        /// PriceListWithPriceView uses number 1343, the same as ViewPrices, which reads from it.
        /// </summary>
        [OpusDB("PriceListWithPriceView", 105, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General)]
        public View PriceListWithPriceView()
        {
            View opusView = new View("PriceListWithPriceView", OpusAppVer.Opus60, 1343, "Returns every Pricelist with every Price in the database.");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.PriceListWithPriceView\n";
            _commandLine += "AS\n";
            // TOP 100 PERCENT returns all rows; with no ORDER BY in this view it restricts
            // nothing.
            _commandLine += "SELECT TOP 100 PERCENT dbo.Price.PriceGUID, dbo.Price.TS_Price, dbo.Price.Business_ID, dbo.Price.Enterprise_ID, dbo.Price.VAT_ID, \n";
            _commandLine += "                      dbo.Price.PriceGroup_ID, dbo.Price.ValidSurfaces, dbo.Price.ValidQuantities, dbo.Price.PriceName, dbo.Price.PriceCode, dbo.Price.Description, Price.ActivePrice, \n";
            _commandLine += "                \tdbo.PriceList.Active, dbo.PriceList.DefaultList, \n";
			 // PriceList.Name is renamed to PriceListName, and ViewPrices selects it under that
			 // name.
			 _commandLine+="\t\t\tdbo.PriceList.PriceListGUID, dbo.PriceList.TS_PriceList, dbo.PriceList.Name AS PriceListName, dbo.PriceList.Type\n";
            // The CROSS JOIN pairs every price list with every price, and the WHERE clause keeps
            // only lists of Type 1. Example: two Type 1 lists, one Type 2 list and 40 prices give
            // 80 rows, since the 40 pairs for the Type 2 list are filtered out.
            _commandLine += "FROM         dbo.PriceList CROSS JOIN\n";
            _commandLine += "                      dbo.Price WHERE PriceList.Type = 1\n";
            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// ViewPrices reads dbo.PriceListWithPriceView, so that view has to be created before this
        /// one.
        /// </summary>
        [OpusDB("ViewPrices", 106, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General)]
        public View ViewPrices()
        {
            View opusView = new View("ViewPrices", OpusAppVer.Opus60, 1343, "Adds current rates and IsPerHour-state to PriceListWithPriceView");
            _commandLine = "";
            _commandLine += "CREATE VIEW dbo.ViewPrices \n";
            _commandLine += "AS\n";
            // TOP 100 PERCENT is what lets SQL Server accept the ORDER BY at the end of a view
            // definition.
            _commandLine += "SELECT  TOP 100 PERCENT dbo.PriceListWithPriceView.PriceGUID, dbo.PriceListWithPriceView.TS_Price, dbo.PriceListWithPriceView.Business_ID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.Enterprise_ID, dbo.PriceListWithPriceView.VAT_ID, dbo.PriceListWithPriceView.PriceGroup_ID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.ValidSurfaces, dbo.PriceListWithPriceView.ValidQuantities, dbo.PriceListWithPriceView.PriceName, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.PriceCode, dbo.PriceListWithPriceView.Description, dbo.PriceListWithPriceView.PriceListGUID, \n";
            _commandLine += "                      dbo.PriceListWithPriceView.PriceListName, dbo.PriceListWithPriceView.Active, dbo.PriceListWithPriceView.DefaultList, \n";
            // Rate1 to Rate4, IsPerHour, PricesGUID and TS_Prices come from dbo.Prices; every
            // other column passes through from PriceListWithPriceView.
            _commandLine += "                      dbo.PriceListWithPriceView.Type, dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, dbo.Prices.Rate4, dbo.Prices.IsPerHour, \n";
            _commandLine += "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, dbo.PriceListWithPriceView.ActivePrice\n";
            _commandLine += "FROM         dbo.PriceListWithPriceView LEFT OUTER JOIN\n";
            // Both GUIDs must match, so a Prices row applies to one price in one list; price and
            // list pairs without such a row still appear, with NULL rates and IsPerHour.
            _commandLine += "                      dbo.Prices ON dbo.PriceListWithPriceView.PriceGUID = dbo.Prices.Price_GUID AND \n";
            // TS_PriceList is not in the select list, but the ORDER BY can still use it from the
            // joined view.
            _commandLine += "                      dbo.PriceListWithPriceView.PriceListGUID = dbo.Prices.PriceList_GUID  ORDER BY TS_PriceList \n";

            opusView.CommandLine = _commandLine;
            return opusView;
        }

        /// <summary>
        /// PriceListView joins through dbo.Prices instead of crossing every list with every price.
        /// </summary>
        [OpusDB("PriceListView", 110, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public View PriceListView()
        {
            View opusView = new View("PriceListView", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            // The leading tabs are whitespace to SQL Server and do not change the statement.
            _commandLine += "\t\t\t\t\t\t\tCREATE VIEW dbo.PriceListView\n";
            _commandLine += "\t\t\t\t\t\t\tAS\n";
            _commandLine += "SELECT     dbo.Price.PriceGUID, dbo.Price.TS_Price, dbo.Price.Business_ID, dbo.Price.Enterprise_ID, dbo.Price.VAT_ID, dbo.Price.PriceGroup_ID, \n";
            _commandLine += "                      dbo.Price.ValidSurfaces, dbo.Price.ValidQuantities, dbo.Price.PriceName, dbo.Price.PriceCode, dbo.Price.Description, dbo.PriceList.Name, \n";
            // This view selects dbo.PriceList.Name without renaming it, unlike the PriceListName
            // alias in the other price views.
            _commandLine += "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, dbo.Prices.PriceList_GUID, dbo.Prices.Price_GUID, dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, \n";
            _commandLine += "                      dbo.Prices.Rate4, dbo.Prices.IsPerHour\n";
            // Rows start from dbo.Prices, so only price and list pairs that have a Prices row
            // appear.
            _commandLine += "FROM         dbo.Prices INNER JOIN\n";
            _commandLine += "                      dbo.PriceList ON dbo.PriceList.PriceListGUID = dbo.Prices.PriceList_GUID INNER JOIN\n";
            // The OR lets a Prices row whose Price_GUID is NULL match every Price row. Example:
            // one such row in a Type 1 list and 50 prices give 50 rows for that single Prices row,
            // all carrying its rates.
            _commandLine += "                      dbo.Price ON dbo.Price.PriceGUID = dbo.Prices.Price_GUID OR dbo.Prices.Price_GUID IS NULL\n";
            // The Type 1 filter applies after the joins, so Prices rows in lists of other types
            // are dropped.
            _commandLine += "WHERE     (dbo.PriceList.Type = 1)\n";

            opusView.CommandLine = _commandLine;
            return opusView;

        }


        /// <summary>
        /// PriceListView2 is registered only for the Sweden build, with number 2618.
        /// </summary>
        [OpusDB("PriceListView2", 111, OpusAppVer.Opus71, 2618, OpusBuild.Sweden)]
        public View PriceListView2()
        {
            View opusView = new View("PriceListView2", OpusAppVer.Opus71, 2618, "Optimized View for price list queries in the swedish version.");

            // The select list and the CROSS JOIN with the Type 1 filter match
            // PriceListWithPriceView column for column, using the aliases P and PL and without TOP
            // 100 PERCENT. The statement is built in one concatenation and assigned directly to
            // CommandLine, leaving the class-level field alone.
            opusView.CommandLine = "CREATE VIEW\t[dbo].[PriceListView2]\n AS \n"
+ "SELECT \n"
+ "       P.PriceGUID,\n"
+ "       P.TS_Price,\n"
+ "       P.Business_ID,\n"
+ "       P.Enterprise_ID,\n"
+ "       P.VAT_ID,\n"
+ "       P.PriceGroup_ID,\n"
+ "       P.ValidSurfaces,\n"
+ "       P.ValidQuantities,\n"
+ "       P.PriceName,\n"
+ "       P.PriceCode,\n"
+ "       P.Description,\n"
+ "       P.ActivePrice,\n"
+ "       PL.Active,\n"
+ "       PL.DefaultList,\n"
+ "       PL.PriceListGUID,\n"
+ "       PL.TS_PriceList,\n"
+ "       PL.Name AS PriceListName,\n"
+ "       PL.Type\n"
+ "FROM dbo.PriceList PL\n"
+ "\t CROSS JOIN dbo.Price P\n"
+ "WHERE PL.Type = 1";
            return opusView;
        }

    }
}
