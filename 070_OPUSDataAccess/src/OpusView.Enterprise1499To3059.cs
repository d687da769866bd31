/*
 * Builds the SQL Server CREATE VIEW text for successive definitions of the Business, Enterprise
 * and Guardian views, and wraps each one in a View object. Each method creates a View from the
 * view name, a starting version/build pair, a description and an ending version/build pair. It
 * then assembles the SQL, stores it in CommandLine and returns the object without running
 * anything. The same pairs are repeated in the method's OpusDB attribute, so the attribute and the
 * returned object agree. Within one view name, each definition's first pair equals the previous
 * one's second pair, e.g. Enterprise 1091→1499→1646→1743→1972→2254→2440→2972→3059. Most methods
 * build the text in the shared _commandLine field, clearing it first; ViewEnterprise3059 uses a
 * local string instead.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        /// <summary>
        /// Business definition from 1499 to 1547 for the General build. It combines BusinessActor
        /// columns, economy settings reached through BusinessHelper, address columns and every
        /// MainActor column. Its attribute, constructor arguments and SQL text are identical to
        /// ViewBusinessSe1547, so a change made to one should be weighed against the other.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1547)]
        public View ViewBusinessNo1547()
        {
            // The description argument is an empty string here; the Enterprise definitions from
            // ViewEnterprise1972 onward are the first to pass real text in this position.
            View oView = new View(
                        "Business", OpusAppVer.Opus62, 1499,
                        "",
                        OpusAppVer.Opus62, 1547);
            // _commandLine is a field shared by the methods of this class. Clearing it before
            // appending keeps SQL left by an earlier call out of this view's text.
            _commandLine = "";
            // The leading spaces are only whitespace to SQL Server. The text holds this one
            // statement and no batch separator, because CREATE VIEW must be the only statement in
            // its batch.
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // MainActor.* brings in every MainActor column. SQL Server fixes the view's column
            // list when the view is created, so columns added to MainActor later appear only after
            // the view is recreated or refreshed. Column names in a view must be unique, so none
            // of the explicit columns above may share a name with a MainActor column.
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            // This is a nested join. The BusinessActor–MainActor inner join is formed first, using
            // the inner ON. The outer ON then attaches BusinessHelper with a RIGHT OUTER JOIN. As
            // a result, every BusinessActor that has a MainActor row is kept, and its economy
            // columns are NULL when no helper row matches.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            // Economy settings are found through BusinessHelper.EconomySettingActorID, not through
            // the business's own ActorID. The INNER JOIN drops helper rows whose
            // EconomySettingActorID has no EconomySettingActor row before the outer join keeps the
            // business.
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            // The first ON belongs to the BusinessActor–MainActor join and the second to the RIGHT
            // OUTER JOIN. Swapping them changes which rows survive, or makes the statement fail.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // The LEFT OUTER JOIN keeps businesses without an address, with NULL address columns.
            // A business with two Address rows yields two view rows that differ only in the
            // address columns.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // Only the SQL text is stored; creating the view in a database is left to whoever
            // takes this View object.
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Business definition from 1499 to 1547 for the General build. Its text matches
        /// ViewBusinessNo1547 line for line, joins included.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1547)]
        public View ViewBusinessSe1547()
        {
            // The constructor arguments are the same as in ViewBusinessNo1547, including the empty
            // description.
            View oView = new View(
                        "Business", OpusAppVer.Opus62, 1499,
                        "",
                        OpusAppVer.Opus62, 1547);
            // Clears the shared field so nothing from a previous method call ends up in this
            // view's text.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            // Same nested join as in ViewBusinessNo1547: businesses are kept even when
            // BusinessHelper or EconomySettingActor has no matching row, and their economy columns
            // are then NULL.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // Multiple Address rows for one actor multiply the view rows here as well.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Business definition from 1499 to 1547 for the Finland build. It differs from the two
        /// General-build definitions above only by the extra BusinessActor.SFNo column; the joins
        /// are unchanged.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.Finland, OpusAppVer.Opus62, 1547)]
        public View ViewBusinessFi1547()
        {
            View oView = new View(
                        "Business", OpusAppVer.Opus62, 1499,
                        "",
                        OpusAppVer.Opus62, 1547);
            // Reset of the shared field, as in the other _commandLine-based methods.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            // This is the only added column. In databases where this definition is applied,
            // BusinessActor must have an SFNo column, or CREATE VIEW fails.
            _commandLine += "  BusinessActor.SFNo, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            // The join chain is identical to the General-build Business definitions, so rows and
            // NULL behaviour match them.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // The finished text replaces whatever CommandLine held on the freshly built View.
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 1091 to 1499. The INNER JOIN to EnterpriseActor limits the
        /// rows to actors that have an enterprise row. Economy settings, phone numbers and address
        /// are optional through LEFT OUTER JOINs, with phone and address taken from PhoneView and
        /// AddressView.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus60, 1091, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
        public View ViewEnterprise1499()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus60, 1091,
                            "",
                            OpusAppVer.Opus62, 1499);
            // Reset of the shared field before the Enterprise text is appended.
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            // The square brackets quote the column name Work as an identifier; they do not change
            // the value returned.
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, PhoneView.Home, PhoneView.[Work], PhoneView.Fax, PhoneView.Mobile, AddressView.Address1, \n";
            _commandLine += "                      AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, AddressView.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, \n";
            _commandLine += "                      EconomySettingActor.AbsenteeFee\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            // Economy settings are joined directly on the enterprise's own ActorID here, unlike
            // the Business view, which goes through BusinessHelper.
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      PhoneView ON MainActor.ActorID = PhoneView.Actor_ID LEFT OUTER JOIN\n";
            // Each extra match multiplies rows. For example, an enterprise with 2 PhoneView rows
            // and 2 AddressView rows gives 2 × 2 = 4 view rows.
            _commandLine += "                      AddressView ON MainActor.ActorID = AddressView.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 1499 to 1646; its start pair equals the end pair of
        /// ViewEnterprise1499. It drops PhoneView and reads the address columns directly from the
        /// Address table instead of AddressView. The other joins stay as before.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
        public View ViewEnterprise1646()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus62, 1499,
                            "",
                            OpusAppVer.Opus62, 1646);
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            // Compared with ViewEnterprise1499, the Home, Work, Fax and Mobile columns are gone,
            // so anything reading them from this view will not find them.
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, \n";
            _commandLine += "                      EconomySettingActor.AbsenteeFee\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            // The LEFT OUTER JOIN on Actor_ID keeps enterprises without an address, with NULL
            // address columns; several addresses give several rows.
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 1646 (Opus62) to 1743 (Opus70). The only change is
        /// EnterpriseActor.CostCenter, placed right after RegisteredOffice; the joins are
        /// unchanged.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1743)]
        public View ViewEnterprise1743()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus62, 1646,
                            "",
                            OpusAppVer.Opus70, 1743);
            // The shared field is cleared again, because it still holds whatever the last method
            // appended.
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // AbsenteeFee ends the column list here, so this line carries no trailing comma.
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 1743 to 1972. It adds four export columns from
        /// EconomySettingActor and is the first Enterprise definition that passes a description
        /// text.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus70, 1743, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1972)]
        public View ViewEnterprise1972()
        {
            // The description string is passed unchanged to View, and the following Enterprise
            // definitions reuse the same text word for word.
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus70, 1743,
                            "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (62 fields)",
                            OpusAppVer.Opus71, 1972);
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // The trailing comma now continues the list onto the export columns. Removing the last
            // column requires removing the comma before it too, or CREATE VIEW fails with a syntax
            // error.
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoiceStatus\n";
            // Because EconomySettingActor is LEFT-joined, the new export columns are NULL for
            // enterprises without a settings row.
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Enterprise definition from 1972 to 2254. It adds
        /// EconomySettingActor.PatDoNotDealWithHygInc next to PatDealsWithDentInc; everything else
        /// matches ViewEnterprise1972.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public View ViewEnterprise2254()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus71, 1972,
                            "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (62 fields)",
                            OpusAppVer.Opus71, 2254);
            // Reset of the shared field before appending.
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            // This line holds the only column added in this definition.
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoiceStatus\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 2254 to 2440. It appends UseAdminFee and StandardAdminFee
        /// after ExportInvoiceStatus; the joins and description are unchanged.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2440)]
        public View ViewEnterprise2440()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus71, 2254,
                            "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (62 fields)",
                            OpusAppVer.Opus71, 2440);
            // Reset of the shared field before appending.
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // The two new columns are appended after ExportInvoiceStatus, which now needs a comma
            // after it.
            _commandLine += "                      EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 2440 to 2972. It appends ExportInvoiceDate and
        /// RollbackFeesForCredicare to the economy columns of ViewEnterprise2440.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2972)]
        public View ViewEnterprise2972()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus71, 2440,
                            "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (62 fields)",
                            OpusAppVer.Opus71, 2972);
            // Reset of the shared field before appending.
            _commandLine = "";
            _commandLine += "   CREATE VIEW dbo.Enterprise\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \n";
            _commandLine += "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,\n";
            _commandLine += "                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n";
            // The two new columns end the select list, so the line has no trailing comma before
            // FROM.
            _commandLine += "                      EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare\n";
            _commandLine += "FROM         MainActor INNER JOIN\n";
            _commandLine += "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "                      Address ON MainActor.ActorID = Address.Actor_ID\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Enterprise definition from 2972 to 3059. It adds AutogenHygien, AutogenAmount and
        /// AutogenProductNo. The text is built as one concatenated expression in a local variable
        /// with \r\n line endings, so the shared _commandLine field is neither read nor changed.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 2972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3059)]
        public View ViewEnterprise3059()
        {
            View oView = new View(
                            "Enterprise", OpusAppVer.Opus71, 2972,
                            "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (62 fields)",
                            OpusAppVer.Opus71, 3059);
            // All parts are string literals, so C# joins them into one constant at compile time.
            // The leading \r\n is only whitespace before CREATE VIEW, and the last fragment ends
            // without a line break.
            string commandLine = "\r\nCREATE VIEW dbo.Enterprise\r\nAS\r\n" +
                "SELECT     MainActor.*,EnterpriseActor.RegisteredOffice, EnterpriseActor.CostCenter, Address.Address1, \r\n" +
                "                      Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, Address.AddressDiffer, \r\n" +
                "                      EconomySettingActor.ReminderFee, EconomySettingActor.DaysToDue, EconomySettingActor.DaysDueToReminder1, \r\n" +
                "                      EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, EconomySettingActor.MinInterestFee, \r\n" +
                "                      EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, EconomySettingActor.InvoiceFee, \r\n" +
                "                      EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \r\n" +
                "                      EconomySettingActor.ReminderFee2, EconomySettingActor.MinLoss, EconomySettingActor.AdmFee, EconomySettingActor.AbsenteeFee,\r\n" +
                "                      EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\r\n" +
                "                      EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \r\n" +
                "                      EconomySettingActor.AutogenHygien, EconomySettingActor.AutogenAmount, EconomySettingActor.AutogenProductNo \r\n" +
                "FROM         MainActor INNER JOIN\r\n" +
                "                      EnterpriseActor ON MainActor.ActorID = EnterpriseActor.ActorID LEFT OUTER JOIN\r\n" +
                "                      EconomySettingActor ON MainActor.ActorID = EconomySettingActor.ActorID LEFT OUTER JOIN\r\n" +
                "                      Address ON MainActor.ActorID = Address.Actor_ID";
            // Unlike the other methods here, this one leaves _commandLine alone, so that field
            // still holds the text of whichever method last used it.
            oView.CommandLine = commandLine;
            return oView;
        }
        /// <summary>
        /// Guardian definition from 1060 to 1499. It returns one row per lnkPatientGuardian link
        /// whose Guardian_ID matches a MainActor, with that link's Patient_ID and GuardianType,
        /// plus phone and address columns.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus60, 1060, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
        public View ViewGuardian1499()
        {
            View oView = new View(
                                "Guardian", OpusAppVer.Opus60, 1060,
                                "",
                                OpusAppVer.Opus62, 1499);
            // Reset of the shared field before the Guardian text is appended.
            _commandLine = "";
            _commandLine += "       CREATE VIEW dbo.Guardian\n";
            _commandLine += "AS\n";
            // Every table here is schema-qualified with dbo., whereas the Business and Enterprise
            // views use bare names resolved through the default schema.
            _commandLine += "SELECT     dbo.MainActor.*, dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType, dbo.PhoneView.Home, dbo.PhoneView.[Work], \n";
            _commandLine += "                      dbo.PhoneView.Fax, dbo.PhoneView.Mobile, dbo.AddressView.Address1, dbo.AddressView.Address2, dbo.AddressView.City, \n";
            _commandLine += "                      dbo.AddressView.PostalCode, dbo.AddressView.MunicipalityCode, dbo.AddressView.AddressDiffer\n";
            // This is a nested join. MainActor INNER JOIN lnkPatientGuardian LEFT OUTER JOIN
            // AddressView is formed first, and PhoneView RIGHT OUTER JOIN then keeps all of those
            // rows. A guardian with no PhoneView row therefore still appears, with NULL phone
            // columns.
            _commandLine += "FROM         dbo.PhoneView RIGHT OUTER JOIN\n";
            _commandLine += "                      dbo.MainActor INNER JOIN\n";
            // Joining on Guardian_ID repeats a guardian once per linked patient. For example, an
            // actor linked to two patients gives two rows that differ in Patient_ID and possibly
            // GuardianType.
            _commandLine += "                      dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID LEFT OUTER JOIN\n";
            // The second ON closes the PhoneView RIGHT OUTER JOIN, matching phones to the
            // guardian's ActorID.
            _commandLine += "                      dbo.AddressView ON dbo.MainActor.ActorID = dbo.AddressView.Actor_ID ON dbo.PhoneView.Actor_ID = dbo.MainActor.ActorID\n";
            // This appends only an empty line, which SQL Server treats as whitespace.
            _commandLine += "\n";
            oView.CommandLine = _commandLine;
            return oView;
        }
        /// <summary>
        /// Guardian definition from 1499 to 2445; its start pair equals the end pair of
        /// ViewGuardian1499. It drops PhoneView and takes the address columns directly from the
        /// Address table.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2445)]
        public View ViewGuardian2445()
        {
            // The description starting with "[Obsolete]" is passed as-is; the method still returns
            // a complete view definition.
            View oView = new View(
                                "Guardian", OpusAppVer.Opus62, 1499,
                                "[Obsolete] Turns a MainActor into a Guardian (with address) by joining MainActor, Address and lnkPatientGuardian",
                                OpusAppVer.Opus71, 2445);
            _commandLine = "";
            _commandLine += "       CREATE VIEW dbo.Guardian\n";
            _commandLine += "AS\n";
            // Compared with ViewGuardian1499, the Home, Work, Fax and Mobile columns are gone from
            // this view.
            _commandLine += "SELECT     dbo.MainActor.*, dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType, dbo.Address.Address1, dbo.Address.Address2, dbo.Address.City, \n";
            _commandLine += "                      dbo.Address.PostalCode, dbo.Address.MunicipalityCode, dbo.Address.AddressDiffer\n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            // Because of the INNER JOIN on Guardian_ID, actors never linked to a patient do not
            // appear, and a guardian of three patients appears three times.
            _commandLine += "                      dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID LEFT OUTER JOIN\n";
            // Guardians without an Address row keep NULL address columns; several addresses
            // multiply the rows per link.
            _commandLine += "                      dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID \n";
            _commandLine += "\n";
            // The returned View carries this text in CommandLine; the trailing blank line appended
            // just before is only whitespace.
            oView.CommandLine = _commandLine;
            return oView;
        }
    }
}
