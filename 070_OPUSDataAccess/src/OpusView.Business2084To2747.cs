/*
 * Builds the SQL text for a view named dbo.Business, one method per combination of build and
 * number range, so the text can differ by country and range. Each method creates a View from the
 * name, an OpusAppVer and number pair on each side, and a description. It then assembles the
 * CREATE VIEW statement in the shared _commandLine field, copies it into view.CommandLine and
 * returns the view. Each method repeats the arguments of its OpusDB attribute in its View
 * constructor call. For one build, each range starts at the number where the previous range ended.
 * The Norway chain runs 0x7fd, 0x824, 0x955, 0x988, 0xa8c, 0xabb, and each step adds selected
 * columns.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusView
    {

        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x7b4, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus71, 0x824)]
        public View ViewBusinessDk2084()
        {
            View view = new View("Business", OpusAppVer.Opus71, 0x7b4, "[Country: Denmark] Collects business information, including economy settings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x824);
            // _commandLine is an instance field that every builder here writes to. Resetting it
            // first is what keeps this statement from being appended to the text the previous
            // builder left. Because the field is shared, two builders running on the same instance
            // at once would mix their text.
            this._commandLine = "";
            // The result is a full CREATE VIEW statement, not an ALTER. In SQL Server, executing
            // it while a view named dbo.Business already exists raises an error rather than
            // replacing that view. Each fragment ends in "\n", so keywords from adjacent fragments
            // never run together. The two leading spaces are ignored by the parser.
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            // Every output column of a SQL Server view needs a distinct name. MainActor.* already
            // supplies ActorID, which is why BusinessActor.ActorID and Address.Actor_ID are used
            // only in join conditions. Adding BusinessActor.ActorID here would make the CREATE
            // fail with a duplicate column name.
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // SQL Server expands MainActor.* into a fixed column list when the view is created.
            // Columns added to MainActor later do not appear in the view until it is created again
            // or refreshed.
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            // The alias is the same as the table name, so column references written either way
            // resolve to the same table.
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // EconomySettingActor is first inner-joined to BusinessHelper, and that pair is then
            // right-outer-joined to the business side. For example, a business with no helper row
            // still gives one row with NULL economy columns. A business with two matching helper
            // rows gives two rows, each with its own economy values.
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // A LEFT OUTER JOIN keeps actors that have no address. An actor with three Address
            // rows appears three times, each time with the same business and economy values. The
            // trailing space before "\n" has no effect.
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // The text has to be copied into the view before returning, because the next builder
            // call resets _commandLine.
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// The SQL built here is identical, fragment for fragment, to ViewBusinessDk2084. The two
        /// methods differ only in the OpusBuild value in the attribute and in the description
        /// passed to the View. A column change meant for both countries has to be made in both
        /// methods.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x7b4, OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 0x824)]
        public View ViewBusinessIs2084()
        {
            // The number pair 0x7b4 and 0x824 matches the attribute above. Only the country tag
            // and the word "economysettings" differ from the Denmark description.
            View view = new View("Business", OpusAppVer.Opus71, 0x7b4, "[Country: Iceland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x824);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This range starts at 0x824, where the Iceland range in ViewBusinessIs2084 ends, and runs
        /// to 0x955, which is 2389 as in the method name. Attribute and constructor again carry the
        /// same pair.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x824, OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus71, 0x955)]
        public View ViewBusinessIs2389()
        {
            // The description is the same as in the earlier Iceland method; only the numbers move
            // forward.
            View view = new View("Business", OpusAppVer.Opus71, 0x824, "[Country: Iceland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x955);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            // UseCompanySpecificReportTexts is the only column added compared with the earlier
            // Iceland range. The trailing comma is needed because the economy columns follow.
            this._commandLine = this._commandLine + "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This Norway chain starts at 0x7fd rather than 0x7b4, and its build value is
        /// OpusBuild.General. Its end, 0x824, is 2084 as in the method name. The next method begins
        /// at that same number.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x7fd, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x824)]
        public View ViewBusinessNo2084()
        {
            // The constructor numbers 0x7fd and 0x824 have to stay equal to those in the attribute
            // above.
            View view = new View("Business", OpusAppVer.Opus71, 0x7fd, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x824);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            // NorwegianRegisteredCompany appears only in the Norway methods. The fragment ends in
            // a comma with no trailing space, which still parses because "\n" separates it from
            // the next fragment.
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This is the second link of the Norway chain, from 0x824 to 0x955, that is 2084 to 2389.
        /// It adds UseCompanySpecificReportTexts, as ViewBusinessIs2389 does for the same range.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x824, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x955)]
        public View ViewBusinessNo2389()
        {
            View view = new View("Business", OpusAppVer.Opus71, 0x824, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x955);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            // UseCompanySpecificReportTexts is added here and kept in every later Norway method,
            // so later ranges build on this column list.
            this._commandLine = this._commandLine + "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This is the third Norway link, from 0x955 to 0x988, that is 2389 to 2440. The only
        /// SELECT change is the ChildAllowance column.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x955, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0x988)]
        public View ViewBusinessNo2440()
        {
            // Apart from the numbers, the description is the same as in the other Norway methods.
            View view = new View("Business", OpusAppVer.Opus71, 0x955, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0x988);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            // ChildAllowance sits in a fragment of its own. It keeps a trailing comma because the
            // EconomySettingActor columns follow.
            this._commandLine = this._commandLine + "  BusinessActor.ChildAllowance, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus\n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This is the fourth Norway link, from 0x988 to 0xa8c, that is 2440 to 2700. It extends
        /// the economy part of the SELECT and keeps every BusinessActor column from
        /// ViewBusinessNo2440.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0x988, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xa8c)]
        public View ViewBusinessNo2700()
        {
            // The numbers 0x988 and 0xa8c have to match the attribute.
            View view = new View("Business", OpusAppVer.Opus71, 0x988, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0xa8c);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ChildAllowance, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // ExportInvoiceDate and RollbackFeesForCredicare are added after ExportInvoiceStatus.
            // This fragment ends the column list, so it has no trailing comma before FROM.
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare \n";
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            return view;
        }

        /// <summary>
        /// This is the last Norway link, from 0xa8c to 0xabb, that is 2700 to 2747. Its only change
        /// from ViewBusinessNo2700 is one more EconomySettingActor column at the end of the SELECT.
        /// </summary>
        [OpusDB("Business", 0x2a, OpusAppVer.Opus71, 0xa8c, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 0xabb)]
        public View ViewBusinessNo2747()
        {
            // The numbers 0xa8c and 0xabb have to match the attribute above.
            View view = new View("Business", OpusAppVer.Opus71, 0xa8c, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 0xabb);
            this._commandLine = "";
            this._commandLine = this._commandLine + "  CREATE VIEW dbo.Business\n";
            this._commandLine = this._commandLine + "AS\n";
            this._commandLine = this._commandLine + "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n";
            this._commandLine = this._commandLine + "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            this._commandLine = this._commandLine + "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n";
            this._commandLine = this._commandLine + "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n";
            this._commandLine = this._commandLine + "  BusinessActor.ChildAllowance, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            this._commandLine = this._commandLine + "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            this._commandLine = this._commandLine + "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            this._commandLine = this._commandLine + "  Address.AddressDiffer, MainActor.*,\n";
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // This line gains a trailing comma compared with the previous range, because
            // BellarenCostCenter now follows it as the last selected column.
            this._commandLine = this._commandLine + "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \n";
            // Column names such as BellarenCostCenter, ExportInvoicesForAllBussines and
            // DaysToDeptRecovery must match the table columns exactly as spelled. Renaming them
            // here without renaming the table columns breaks the view.
            this._commandLine = this._commandLine + "  EconomySettingActor.BellarenCostCenter\n";
            // The FROM clause is the same in every method here, so row counts and NULL behaviour
            // depend only on these join lines and not on the selected columns. A change to the
            // joins needs to be repeated in every variant that should have it.
            this._commandLine = this._commandLine + "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  BusinessActor INNER JOIN\n";
            // As in the other methods, the second ON belongs to the RIGHT OUTER JOIN. Businesses
            // without a MainActor row are dropped before the economy settings are attached.
            this._commandLine = this._commandLine + "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            this._commandLine = this._commandLine + "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = this._commandLine;
            // The returned View holds the finished statement. _commandLine still holds the same
            // text until another builder on this instance resets it.
            return view;
        }
    }
}
