/*
 * Builds the SQL text that creates the dbo.Business view, with one method per numbered range for a
 * Norwegian and a Swedish build. Each method creates a View from the view name, a number, a
 * description and, in all but one, a closing number, then assembles a CREATE VIEW statement, puts
 * it in CommandLine and returns the View. The numbers given to the View constructor match those in
 * the method's OpusDB attribute, and within each country each method starts at the number where
 * the one before it ends: Sweden runs 1972, 2084, 2354, 2389, 2700, 3083, 3084 and Norway runs
 * 2747, 2984, 2998. All methods share one join shape and differ only in which BusinessActor and
 * EconomySettingActor columns they list. Most methods build the text in the shared _commandLine
 * field, while the last Swedish one builds it in a local string.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{    
    /// <summary>
    /// Contains all dynamically created and updated views
    /// </summary>
    internal partial class OpusView
    {
        /// <summary>
        /// The attribute gives the view name, a 42 that every method here shares, the build, and
        /// the range 2747 to 2984, and the method name ends with the closing number. The same two
        /// numbers go to the View constructor below. Every method here keeps the attribute and
        /// constructor numbers equal, so changing one means changing the other to match. The next
        /// Norwegian method starts at 2984, where this one ends.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2747, OpusBuild.Norway, OpusAppVer.Opus71, 2984)]
        public View ViewBusinessNo2984()
        {
            // The description starts with a country tag that agrees with OpusBuild.Norway in the
            // attribute, and the Swedish methods use the same text with a Sweden tag. The trailing
            // OpusAppVer.Opus71 and 2984 repeat the closing pair from the attribute.
            View view = new View("Business", OpusAppVer.Opus71, 2747, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2984);
            // _commandLine is a field shared by the builders in this class rather than a local, so
            // it is cleared before appending. Without this step, calling ViewBusinessSe2084 and
            // then this method would leave two CREATE VIEW statements in one string. For the same
            // reason, two builders must not run at the same time against the same field.
            _commandLine = "";
            // Every fragment ends with \n, so the finished text has one SQL line per fragment. The
            // two leading spaces before CREATE VIEW are only whitespace.
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // The column list starts with BusinessActor columns. Every fragment except the final
            // column line ends with a comma so that the next fragment can begin a new column. A
            // column added at the very end of the list therefore needs a comma put after the
            // column that used to be last.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            // NorwegianRegisteredCompany is listed only by the two Norwegian methods. The Swedish
            // lists end this line at OCRID.
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // SubunitNumber appears only in the Norwegian lists. ChildAllowance reaches the
            // Swedish lists only from ViewBusinessSe2700 on, and UseCompanySpecificReportTexts on
            // the line above only from ViewBusinessSe2354 on.
            _commandLine += "  BusinessActor.ChildAllowance, BusinessActor.SubunitNumber, \n";
            // The EconomySettingActor columns come from the left side of the RIGHT OUTER JOIN
            // below. For a business with no BusinessHelper or EconomySettingActor match, each of
            // these columns is NULL in its row.
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // The Address columns start partway through this line. They come from the LEFT OUTER
            // JOIN at the end, so they are NULL for an actor that has no Address row.
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // MainActor.* brings every MainActor column into the view, and a view cannot hold two
            // columns with the same name. A MainActor column named like any column listed
            // explicitly, for example Name beside Address.Name, would make CREATE VIEW fail.
            // ActorID reaches the view only through MainActor.*, so also listing
            // BusinessActor.ActorID would clash.
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // ExportInvoiceDate and RollbackFeesForCredicare are listed only by the Norwegian
            // methods. The Swedish lists stop after ExportInvoiceStatus or after
            // BellarenCostCenter.
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \n";
            // As the last column, BellarenCostCenter has no trailing comma, and the next fragment
            // begins the FROM clause.
            _commandLine += "  EconomySettingActor.BellarenCostCenter\n";
            // The table gets an alias equal to its own name, so column references read the same
            // with or without it. The joins run from EconomySettingActor through BusinessHelper to
            // BusinessActor and MainActor, with Address attached to MainActor.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // The inner join keeps only the EconomySettingActor rows that a BusinessHelper row
            // links through EconomySettingActorID. This pair then forms the left side of the outer
            // join that follows.
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            // BusinessActor INNER JOIN MainActor is a nested join. The first ON on the next line
            // pairs those two tables, and the second ON attaches the pair to the BusinessHelper
            // side. Because that outer join is RIGHT, each BusinessActor row with a MainActor row
            // appears even without a BusinessHelper match. A BusinessActor row with no MainActor
            // row is dropped.
            _commandLine += "  BusinessActor INNER JOIN\n";
            // For example, take a BusinessActor and a MainActor that both have ActorID 7, with no
            // BusinessHelper row whose ActorID is 7. They give one row with their own values and
            // NULL in every EconomySettingActor column. If instead two BusinessHelper rows have
            // ActorID 7 and each meets an EconomySettingActor row, business 7 appears twice.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // Address is joined on Actor_ID. An actor with no Address row still appears, with NULL
            // address columns, while an actor with two Address rows appears twice, once per
            // address.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // Strings cannot change in place, so when the next builder clears _commandLine, the
            // text already stored in this View stays as it is.
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the Norwegian range 2984 to 2998, starting where ViewBusinessNo2984 ends. 2998
        /// is the highest Norwegian number among these methods.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2984, OpusBuild.Norway, OpusAppVer.Opus71, 2998)]
        public View ViewBusinessNo2998()
        {
            // Unlike the other builders, this call passes no trailing OpusAppVer and number, so
            // the shorter View constructor is used and 2998 appears only in the attribute.
            View view = new View("Business", OpusAppVer.Opus71, 2984, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // The field is cleared for the same reason as in ViewBusinessNo2984, since it still
            // holds whatever the last builder wrote.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // BusinessActor.SFM after SubunitNumber is the only column this list has that
            // ViewBusinessNo2984 lacks. The rest of the text, joins included, is the same.
            _commandLine += "  BusinessActor.ChildAllowance, BusinessActor.SubunitNumber, BusinessActor.SFM, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \n";
            _commandLine += "  EconomySettingActor.BellarenCostCenter\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the Swedish range 1972 to 2084, the lowest start in the Swedish chain. Each
        /// later Swedish method begins at the number where the one before it ends.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 1972, OpusBuild.Sweden, OpusAppVer.Opus71, 2084)]
        public View ViewBusinessSe2084()
        {
            // The Sweden tag in the description matches OpusBuild.Sweden in the attribute, and the
            // trailing 2084 repeats the attribute's closing number.
            View view = new View("Business", OpusAppVer.Opus71, 1972, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2084);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            // This line ends at OCRID, without the column that only the Norwegian lists carry.
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // CATTermID, IBANNr and BICCode share this line here. It ends with a comma because the
            // EconomySettingActor columns follow.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode,\n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // In this first Swedish version the column list ends at ExportInvoiceStatus. It has no
            // BellarenCostCenter and no UseCompanySpecificReportTexts.
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            // The FROM clause and join order match the Norwegian methods, so a business still
            // appears with NULL economy settings when no BusinessHelper match exists, and once per
            // Address row.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the range 2084 to 2354, picking up where ViewBusinessSe2084 ends.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2084, OpusBuild.Sweden, OpusAppVer.Opus71, 2354)]
        public View ViewBusinessSe2354()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2084, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2354);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            // UseCompanySpecificReportTexts joins the Swedish list here and CATTermID moves to
            // this line. The other columns are those of ViewBusinessSe2084.
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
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
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the range 2354 to 2389, following ViewBusinessSe2354.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2354, OpusBuild.Sweden, OpusAppVer.Opus71, 2389)]
        public View ViewBusinessSe2389()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2354, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2389);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            // MunterClinicId is the only column added over ViewBusinessSe2354, and no Norwegian
            // list carries it.
            _commandLine += "  BusinessActor.MunterClinicId, \n";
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
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the range 2389 to 2700, following ViewBusinessSe2389.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2389, OpusBuild.Sweden, OpusAppVer.Opus71, 2700)]
        public View ViewBusinessSe2700()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2389, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2700);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            // ChildAllowance after MunterClinicId is the only change from ViewBusinessSe2389. The
            // Norwegian lists carry it between UseCompanySpecificReportTexts and SubunitNumber.
            _commandLine += "  BusinessActor.MunterClinicId, BusinessActor.ChildAllowance, \n";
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
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This version adds BellarenCostCenter at the very end of the column list.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2700, OpusBuild.Sweden, OpusAppVer.Opus71, 3083)]
        public View ViewBusinessSe3083()
        {
            // Apart from the final column line, the text built below matches ViewBusinessSe2700
            // fragment for fragment, and 2700 and 3083 match the attribute.
            View view = new View("Business", OpusAppVer.Opus71, 2700, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 3083);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            _commandLine += "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts,\n";
            _commandLine += "  BusinessActor.MunterClinicId, BusinessActor.ChildAllowance, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*,\n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // BellarenCostCenter comes after ExportInvoiceStatus because it is last in the list,
            // so it is not grouped with the other EconomySettingActor columns.
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.BellarenCostCenter\n";
            // The joins are unchanged, so adding BellarenCostCenter changes only the columns and
            // not which rows the view returns.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// This is the range 3083 to 3084, the highest Swedish numbers among these methods,
        /// starting where ViewBusinessSe3083 ends.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 3083, OpusBuild.Sweden, OpusAppVer.Opus71, 3084)]
        public View ViewBusinessSe3084()
        {
            // This uses the same description and Sweden tag, and 3083 and 3084 again match the
            // attribute. The only column this version adds is NationalRegistryId, right after
            // ChildAllowance.
            View view = new View("Business", OpusAppVer.Opus71, 3083, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 3084);
            // The text is built in a local string, so _commandLine is neither cleared nor written
            // and keeps whatever an earlier builder left in it. Lines end in \r\n instead of \n, a
            // blank line comes before CREATE VIEW, and each column sits on its own line. The
            // indented FROM clause shows the nesting: the first ON under BusinessActor pairs it
            // with MainActor, and the second attaches that pair to BusinessHelper.
            string sql =
                "\r\nCREATE VIEW dbo.Business\r\n" +
                "AS\r\n" +
                "SELECT\r\n" +
                "    BusinessActor.BusinessLicenseID,\r\n" +
                "    BusinessActor.RespEmployee_ID,\r\n" +
                "    BusinessActor.Enterprise_ID,\r\n" +
                "    BusinessActor.ActiveLicense,\r\n" +
                "    BusinessActor.ReceiptNo,\r\n" +
                "    BusinessActor.InvoiceNo,\r\n" +
                "    BusinessActor.RegistratedCompany,\r\n" +
                "    BusinessActor.UseOCR,\r\n" +
                "    BusinessActor.OCRID,\r\n" +
                "    BusinessActor.PaymReceiver,\r\n" +
                "    BusinessActor.InvoiceType,\r\n" +
                "    BusinessActor.InvoiceExtCheck,\r\n" +
                "    BusinessActor.UseEnterpriseEcoSettings,\r\n" +
                "    BusinessActor.SupplierNo,\r\n" +
                "    BusinessActor.ClinicNo,\r\n" +
                "    BusinessActor.CostCenter,\r\n" +
                "    BusinessActor.ResponsibilityNo,\r\n" +
                "    BusinessActor.CATType,\r\n" +
                "    BusinessActor.CATShopID,\r\n" +
                "    BusinessActor.CATTermID,\r\n" +
                "    BusinessActor.IBANNr,\r\n" +
                "    BusinessActor.BICCode,\r\n" +
                "    BusinessActor.UseCompanySpecificReportTexts,\r\n" +
                "    BusinessActor.MunterClinicId,\r\n" +
                "    BusinessActor.ChildAllowance,\r\n" +
                "    BusinessActor.NationalRegistryId,\r\n" +
                "    EconomySettingActor.ReminderFee,\r\n" +
                "    EconomySettingActor.ReminderFee2,\r\n" +
                "    EconomySettingActor.DaysToDue,\r\n" +
                "    EconomySettingActor.DaysDueToReminder1,\r\n" +
                "    EconomySettingActor.DaysDueToReminder2,\r\n" +
                "    EconomySettingActor.DaysToDeptRecovery,\r\n" +
                "    EconomySettingActor.MinInterestFee,\r\n" +
                "    EconomySettingActor.DaysBeforeInterest,\r\n" +
                "    EconomySettingActor.DeptRecoveryFee,\r\n" +
                "    EconomySettingActor.InvoiceFee,\r\n" +
                "    EconomySettingActor.PatDealsWithDentInc,\r\n" +
                "    EconomySettingActor.PatDoNotDealWithHygInc,\r\n" +
                "    EconomySettingActor.InterestRate,\r\n" +
                "    EconomySettingActor.DaysReminder,\r\n" +
                "    EconomySettingActor.MinLoss,\r\n" +
                "    EconomySettingActor.AbsenteeFee,\r\n" +
                "    EconomySettingActor.AdmFee,\r\n" +
                "    Address.AddressID,\r\n" +
                "    Address.TS_Address,\r\n" +
                "    Address.Name,\r\n" +
                "    Address.Address1,\r\n" +
                "    Address.Address2,\r\n" +
                "    Address.City,\r\n" +
                "    Address.PostalCode,\r\n" +
                "    Address.MunicipalityCode,\r\n" +
                "    Address.AddressDiffer,\r\n" +
                "    MainActor.*,\r\n" +
                "    EconomySettingActor.ExportInvoicesForAllBussines,\r\n" +
                "    EconomySettingActor.ExportFileType,\r\n" +
                "    EconomySettingActor.ExportFilePath,\r\n" +
                "    EconomySettingActor.ExportInvoiceStatus,\r\n" +
                "    EconomySettingActor.BellarenCostCenter\r\n" +
                "FROM EconomySettingActor\r\n" +
                "    INNER JOIN BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID\r\n" +
                "    RIGHT OUTER JOIN BusinessActor\r\n" +
                "        INNER JOIN MainActor ON BusinessActor.ActorID = MainActor.ActorID\r\n" +
                "        ON BusinessHelper.ActorID = BusinessActor.ActorID\r\n" +
                "    LEFT OUTER JOIN Address ON MainActor.ActorID = Address.Actor_ID\r\n";
            // CommandLine gets the local string directly, so unlike the other builders nothing
            // here leaves the text behind in _commandLine.
            view.CommandLine = sql;
            return view;
        }
    }
}
