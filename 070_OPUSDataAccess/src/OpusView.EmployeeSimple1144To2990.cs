/*
 * Holds successive CREATE VIEW definitions for the EmployeeSimple and Business database views, one
 * method per build range, each returning a View object whose CommandLine holds the SQL text. Every
 * method carries an OpusDB attribute and passes the same view name, versions and build numbers to
 * the View constructor, and the two sets of values are identical in every method here. The
 * EmployeeSimple methods form an unbroken chain in which each method's first build equals the
 * previous one's last build (1856, 1925, 2379, 2388, 2433, 2512, 2724, 2990), and each step only
 * appends EmployeeActor columns. The Business methods cover the ranges Opus60 0–1144, 1144–1192
 * and 1250–1279, plus Opus62 1563 to Opus70 1743, and they are not in build order in the file. The
 * earlier methods assemble the SQL in the shared _commandLine field and reset it with a plain
 * assignment first, while the later ones use a local string, so no earlier text leaks into a new
 * definition.
 */
using OPUS.BusinessLogic;
using OPUS.Main;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using System.Data.Common;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    /// <summary>
    /// This class handles all settings of views.
    /// </summary>
    internal partial class OpusView
    {
        /// <summary>
        /// The attribute and the constructor call below carry the same name, versions and builds
        /// (Opus71 1856 and Opus71 1925); keep them equal when editing, as every method here does.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1925)]
        public View ViewEmployeeSimple1925()
        {
            // An empty description is passed here, where the later EmployeeSimple definitions pass
            // a text; CommandLine is filled in only after the SQL is assembled.
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 1856,"", OpusAppVer.Opus71, 1925);

            // Plain assignment rather than += discards whatever the shared _commandLine field
            // still holds from another definition, so the text always starts with CREATE VIEW.
            _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            _commandLine += "AS\n";
            // MainActor.* already brings ActorID, so EmployeeActor.ActorID is not listed; SQL
            // Server rejects a view that exposes two columns with the same name, so any
            // EmployeeActor column added here that also exists in MainActor would make CREATE VIEW
            // fail.
            _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            // WorkPeriodNoBusiness has no table prefix, so SQL Server resolves it to whichever
            // joined table has that column; if both tables had it, CREATE VIEW would fail as
            // ambiguous.
            _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness \n";
            // The inner join keeps only actors with rows in both tables. Because the list uses
            // MainActor.*, SQL Server fixes the column set when the view is created, and columns
            // added to MainActor later appear only once the view is recreated or refreshed.
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";


            // The finished SQL is only stored on the View object; nothing in this method runs it
            // against a database.
            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Continues from ViewEmployeeSimple1925: its first build, 1925, equals that method's last
        /// build, and the range ends at 2379.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 1925, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2379)]

        public View ViewEmployeeSimple2379()
        {
            // From here on a description is supplied; its stated field count grows with the added
            // columns, 56 here, 58 after the two EPrescription columns, 59 after
            // BudgetedHourlyRevenue.
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 1925, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more. (56 fields)",
                OpusAppVer.Opus71, 2379);

            _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            // WorkerGroup_ID is the only column added over the 1925 text; each new column needs a
            // comma after the previous last item, and the final item must have none before FROM.
            _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID \n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Covers builds 2379 to 2388, continuing the chain from ViewEmployeeSimple2379.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2379, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2388)]

        public View ViewEmployeeSimple2388()
        {
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 2379, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more. (58 fields)",
                OpusAppVer.Opus71, 2388);

            _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            // The two EPrescription columns become the new last line, so the line above now ends
            // in a comma; these two additions account for the description's count moving from 56
            // to 58.
            _commandLine += " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword \n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Covers builds 2388 to 2433, continuing the chain from ViewEmployeeSimple2388.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2388, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2433)]

        public View ViewEmployeeSimple2433()
        {
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 2388, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more. (59 fields)",
                OpusAppVer.Opus71, 2433);

            _commandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            _commandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            _commandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            _commandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            _commandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            _commandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            _commandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            _commandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            // BudgetedHourlyRevenue is appended after the EPrescription pair, bringing the
            // described count to 59.
            _commandLine += " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword, dbo.EmployeeActor.BudgetedHourlyRevenue \n";
            _commandLine += "FROM         dbo.MainActor INNER JOIN\n";
            _commandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";


            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Covers builds 2433 to 2512; from this method on, the SQL is built in a local string
        /// instead of the shared _commandLine field.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2433, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2512)]

        public View ViewEmployeeSimple2512()
        {
            // The description keeps the wording of the previous versions but no longer states a
            // field count.
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 2433, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more.", OpusAppVer.Opus71, 2512);

            // The local CommandLine string is later copied into the View property of the same
            // name; the _commandLine field is left untouched by this method.
            string CommandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            CommandLine += "AS\n";
            CommandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            CommandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            CommandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            CommandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            CommandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            CommandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            CommandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            CommandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            CommandLine += " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword, dbo.EmployeeActor.BudgetedHourlyRevenue, \n";
            // IndependentPractitioner is the only new column over the 2433 definition.
            CommandLine += " dbo.EmployeeActor.IndependentPractitioner \n";
            // The spacing after FROM differs from earlier definitions; this changes the stored
            // text but not what the SQL selects.
            CommandLine += "FROM      dbo.MainActor INNER JOIN\n";
            CommandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

            oView.CommandLine = CommandLine;
            return oView;
        }

        /// <summary>
        /// Covers builds 2512 to 2724, continuing the chain from ViewEmployeeSimple2512.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2512, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2724)]

        public View ViewEmployeeSimple2724()
        {
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 2512, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more.", OpusAppVer.Opus71, 2724);

            string CommandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            CommandLine += "AS\n";
            CommandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            CommandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            CommandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            CommandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            CommandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            CommandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            CommandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            CommandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            CommandLine += " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword, dbo.EmployeeActor.BudgetedHourlyRevenue, \n";
            // NationalRegistryId is qualified with EmployeeActor but no dbo prefix; SQL Server
            // matches that name to dbo.EmployeeActor in the FROM clause, so it resolves like the
            // prefixed columns.
            CommandLine += " dbo.EmployeeActor.IndependentPractitioner, EmployeeActor.NationalRegistryId \n";
            CommandLine += "FROM      dbo.MainActor INNER JOIN\n";
            CommandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";


            oView.CommandLine = CommandLine;
            return oView;
        }

        /// <summary>
        /// The last EmployeeSimple definition in the chain, covering builds 2724 to 2990.
        /// </summary>
        [OpusDB("EmployeeSimple", 32, OpusAppVer.Opus71, 2724, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2990)]

        public View ViewEmployeeSimple2990()
        {
            View oView = new View("EmployeeSimple", OpusAppVer.Opus71, 2724, "Collects employee information by joining MainActor and EmployeeActor. Details name, employment details, personal settings and more.", OpusAppVer.Opus71, 2990);

            string CommandLine = "CREATE VIEW dbo.EmployeeSimple\n";
            CommandLine += "AS\n";
            CommandLine += "SELECT     dbo.MainActor.*, dbo.EmployeeActor.EmployeeLicenseID , dbo.EmployeeActor.EmployeeNo, dbo.EmployeeActor.OptionalEmployeeNo, \n";
            CommandLine += " dbo.EmployeeActor.EmployeeType , dbo.EmployeeActor.RegQuitted , \n";
            CommandLine += " dbo.EmployeeActor.ActiveLicense, dbo.EmployeeActor.Colour , dbo.EmployeeActor.Pride1Emp_ID , \n";
            CommandLine += " dbo.EmployeeActor.Pride2Emp_ID, dbo.EmployeeActor.RecallMinutes, dbo.EmployeeActor.UseOwnAppTexts , \n";
            CommandLine += " dbo.EmployeeActor.AppDisplProvider, dbo.EmployeeActor.AppDisplDuration , dbo.EmployeeActor.AppTimePeriod, \n";
            CommandLine += " dbo.EmployeeActor.MaxRecEachDay, dbo.EmployeeActor.UseOwnDRItems , \n";
            CommandLine += " dbo.EmployeeActor.UseOwnPriceRange , dbo.EmployeeActor.ToothSystem , dbo.EmployeeActor.ServicePermission, \n";
            CommandLine += " dbo.EmployeeActor.ProviderID, dbo.EmployeeActor.PrescriptionID, WorkPeriodNoBusiness, dbo.EmployeeActor.WorkerGroup_ID, \n";
            CommandLine += " dbo.EmployeeActor.EPrescriptionUsername, dbo.EmployeeActor.EPrescriptionPassword, dbo.EmployeeActor.BudgetedHourlyRevenue, \n";
            CommandLine += " dbo.EmployeeActor.IndependentPractitioner, EmployeeActor.NationalRegistryId, \n";
            // Adds the two ConcurrentWebBookings columns, the second again prefixed only with
            // EmployeeActor, after a comma appended to the line above.
            CommandLine += " dbo.EmployeeActor.ConcurrentWebBookingsProvider, EmployeeActor.ConcurrentWebBookingsResource \n";
            CommandLine += "FROM      dbo.MainActor INNER JOIN\n";
            CommandLine += "dbo.EmployeeActor ON dbo.MainActor.ActorID = dbo.EmployeeActor.ActorID\n";

            oView.CommandLine = CommandLine;
            return oView;
        }

        #region Business

        /// <summary>
        /// First Business definition, covering Opus60 build 0 to 1144; the Business methods are not
        /// listed in build order, since ViewBusiness1279 comes before ViewBusiness1192.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1144)]

        public View ViewBusiness1144()
        {
            View oView = new View("Business", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1144);

            // The field is emptied first and every line is then appended, so nothing from an
            // earlier definition remains.
            _commandLine = "";
            // The leading spaces before CREATE VIEW are whitespace that SQL Server ignores.
            _commandLine += "         CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // No ActorID is selected from BusinessActor or EconomySettingActor; ActorID comes only
            // from MainActor.* at the end of the list, which avoids duplicate column names in the
            // view.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ReceiptNo, \n";
            _commandLine += "                      BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "                      BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "                      BusinessActor.EmailSender, BusinessActor.EmailSmtpSender, BusinessActor.UseEnterpriseEcoSettings,BusinessActor.SupplierNo,BusinessActor.ClinicNo,BusinessActor.CostCenter, \n";
            _commandLine += "                      EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "                      EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "                      EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "                      EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "                      AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            // Work is bracketed because WORK is a reserved word in T-SQL; in this definition the
            // four phone columns come ready-made from PhoneView.
            _commandLine += "                      AddressView.AddressDiffer, PhoneView.Home, PhoneView.[Work], PhoneView.Fax, PhoneView.Mobile, MainActor.*\n";
            // Economy settings reach a business only through BusinessHelper: this inner join first
            // pairs each EconomySettingActor with its BusinessHelper rows.
            _commandLine += "FROM         EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "                      BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            // The join nests as (BusinessActor INNER JOIN MainActor) on the right of a RIGHT OUTER
            // JOIN, so every BusinessActor with a MainActor row appears even with no
            // BusinessHelper or settings row, and then all EconomySettingActor columns are NULL.
            _commandLine += "                      BusinessActor INNER JOIN\n";
            // The two ON clauses close the nesting in order: the first pairs BusinessActor with
            // MainActor, the second ties BusinessHelper.ActorID to the business.
            _commandLine += "                      MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // Left joins keep businesses without phone or address rows, filling those columns with
            // NULL; if PhoneView or AddressView returned several rows for one actor, the business
            // would appear once per combination.
            _commandLine += "                      PhoneView ON BusinessActor.ActorID = PhoneView.Actor_ID LEFT OUTER JOIN\n";
            _commandLine += "                      AddressView ON MainActor.ActorID = AddressView.Actor_ID\n";


            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Covers Opus60 builds 1250 to 1279; it differs from ViewBusiness1192 by adding three CAT
        /// columns and by swapping which PhoneType_ID feeds Home and Work.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1250, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1279)]

        public View ViewBusiness1279()
        {
            View oView = new View("Business", OpusAppVer.Opus60, 1250, "", OpusAppVer.Opus60, 1279);

            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // ActiveLicense follows Enterprise_ID, as in the 1192 definition; the 1144 definition
            // does not select it.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.EmailSender, BusinessActor.EmailSmtpSender,BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // CATType, CATShopID and CATTermID are new in this definition.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            // Each phone column is the DisplayedNumber of a separately joined Phone row, renamed
            // to the names PhoneView gave in the 1144 definition (Home, Work, Fax, Mobile), so the
            // view's column names stay the same.
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // Home reads PhoneType_ID 2 and Work reads 1, the reverse of ViewBusiness1192, while
            // Fax 3 and Mobile 4 match it; a business whose only phone row has type 1 shows it
            // under Work here but under Home there.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            // Each alias filters on its type inside the ON clause, not in a WHERE, so a missing
            // type leaves only that column NULL instead of dropping the business; two Phone rows
            // of the same type would duplicate the business row.
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";


            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// Covers Opus60 builds 1144 to 1192, continuing from ViewBusiness1144.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1192)]

        public View ViewBusiness1192()
        {
            View oView = new View("Business", OpusAppVer.Opus60, 1144, "", OpusAppVer.Opus60, 1192);

            _commandLine = "";
            _commandLine += "         CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // ActiveLicense is the new BusinessActor column compared with the 1144 text.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.EmailSender, BusinessActor.EmailSmtpSender, BusinessActor.UseEnterpriseEcoSettings,BusinessActor.SupplierNo,BusinessActor.ClinicNo,BusinessActor.CostCenter, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            // PhoneView is replaced by four joins on the Phone table, one per type, and the
            // aliases keep the column names Home, Work, Fax and Mobile.
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // Home takes PhoneType_ID 1 and Work 2 here; ViewBusiness1279 uses the opposite
            // pairing.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";


            oView.CommandLine = _commandLine;
            return oView;
        }

        /// <summary>
        /// The only definition here whose two versions differ: it spans Opus62 build 1563 to Opus70
        /// build 1743.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1743)]
        public View ViewBusiness1743()
        {
            // Both versions, Opus62 then Opus70, are passed in the same order as in the attribute.
            View oView = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);


            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            // EmailSender and EmailSmtpSender, selected by the earlier Business definitions, are
            // no longer in the list.
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // ResponsibilityNo, IBANNr and BICCode are added alongside the three CAT columns kept
            // from the 1279 definition.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // No phone columns remain, so the Phone joins of the earlier definitions are gone, and
            // MainActor.* ends the list.
            _commandLine += "  Address.AddressDiffer, MainActor.* \n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // Address is joined as a table instead of AddressView; as a left join, a business with
            // several Address rows appears once per row, and one with none gets NULL address
            // columns.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";

            // As in the other methods, the SQL is only stored on the View object; nothing here
            // runs it.
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

    }
}
