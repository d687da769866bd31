/*
 * Builds, for several country builds and version ranges, the SQL text that creates the
 * dbo.Business view, which returns one row per business with its license, invoicing,
 * economy-setting and address columns. Each method creates a View object tagged with a from
 * version and build and a to version and build. It fills the shared _commandLine field with a
 * CREATE VIEW script and copies that text onto the View before returning it. The OpusDB attribute
 * on each method repeats the same version pair and adds an OpusBuild value, which the bracketed
 * country in the description matches. All the variants share one join shape and differ only in a
 * few selected columns and whitespace.
 */
using OPUS.BusinessLogic;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {

        #region Business

        /// <summary>
        /// The attribute's version arguments mirror the View constructor's, from Opus70 build 1743
        /// to Opus71 build 1972, and OpusBuild.Default marks this as the country-neutral variant; a
        /// change to the range belongs in both places.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Default, OpusAppVer.Opus71, 1972)]
        public View ViewBusiness1972()
        {
            // The constructor arguments run in this order: view name, from version and build,
            // description, then to version and build. The name "Business" must match the name in
            // the CREATE VIEW text.
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Default] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            // _commandLine is a field reused by every builder in this class, so each method clears
            // it before appending. Without this reset the previous builder's script would be
            // prefixed to this one, and builders on one instance have to run one after another.
            _commandLine = "";
			// Each fragment ends in "\n" so the finished script keeps one clause per line. The
			// leading spaces are cosmetic and do not change the SQL.
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			// Every continuation line of the select list ends with a comma, so the next fragment
			// starts a new column. When removing or adding a column, keep exactly one comma
			// between column names.
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
			// These EconomySettingActor columns come through the inner join with BusinessHelper.
			// They are NULL for any business that has no matching BusinessHelper row or whose
			// helper row points at no economy-setting actor.
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
			// The Address columns come from a left outer join. They are NULL when the actor has no
			// address row, and an actor with several address rows yields several view rows.
			_commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
			_commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
			// MainActor.* adds every MainActor column. A view needs unique column names, so a
			// MainActor column that shares a name with one listed explicitly would make CREATE
			// VIEW fail.
			_commandLine += "  Address.AddressDiffer, MainActor.*, \n";
			_commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
			// This is the last select column, so it has no trailing comma; FROM follows on the
			// next fragment.
			_commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
			// The table is aliased to its own name, so the qualified names above resolve the same
			// way with or without the alias.
			_commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // The RIGHT OUTER JOIN keeps every row of the parenthesis-free group that follows,
            // BusinessActor joined to MainActor, even when no economy-setting pair matches it.
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            // The first ON pairs BusinessActor with MainActor as an inner join. The second ON
            // belongs to the RIGHT OUTER JOIN above and ties BusinessHelper to BusinessActor. So a
            // business is dropped only when it has no MainActor row. Example: BusinessActor 5 with
            // MainActor 5, no BusinessHelper row and two Address rows gives two view rows, both
            // with NULL economy settings.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
			// The address is matched on MainActor.ActorID, which equals BusinessActor.ActorID
			// because of the inner join above.
			_commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // The View object carries the finished script; the field still holds the same text
            // until the next builder clears it.
            oObj.CommandLine = _commandLine;
            return oObj;
        }
        
		/// <summary>
		/// The Denmark variant covers the same version range as the default and selects the same
		/// columns; its text differs from the default only in whitespace.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Denmark, OpusAppVer.Opus71, 1972)]
        public View ViewBusinessDk1972()
        {
            // Only the bracketed country in the description differs from the default constructor
            // call.
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Denmark] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            // This clears the shared field for the same reason as in the default builder.
            _commandLine = "";
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
			_commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
			_commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
			// Here there is no space after "MainActor.*,", unlike the default. SQL ignores the
			// difference.
			_commandLine += "  Address.AddressDiffer, MainActor.*,\n";
			_commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
			_commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
			_commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
			_commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

			// The script text goes onto the View before it is returned, as in the other builders.
			oObj.CommandLine = _commandLine;
            return oObj;
        }
		
		/// <summary>
		/// The Iceland variant selects the same columns over the same range, from Opus70 build 1743
		/// to Opus71 build 1972.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Iceland, OpusAppVer.Opus71, 1972)]
        public View ViewBusinessIs1972()
        {
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Iceland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            // Each builder starts from an empty string, so this method does not depend on which
            // builder ran before it.
            _commandLine = "";
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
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

			oObj.CommandLine = _commandLine;
            return oObj;
        }
		
		/// <summary>
		/// The Norway range ends at Opus71 build 1972, exactly where ViewBusinessNo2045 begins, so
		/// for Norway the two definitions join without a gap or overlap.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Norway, OpusAppVer.Opus71, 1972)]
        public View ViewBusinessNo1972()
        {
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            // This clears the shared field before the Norway script is built.
            _commandLine = "";
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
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

			oObj.CommandLine = _commandLine;
            return oObj;
        }
		
		/// <summary>
		/// The Sweden variant has the same range and join as the others in this group.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Sweden, OpusAppVer.Opus71, 1972)]
        public View ViewBusinessSe1972()
        {
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            _commandLine = "";
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			// This line lacks the trailing space that the other variants have after BICCode; the
			// comma alone separates the columns, so the SQL is the same.
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode,\n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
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

			// The finished Sweden script is attached to the View before it is returned.
			oObj.CommandLine = _commandLine;
            return oObj;
        }
		
		/// <summary>
		/// The Finland variant is the only builder here that selects BusinessActor.SFNo. Running it
		/// requires the BusinessActor table to have that column when the view is created.
		/// </summary>
		[OpusDB("Business", 42, OpusAppVer.Opus70, 1743, OpusBuild.Finland, OpusAppVer.Opus71, 1972)]
        public View ViewBusinessFi1972()
        {
            View oObj = new View("Business", OpusAppVer.Opus70, 1743, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 1972);

            _commandLine = "";
			_commandLine += "  CREATE VIEW dbo.Business\n";
			_commandLine += "AS\n";
			_commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
			_commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
			_commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
			_commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			// Unlike the other variants, this line stops after CATTermID with a comma, and the
			// Finland-only column follows on its own fragment.
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
			// SFNo sits between CATTermID and IBANNr, so in Finland the view's column order
			// differs from the other countries from this point on.
			_commandLine += "  BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode,\n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
			_commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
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

			// The script is attached to the View before it is returned, as in the other builders.
			oObj.CommandLine = _commandLine;
            return oObj;
        }

        /// <summary>
        /// This newer Norway definition starts at Opus71 build 1972 and ends at build 2045; its
        /// from pair matches the to pair of ViewBusinessNo1972.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 1972, OpusBuild.Norway, OpusAppVer.Opus71, 2045)]
        public View ViewBusinessNo2045()
        {
            // The version pair here must agree with the attribute above: from Opus71 1972 to
            // Opus71 2045.
            View oObj = new View("Business", OpusAppVer.Opus71, 1972, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2045);

            // This clears the shared field before the newer Norway script is built.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
			_commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
			_commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
			_commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
			_commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            // This definition adds EconomySettingActor.PatDoNotDealWithHygInc between
            // PatDealsWithDentInc and InterestRate, so the EconomySettingActor table must already
            // have that column when this script runs.
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
			_commandLine += "  Address.AddressDiffer, MainActor.*,\n";
			_commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
			_commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
			// The join shape is unchanged from the 1972 variants; only the select list grew.
			_commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            oObj.CommandLine = _commandLine;
            return oObj;
        }

        /// <summary>
        /// The newer default definition spans Opus71 build 1972 to build 2084. Its from pair
        /// matches the to pair of ViewBusiness1972, so the default chain continues from there.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 1972, OpusBuild.Default, OpusAppVer.Opus71, 2084)]
        public View ViewBusiness2084()
        {
            // The to build here is 2084, while the Norway successor stops at 2045; each country's
            // chain moves on its own.
            View oObj = new View("Business", OpusAppVer.Opus71, 1972, "[Country: Default] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view", OpusAppVer.Opus71, 2084);

            // This clears the shared field before the newer default script is built.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            // This adds the same PatDoNotDealWithHygInc column in the same position as the newer
            // Norway variant, so the two newer definitions produce identical column lists.
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // The trailing space after the comma matches the 1972 default text and has no effect
            // on the SQL.
            _commandLine += "  Address.AddressDiffer, MainActor.*, \n";
            _commandLine += "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "  EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // The View returned here holds the newer default script along with its version range.
            oObj.CommandLine = _commandLine;
            return oObj;
        }

        #endregion

    }
}
