/*
 * Builds versioned CREATE VIEW scripts for three database views: Business, Enterprise and
 * Guardian. Each script is returned as a View object whose CommandLine holds the SQL text. Every
 * method follows the same path: construct a View with the view name, an application version and a
 * build range, empty the shared _commandLine field, append the script line by line, then copy the
 * text into the View and return it. The seven Business methods form a chain from build 1972 to
 * 2447, where each method's ending build is the next method's starting build. Each step in that
 * chain adds one or two selected columns while the joins stay the same. Because _commandLine is
 * shared, each method clears it before appending, and its text holds only until another of these
 * methods runs.
 */
namespace OPUS.DataAccess
{
    using OPUS.BusinessLogic;
    using OPUS.Main;

    internal partial class OpusView
    {
        /// <summary>
        /// The attribute repeats the view name and the build range given to the View constructor
        /// below. Its fourth argument matches the constructor's starting build (1972) and its last
        /// argument matches the ending build (2084), so edit both places together. The second
        /// argument, 42, is the same on all seven Business methods.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2084)]
        public View ViewBusinessFi2084()
        {
            // Arguments run: name, version, starting build, description, version, ending build.
            // The description text is identical in all seven Business methods; only the build pair
            // differs, here 1972 to 2084.
            View ret = new View("Business", OpusAppVer.Opus71, 1972, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2084);

            // _commandLine is instance state shared by every method in this class, so it is
            // emptied first; without this the script would begin with whatever text the previous
            // call left behind.
            _commandLine = "";
            // Each fragment ends in \n so the last token of one line never runs into the first
            // token of the next; the leading spaces are only whitespace to the SQL parser.
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // The select list ends at ExportInvoiceStatus, the only column line without a trailing
            // comma. When a column is added, every line before FROM except the last must still end
            // in a comma.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            _commandLine += "  BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode,\n";
            // These columns come from EconomySettingActor reached through BusinessHelper. They are
            // NULL for a business whose ActorID has no BusinessHelper row, or whose helper row
            // finds no matching EconomySettingActor.
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // MainActor.* brings in every MainActor column, and MainActor.ActorID is the key the
            // joins below hang on. In a SQL Server view the * list is fixed when the view is
            // created, so MainActor columns added later show up only after the view is created
            // again.
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            // The export settings come from the same EconomySettingActor row as the fees above, so
            // they are NULL in the same cases.
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            // EconomySettingActor and BusinessHelper are inner-joined first, and that pair is then
            // right-joined to the BusinessActor/MainActor pair. As a result, the driving rows are
            // businesses, not economy settings.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // The alias repeats the table name, so column references such as
            // EconomySettingActor.ReminderFee read the same with or without it.
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            // Two ON clauses follow in a row. The first, BusinessActor to MainActor, closes the
            // inner join opened on the line above; the second, BusinessHelper to BusinessActor,
            // belongs to the RIGHT OUTER JOIN. A business appears only when MainActor has a row
            // with its ActorID.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // Address is left-joined, so a business without an address still appears with NULL
            // address columns. A business with two Address rows for its ActorID appears twice.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // Only the SQL text is set here; the View built at the top already carries the name,
            // description and build range.
            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Second link in the Business chain: it starts at 2084, where ViewBusinessFi2084 ends, and
        /// runs to 2203.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2084, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2203)]
        public View ViewBusinessFi2203()
        {
            // The starting build 2084 here equals the ending build of the previous method, which
            // keeps the chain continuous.
            View ret = new View("Business", OpusAppVer.Opus71, 2084, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2203);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            // The only change from the 2084 script is BusinessActor.UseCompanySpecificReportTexts,
            // appended after BICCode. CATTermID moved onto this line without changing the column
            // order.
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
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

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Covers builds 2203 to 2254 and builds on the 2203 script.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2203, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public View ViewBusinessFi2254()
        {
            View ret = new View("Business", OpusAppVer.Opus71, 2203, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2254);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // Adds EconomySettingActor.EKelaFee between AdmFee and the Address columns; everything
            // else matches the 2203 script.
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Covers builds 2254 to 2288.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2288)]
        public View ViewBusinessFi2288()
        {
            View ret = new View("Business", OpusAppVer.Opus71, 2254, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2288);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // Adds UseAdminFee and StandardAdminFee after EKelaFee, which pushes the Address
            // columns onto the next line; the order of the other columns is unchanged.
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, \n";
            _commandLine += "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Covers builds 2288 to 2389.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2389)]
        public View ViewBusinessFi2389()
        {
            View ret = new View("Business", OpusAppVer.Opus71, 2288, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2389);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // UseEKelaWarnings, placed between EKelaFee and UseAdminFee, is the one difference
            // from the 2288 script.
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseEKelaWarnings, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, \n";
            _commandLine += "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Covers builds 2389 to 2418.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2389, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2418)]
        public View ViewBusinessFi2418()
        {
            View ret = new View("Business", OpusAppVer.Opus71, 2389, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2418);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // ChildAllowance is new here and is now the last BusinessActor column, so the economy
            // setting columns still follow directly after it.
            _commandLine += "  BusinessActor.ChildAllowance, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseEKelaWarnings, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, \n";
            _commandLine += "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Last link in the Business chain, covering 2418 to 2447; no method here starts at 2447.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2418, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2447)]
        public View ViewBusinessFi2447()
        {
            View ret = new View("Business", OpusAppVer.Opus71, 2418, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2447);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // KelaId follows ChildAllowance; apart from it, this script equals the 2418 one.
            _commandLine += "  BusinessActor.ChildAllowance, BusinessActor.KelaId, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseEKelaWarnings, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, \n";
            _commandLine += "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Enterprise view for Opus60, builds 0 to 1091. The attribute's second argument is 45, and
        /// its build pair matches the constructor's.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1091)]
        public View ViewEnterprise1091()
        {
            // The description is passed as an empty string, unlike the Business views.
            View ret = new View("Enterprise", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1091);

            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            // Phone and address columns come from PhoneView and AddressView rather than the
            // Address table. Work is bracket-quoted so it is read as a column name and not the
            // keyword. The economy columns are a subset of those the Business views select, with
            // no export columns.
            _commandLine += "SELECT     MainActor.*, PhoneView.Home, PhoneView.[Work], PhoneView.Fax, PhoneView.Mobile, AddressView.Address1, \n";
            _commandLine += "                      AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, AddressView.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, \n";
            _commandLine += "                      EconomySettingActor.AbsenteeFee\n";
            // The inner join to EnterpriseActor keeps only actors that have an EnterpriseActor row
            // with the same ActorID.
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            // Unlike the Business view, economy settings are matched directly on the enterprise's
            // own ActorID, with no helper in between. An enterprise without settings gets NULL in
            // those columns.
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            // PhoneView and AddressView are both left-joined on Actor_ID. If each returns several
            // rows for one actor, the enterprise repeats once per combination; for example, two
            // phone rows and two address rows give four rows.
            _commandLine += "                      PhoneView ON MainActor.ActorID = PhoneView.Actor_ID LEFT OUTER JOIN\n";
            _commandLine += "                      AddressView ON MainActor.ActorID = AddressView.Actor_ID\n";

            ret.CommandLine = _commandLine;

            return ret;
        }

        /// <summary>
        /// Guardian view for Opus60, with build 0 to 1060 given in the attribute.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1060)]
        public View ViewGuardian1060()
        {
            // This uses the four-argument View constructor, so the ending build 1060 appears only
            // in the attribute, not in the View object.
            View ret = new View("Guardian", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            // Every object name in this script carries the dbo. schema prefix, unlike the Business
            // and Enterprise scripts.
            _commandLine += "CREATE VIEW dbo.Guardian\n";
            _commandLine += "AS\n";
            // Patient_ID and GuardianType come from the link row, so each result row describes one
            // guardian–patient pairing rather than one guardian.
            _commandLine += "SELECT dbo.MainActor.*, dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType, \n";
            _commandLine += "dbo.PhoneView.Home, dbo.PhoneView.[Work], dbo.PhoneView.Fax, dbo.PhoneView.Mobile, dbo.Address.Address1, \n";
            _commandLine += "dbo.Address.Address2, dbo.Address.City, dbo.Address.PostalCode\n";
            _commandLine += "FROM dbo.MainActor INNER JOIN\n";
            // This inner join on Guardian_ID means an actor appears only when listed as a
            // guardian, and once per lnkPatientGuardian row. A guardian of three patients
            // therefore yields three rows.
            _commandLine += "dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID\n";
            // Phone columns are left-joined, so a guardian with no PhoneView row still appears
            // with NULL phone values.
            _commandLine += "LEFT OUTER JOIN dbo.PhoneView ON dbo.MainActor.ActorID = dbo.PhoneView.Actor_ID\n";
            // This joins the Address table, not AddressView as in the Enterprise view, and selects
            // only four of its columns. Several addresses for one guardian multiply the rows
            // again.
            _commandLine += "LEFT OUTER JOIN dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID\n";

            ret.CommandLine = _commandLine;

            return ret;
        }
    }
}
