/*
 * Builds the T-SQL CREATE VIEW statements for the Business, Enterprise, Contact, Guardian and
 * price-list views, and wraps each one in a View object. Each method creates a View with a name,
 * an OpusAppVer, a number and a description, fills its CommandLine with the statement text and
 * returns it; no method here executes SQL. The OpusDB attribute on each method repeats the name,
 * version and number passed to the View constructor, and adds a further number and an OpusBuild
 * value. Five methods produce dbo.Business, and they differ only in that OpusBuild country value,
 * their number and a few extra columns. Some methods stage the text in the class-level
 * _commandLine member and copy it at once, while others use a local string or assign CommandLine
 * directly; several statements read other views, which must already exist when they run.
 */
using System;
using OPUS.BusinessLogic;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
	internal partial class OpusView
	{
        /// <summary>
        /// Danish variant of dbo.Business and the base column set the other country variants
        /// extend. The attribute and the View constructor carry the same name, version and number
        /// (Business, Opus71, 2084), so a change to one has to be mirrored in the other.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2084, OPUS.Main.OpusBuild.Denmark)]
        public View ViewBusinessDk()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2084, "[Country: Denmark] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");           
            // Join order matters here: the nested "BusinessActor INNER JOIN MainActor ... ON ..."
            // pair is formed first, and the RIGHT OUTER JOIN then keeps every BusinessActor that
            // has a MainActor, whether or not BusinessHelper links it to an EconomySettingActor.
            // For example, a business with no BusinessHelper row still yields one row, with every
            // EconomySettingActor column NULL. The LEFT OUTER JOIN to Address keeps businesses
            // without an address, but a MainActor with two Address rows produces two rows.
            // MainActor.* is expanded when the view is created, and any MainActor column whose
            // name equals an explicitly listed one would make CREATE VIEW fail on duplicate column
            // names.
            _commandLine =
                                   "  CREATE VIEW dbo.Business\n" +
                        "AS\n" +
                        "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n" +
                        "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n" +
                        "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n" +
                        "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n" +
                        "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n" +
                        "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n" +
                        "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n" +
                        "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n" +
                        "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n" +
                        "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n" +
                        "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n" +
                        "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n" +
                        "  Address.AddressDiffer, MainActor.*,\n" +
                        "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n" +
                        "  EconomySettingActor.ExportInvoiceStatus\n" +
                        "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n" +
                        "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n" +
                        "  BusinessActor INNER JOIN\n" +
                        "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n" +
                        "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // The text is copied immediately after it is built, so the result does not depend on
            // whatever another method left in _commandLine earlier.
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Icelandic variant of dbo.Business. It matches the Danish statement except for one extra
        /// column, BusinessActor.ChildAllowance, placed after UseCompanySpecificReportTexts. That
        /// column must therefore exist in BusinessActor before this statement runs.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2389, OPUS.Main.OpusBuild.Iceland)]
        public View ViewBusinessIs()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2389, "[Country: Iceland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");           
            // Apart from the ChildAllowance line, the joins and the remaining columns are
            // character-for-character those of the Danish variant. Join fixes made there need to
            // be repeated here and in the other country methods.
            _commandLine =
                                    "  CREATE VIEW dbo.Business\n" +
                        "AS\n" +
                        "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n" +
                        "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n" +
                        "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n" +
                        "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n" +
                        "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n" +
                        "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n" +
                        "  BusinessActor.ChildAllowance, \n" +
                        "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n" +
                        "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n" +
                        "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n" +
                        "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n" +
                        "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n" +
                        "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n" +
                        "  Address.AddressDiffer, MainActor.*,\n" +
                        "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n" +
                        "  EconomySettingActor.ExportInvoiceStatus\n" +
                        "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n" +
                        "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n" +
                        "  BusinessActor INNER JOIN\n" +
                        "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n" +
                        "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Norway adds NorwegianRegisteredCompany, ChildAllowance, SubunitNumber, SFM and
        /// OrgNrHealthID from BusinessActor. It also adds ExportInvoiceDate,
        /// RollbackFeesForCredicare and BellarenCostCenter from EconomySettingActor. All of these
        /// columns must exist in a Norwegian database before this view is created.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2998, OPUS.Main.OpusBuild.Norway)]
        public View ViewBusinessNo()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2998, "[Country: Norway] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");           
            // The extra columns are inserted inside the BusinessActor and EconomySettingActor
            // blocks rather than appended at the end. NorwegianRegisteredCompany follows OCRID
            // directly, so the column order differs from the Danish view from that point onward,
            // which matters to any consumer that reads the view by position.
            _commandLine =
                                    "  CREATE VIEW dbo.Business\n" +
                        "AS\n" +
                        "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n" +
                        "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, BusinessActor.NorwegianRegisteredCompany,\n" +
                        "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n" +
                        "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n" +
                        "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n" +
                        "  BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n" +
                        "  BusinessActor.ChildAllowance, BusinessActor.SubunitNumber, BusinessActor.SFM, BusinessActor.OrgNrHealthID, \n" +
                        "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n" +
                        "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n" +
                        "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n" +
                        "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n" +
                        "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n" +
                        "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n" +
                        "  Address.AddressDiffer, MainActor.*,\n" +
                        "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n" +
                        "  EconomySettingActor.ExportInvoiceStatus, EconomySettingActor.ExportInvoiceDate, EconomySettingActor.RollbackFeesForCredicare, \n"+
                        "  EconomySettingActor.BellarenCostCenter\n"+
                        "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n" +
                        "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n" +
                        "  BusinessActor INNER JOIN\n" +
                        "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n" +
                        "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // As in the other concatenated variants, the copy follows the assignment directly, so
            // the shared member only briefly holds the Norwegian text.
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Sweden adds MunterClinicId, ChildAllowance, NationalRegistryId and
        /// DefaultTreatmentLocation from BusinessActor, plus BellarenCostCenter. This body is a
        /// verbatim string held in a local variable, so it leaves _commandLine untouched.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 3084, OPUS.Main.OpusBuild.Sweden)]
        public View ViewBusinessSe()
        {
            View view = new View("Business", OpusAppVer.Opus71, 3084, "[Country: Sweden] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // These are the same joins as the concatenated variants, but indented to show their
            // nesting. The indented "INNER JOIN MainActor" and the following "ON
            // BusinessHelper.ActorID = BusinessActor.ActorID" form the inner pair, and the RIGHT
            // OUTER JOIN attaches it to the EconomySettingActor/BusinessHelper side. Moving that
            // ON clause would change which side is preserved.
            string CommandLine = @"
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
            view.CommandLine = CommandLine;
            return view;
        }

        /// <summary>
        /// Finnish variant of dbo.Business, tagged with its own number (2447). It adds
        /// BusinessActor.SFNo, ChildAllowance and KelaId, and EconomySettingActor.EKelaFee,
        /// UseEKelaWarnings, UseAdminFee, StandardAdminFee and CardType, all of which must exist
        /// before the view is created.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus71, 2447, OPUS.Main.OpusBuild.Finland)]
        public View ViewBusinessFi()
        {
            View view = new View("Business", OpusAppVer.Opus71, 2447, "[Country: Finland] Collects business information, including economysettings, license and contact info etc. Joins EconomySettingActor, MainActor and BusinessActor with the help of BusinessHelper-view");
            // SFNo is placed between CATTermID and IBANNr, and the five extra economy columns come
            // before the Address block. Because of this, column positions from CATTermID onward
            // differ from every other Business variant, even though the FROM clause is identical.
            _commandLine =
                                    "  CREATE VIEW dbo.Business\n" +
                        "AS\n" +
                        "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n" +
                        "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n" +
                        "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n" +
                        "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n" +
                        "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, \n" +
                        "  BusinessActor.CATTermID, BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode, BusinessActor.UseCompanySpecificReportTexts, \n" +
                        "  BusinessActor.ChildAllowance, BusinessActor.KelaId, \n" +
                        "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n" +
                        "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n" +
                        "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n" +
                        "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.PatDoNotDealWithHygInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n" +
                        "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, EconomySettingActor.EKelaFee, EconomySettingActor.UseEKelaWarnings, \n" +
                        "  EconomySettingActor.UseAdminFee, EconomySettingActor.StandardAdminFee, EconomySettingActor.CardType, \n" +
                        "  Address.AddressID, Address.TS_Address, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n" +
                        "  Address.AddressDiffer, MainActor.*,\n" +
                        "  EconomySettingActor.ExportInvoicesForAllBussines, EconomySettingActor.ExportFileType, EconomySettingActor.ExportFilePath,\n" +
                        "  EconomySettingActor.ExportInvoiceStatus\n" +
                        "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n" +
                        "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n" +
                        "  BusinessActor INNER JOIN\n" +
                        "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n" +
                        "  Address ON MainActor.ActorID = Address.Actor_ID \n";                       
            view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Builds dbo.Enterprise for every build (OpusBuild.General). The statement is held in a
        /// local verbatim string, so _commandLine is left as it was.
        /// </summary>
        [OpusDB("Enterprise", 45, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General)]
        public View ViewEnterprise()
        {
            View view = new View("Enterprise", OpusAppVer.Opus71, 3059, "Collects enterprise information by joining MainActor, EnterpriseActor, Address and EconomySettings. (66 fields)");           
            // The INNER JOIN to EnterpriseActor restricts the view to MainActors that have an
            // EnterpriseActor row. EconomySettingActor is matched directly on MainActor.ActorID,
            // not through a helper view as in Business, and a missing row leaves those columns
            // NULL. The LEFT OUTER JOIN to Address keeps enterprises without an address and
            // repeats an enterprise once per Address row. Unlike Business, this view takes no
            // Address.Name or AddressID, and it adds the Autogen and PaymentReject economy
            // columns.
            string CommandLine =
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
            view.CommandLine = CommandLine;
            return view;
        }

        /// <summary>
        /// Both the attribute and the constructor take a second OpusAppVer/number pair (Opus71,
        /// 1886) after the usual ones, and the description is marked Obsolete. The first number
        /// passed here is 0.
        /// </summary>
        [OpusDB("Contact", 50, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1886)]
        public View ViewContact()
        {
            View view = new View("Contact", OpusAppVer.Opus60, 0, "[Obsolete] Collects contact information for a MainActor by joining parts of ContactActor and MainActor", OpusAppVer.Opus71, 1886);
            // ContactActor.ActorID and MainActor.TS_MainActor are renamed ContactID and
            // TS_Contact, so readers of this view see those names rather than the MainActor ones.
            // The INNER JOIN drops any ContactActor without a matching MainActor.
            _commandLine =
                "CREATE VIEW dbo.Contact\n" +
                "AS\n" +
                "SELECT     ContactActor.ActorID AS ContactID, MainActor.TS_MainActor AS TS_Contact, ContactActor.Employee_ID, \n" +
                "                      ContactActor.Business_ID, ContactActor.Enterprise_ID, MainActor.OrgNo, MainActor.CompanyName, \n" +
                "                      MainActor.Title, MainActor.FirstName, MainActor.Initials, MainActor.LastName, MainActor.BirthDate, \n" +
                "                      MainActor.PersonalNo, MainActor.Sex, MainActor.Profession, MainActor.RegDate, MainActor.RevDate, \n" +
                "                      MainActor.Active, MainActor.Notes\n" +
                "FROM         ContactActor INNER JOIN\n" +
                "                      MainActor ON ContactActor.ActorID = MainActor.ActorID\n";
            // The copy comes right after the assignment, as in the Business methods.
            view.CommandLine = _commandLine;

            return view;
        }

        /// <summary>
        /// Builds dbo.Guardian. Each row is a MainActor that appears as Guardian_ID in
        /// lnkPatientGuardian, together with the link's columns and the guardian's address.
        /// </summary>
        [OpusDB("Guardian", 90, OpusAppVer.Opus71, 3096, OPUS.Main.OpusBuild.General)]
        public View ViewGuardian()
        {
            View view = new View("Guardian", OpusAppVer.Opus71, 3096, "Turns a MainActor into a Guardian (with address) by joining MainActor, Address and lnkPatientGuardian");
            string parentalResponsibility = "";                       
	        // The fragment is spliced into the SELECT list between GuardianSMS and the Address
	        // columns. Its trailing comma separates the fragment from dbo.Address.Address1,
	        // because the literal after the splice starts with no comma. Any text put here has to
	        // end in a comma as well.
	        parentalResponsibility = "dbo.lnkPatientGuardian.ParentalResponsibility, dbo.lnkPatientGuardian.ParentRole,";                       
            // The INNER JOIN on Guardian_ID yields one row per guardian-patient link. A MainActor
            // who is guardian for two patients appears twice, with different Patient_ID values,
            // and an actor with no link does not appear at all. The LEFT OUTER JOIN keeps
            // guardians without an address, with NULL address columns.
            view.CommandLine =
            @"
CREATE VIEW dbo.Guardian
AS
SELECT
    dbo.MainActor.*,
    dbo.lnkPatientGuardian.Patient_ID, dbo.lnkPatientGuardian.GuardianType,
    dbo.lnkPatientGuardian.GuardianAccess, dbo.lnkPatientGuardian.HasBeenSet, dbo.lnkPatientGuardian.GuardianSMS,
    " + parentalResponsibility + @"
    dbo.Address.Address1, dbo.Address.Address2, dbo.Address.City, dbo.Address.PostalCode, dbo.Address.MunicipalityCode, dbo.Address.AddressDiffer
FROM dbo.MainActor
INNER JOIN dbo.lnkPatientGuardian ON dbo.MainActor.ActorID = dbo.lnkPatientGuardian.Guardian_ID
LEFT OUTER JOIN dbo.Address ON dbo.MainActor.ActorID = dbo.Address.Actor_ID
";

            // CommandLine was assigned directly above, so this method neither reads nor writes
            // _commandLine.
            return view;
        }

        /// <summary>
        /// Builds dbo.PriceListWithPriceView, which ViewPrices reads. The CROSS JOIN pairs every
        /// Price with every PriceList whose Type is 1. For example, three Type-1 lists and 200
        /// Price rows give 600 rows, whether or not any rate exists for a given pair.
        /// </summary>
        [OpusDB("PriceListWithPriceView", 105, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General)]
        public View PriceListWithPriceView()
        {
            View view = new View("PriceListWithPriceView", OpusAppVer.Opus60, 1343, "Returns every Pricelist with every Price in the database.");
            // The Type = 1 filter applies only to PriceList; Price rows are not filtered, so
            // inactive prices are included, with ActivePrice returned for the caller to test. TOP
            // 100 PERCENT with no ORDER BY returns every matching row.
            _commandLine =
                            "CREATE VIEW dbo.PriceListWithPriceView\n" +
                            "AS\n" +
                            "SELECT TOP 100 PERCENT dbo.Price.PriceGUID, dbo.Price.TS_Price, dbo.Price.Business_ID, dbo.Price.Enterprise_ID, dbo.Price.VAT_ID, \n" +
                            "                      dbo.Price.PriceGroup_ID, dbo.Price.ValidSurfaces, dbo.Price.ValidQuantities, dbo.Price.PriceName, dbo.Price.PriceCode, dbo.Price.Description, Price.ActivePrice, \n" +
                            "                \tdbo.PriceList.Active, dbo.PriceList.DefaultList, \n" +
                            "\t\t\tdbo.PriceList.PriceListGUID, dbo.PriceList.TS_PriceList, dbo.PriceList.Name AS PriceListName, dbo.PriceList.Type\n" +
                            "FROM         dbo.PriceList CROSS JOIN\n" +
                            "                      dbo.Price WHERE PriceList.Type = 1\n";
	        view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Builds dbo.ViewPrices on top of PriceListWithPriceView. That view must already exist
        /// when this statement runs, because SQL Server resolves the objects a view references at
        /// creation time.
        /// </summary>
        [OpusDB("ViewPrices", 106, OpusAppVer.Opus60, 1343, OPUS.Main.OpusBuild.General)]
        public View ViewPrices()
        {
            View view = new View("ViewPrices", OpusAppVer.Opus60, 1343, "Adds current rates and IsPerHour-state to PriceListWithPriceView");
            // The LEFT OUTER JOIN matches Prices on both Price_GUID and PriceList_GUID, so each
            // list/price pair from the base view appears once per matching Prices row. Pairs with
            // no rates are kept, with Rate1–Rate4, IsPerHour and the Prices keys NULL. SQL Server
            // accepts ORDER BY in a view only together with TOP, which the TOP 100 PERCENT
            // provides here.
            _commandLine =
                    "CREATE VIEW dbo.ViewPrices \n" +
                    "AS\n" +
                    "SELECT  TOP 100 PERCENT dbo.PriceListWithPriceView.PriceGUID, dbo.PriceListWithPriceView.TS_Price, dbo.PriceListWithPriceView.Business_ID, \n" +
                    "                      dbo.PriceListWithPriceView.Enterprise_ID, dbo.PriceListWithPriceView.VAT_ID, dbo.PriceListWithPriceView.PriceGroup_ID, \n" +
                    "                      dbo.PriceListWithPriceView.ValidSurfaces, dbo.PriceListWithPriceView.ValidQuantities, dbo.PriceListWithPriceView.PriceName, \n" +
                    "                      dbo.PriceListWithPriceView.PriceCode, dbo.PriceListWithPriceView.Description, dbo.PriceListWithPriceView.PriceListGUID, \n" +
                    "                      dbo.PriceListWithPriceView.PriceListName, dbo.PriceListWithPriceView.Active, dbo.PriceListWithPriceView.DefaultList, \n" +
                    "                      dbo.PriceListWithPriceView.Type, dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, dbo.Prices.Rate4, dbo.Prices.IsPerHour, \n" +
                    "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, dbo.PriceListWithPriceView.ActivePrice\n" +
                    "FROM         dbo.PriceListWithPriceView LEFT OUTER JOIN\n" +
                    "                      dbo.Prices ON dbo.PriceListWithPriceView.PriceGUID = dbo.Prices.Price_GUID AND \n" +
                    "                      dbo.PriceListWithPriceView.PriceListGUID = dbo.Prices.PriceList_GUID  ORDER BY TS_PriceList \n";
	        view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Builds dbo.PriceListView with an empty description and 0 as its number. It starts from
        /// Prices rather than from the list/price cross product, so only pairs that have a Prices
        /// row appear.
        /// </summary>
        [OpusDB("PriceListView", 110, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public View PriceListView()
        {
            View view = new View("PriceListView", OpusAppVer.Opus60, 0, "");
            // The second join condition lets a Prices row whose Price_GUID is NULL match every
            // Price row. For example, one such row in a Type-1 list, with 50 Price rows present,
            // contributes 50 rows, each carrying that row's rates. The WHERE clause then keeps
            // only lists of Type 1.
            _commandLine =
                                        "\t\t\t\t\t\t\tCREATE VIEW dbo.PriceListView\n" +
                                        "\t\t\t\t\t\t\tAS\n" +
                        "SELECT     dbo.Price.PriceGUID, dbo.Price.TS_Price, dbo.Price.Business_ID, dbo.Price.Enterprise_ID, dbo.Price.VAT_ID, dbo.Price.PriceGroup_ID, \n" +
                        "                      dbo.Price.ValidSurfaces, dbo.Price.ValidQuantities, dbo.Price.PriceName, dbo.Price.PriceCode, dbo.Price.Description, dbo.PriceList.Name, \n" +
                        "                      dbo.Prices.PricesGUID, dbo.Prices.TS_Prices, dbo.Prices.PriceList_GUID, dbo.Prices.Price_GUID, dbo.Prices.Rate1, dbo.Prices.Rate2, dbo.Prices.Rate3, \n" +
                        "                      dbo.Prices.Rate4, dbo.Prices.IsPerHour\n" +
                        "FROM         dbo.Prices INNER JOIN\n" +
                        "                      dbo.PriceList ON dbo.PriceList.PriceListGUID = dbo.Prices.PriceList_GUID INNER JOIN\n" +
                        "                      dbo.Price ON dbo.Price.PriceGUID = dbo.Prices.Price_GUID OR dbo.Prices.Price_GUID IS NULL\n" +
                        "WHERE     (dbo.PriceList.Type = 1)\n";
	        view.CommandLine = _commandLine;
            return view;
        }

        /// <summary>
        /// Builds dbo.PriceListView2 for the Swedish build only. It returns the same 18 columns, in
        /// the same order, and the same Type-1 cross join as PriceListWithPriceView, but uses table
        /// aliases P and PL and has no TOP clause.
        /// </summary>
        [OpusDB("PriceListView2", 111, OpusAppVer.Opus71, 2618, OPUS.Main.OpusBuild.Sweden)]
        public View PriceListView2()
        {
            View view = new View("PriceListView2", OpusAppVer.Opus71, 2618, "Optimized View for price list queries in the swedish version.");

        	// The aliases P and PL are local to this statement. Columns exposed by the view keep
        	// their source names except PL.Name, which is renamed PriceListName to match
        	// PriceListWithPriceView.
        	view.CommandLine = @"CREATE VIEW	[dbo].[PriceListView2]
 AS 
SELECT 
       P.PriceGUID,
       P.TS_Price,
       P.Business_ID,
       P.Enterprise_ID,
       P.VAT_ID,
       P.PriceGroup_ID,
       P.ValidSurfaces,
       P.ValidQuantities,
       P.PriceName,
       P.PriceCode,
       P.Description,
       P.ActivePrice,
       PL.Active,
       PL.DefaultList,
       PL.PriceListGUID,
       PL.TS_PriceList,
       PL.Name AS PriceListName,
       PL.Type
FROM dbo.PriceList PL
	 CROSS JOIN dbo.Price P
WHERE PL.Type = 1";

            return view;
        }
        
    }
}
