/*
 * Builds the SQL that defines the dbo.Business view in several variants, each returned as a View
 * object whose CommandLine holds one CREATE VIEW statement. Every method carries an OpusDB
 * attribute with the view name, the number 42, a build value and two version/number pairs, and
 * passes the same name and pairs to the View constructor. All methods share the class field
 * _commandLine: each empties it, appends SQL fragments in order, copies the finished text onto the
 * View and returns, so afterwards the field holds whatever the last call built. The SQL differs
 * between variants only in the select list and the joins: the 1499 texts read AddressView and four
 * phone columns, while the 1563 and 1743 texts read the Address table, drop the phones and add
 * IBAN and BIC columns.
 */
using OPUS.Main;
using System.Windows.Forms;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    internal partial class OpusView
    {
        #region Database changes for order: 42 ViewName: Business
        /// <summary>
        /// The attribute and the View built below carry the same name and the same pairs (Opus60,
        /// 1279 and Opus62, 1499). The build value appears only in the attribute, so the Iceland,
        /// General and Sweden methods that follow construct an identical View and identical SQL.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus62, 1499)]
        public View ViewBusinessDk1499()
        {
            // View takes the view name and both version/number pairs in the same order as the
            // attribute. Its fourth argument is an empty string in every method here.
            View view = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
            // _commandLine is a class field, not a local, so it must be reset before appending.
            // Without this, the new statement would be appended after the text left by the
            // previous call, and the View would receive two CREATE VIEW statements.
            _commandLine = "";
            // Each fragment ends in a newline, and that newline is the only separator between the
            // last word of one fragment and the first word of the next. For example, "LEFT JOIN"
            // followed by "Phone H" would otherwise fuse into "JOINPhone". SQL Server ignores the
            // leading spaces.
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            // Every column is qualified with its table because the joined tables share names such
            // as ActorID and Actor_ID. SQL Server rejects an unqualified column name that more
            // than one joined table has.
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            // These columns come from the optional side of the RIGHT OUTER JOIN below. For a
            // business with no matching BusinessHelper row, or whose helper matches no economy
            // row, all of them are NULL.
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            // The four phone numbers are exposed under fixed names. Work is bracketed because WORK
            // is a reserved keyword in T-SQL. MainActor.* adds every MainActor column, and a
            // view's column names must be unique, so a MainActor column named like one listed
            // above would make CREATE VIEW fail.
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            // The table is aliased to its own name, so the references in the select list resolve
            // either way. It is inner-joined to BusinessHelper first, so a helper row survives
            // this pair only when its EconomySettingActorID matches an economy row.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            // The nested form "BusinessActor INNER JOIN MainActor ON ... ON ..." joins these two
            // tables first and then applies the outer ON condition. As a result, every
            // BusinessActor with a MainActor row appears, with the economy pair attached when
            // BusinessHelper.ActorID equals BusinessActor.ActorID and NULLs otherwise. A
            // BusinessActor without a MainActor row never appears.
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // Each phone type gets its own alias of Phone, with the type test in the ON clause
            // rather than in a WHERE. A business lacking that type therefore keeps its row and
            // gets NULL in that column. From the select aliases, type 2 is Home, 1 is Work, 3 is
            // Fax and 4 is Mobile.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            // If an actor has more than one Phone row of a type, the view yields one row per
            // combination. For example, two home numbers and one mobile number give two rows for
            // that business.
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            // The address is matched on MainActor.ActorID through a LEFT OUTER JOIN, so a business
            // with no AddressView row keeps its row with NULL address columns. Several address
            // rows for one actor give one view row per address.
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
            // Only the text is attached to the View here; nothing in this method runs it against a
            // database.
            view.CommandLine = _commandLine;
            return view;
        }
        
        /// <summary>
        /// Same arguments and SQL as the Denmark 1499 method; only the build in the attribute
        /// differs. A change to the 1499 view text has to be repeated in each of these copies to
        /// keep them alike.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus62, 1499)]
        public View ViewBusinessIs1499()
        {
            View view = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
            // The reset is needed again because the field still holds the text from whichever
            // method ran last.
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
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            // EconomySettingActor is listed first only as the left side of the RIGHT OUTER JOIN,
            // so it does not limit which businesses appear.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
           
        }
        
        /// <summary>
        /// This method is tagged with the General build. Its constructor arguments and SQL match
        /// the Denmark and Iceland 1499 methods character for character.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1499)]
        public View ViewBusinessNo1499()
        {
            View view = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
            // Resetting here keeps the text built by the Iceland method, if that ran just before,
            // out of this View.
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
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // The PhoneType_ID filters keep each alias to a single type. Moving them into a WHERE
            // clause would drop every business that lacks one of the four types.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
           
        }
        
        /// <summary>
        /// Sweden copy of the 1499 text, with the same pairs and SQL as the Denmark, Iceland and
        /// General methods.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.Sweden, OpusAppVer.Opus62, 1499)]
        public View ViewBusinessSe1499()
        {
            View view = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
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
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // The phone joins here are the same four LEFT JOINs with the same type numbers. The
            // Home, Work, Fax and Mobile columns therefore mean the same in every 1499 build.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
            
        }
       
        /// <summary>
        /// Finland variant of the 1499 view, with the same attribute pairs as the other builds. Its
        /// SQL differs from theirs by one added column.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus60, 1279, OPUS.Main.OpusBuild.Finland, OpusAppVer.Opus62, 1499)]
        public View ViewBusinessFi1499()
        {
            View view = new View("Business", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus62, 1499);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n";
            // SFNo is the only column the Finland text adds over the other 1499 texts. It sits
            // after CATTermID, and its trailing comma is needed because the economy columns
            // follow.
            _commandLine += "  BusinessActor.SFNo, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, AddressView.AddressID, AddressView.TS_Address, \n";
            _commandLine += "  AddressView.Name, AddressView.Address1, AddressView.Address2, AddressView.City, AddressView.PostalCode, AddressView.MunicipalityCode, \n";
            _commandLine += "  AddressView.AddressDiffer,  H.DisplayedNumber as Home, W.DisplayedNumber as [Work], F.DisplayedNumber as Fax,  M.DisplayedNumber as Mobile, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT JOIN\n";
            // Even with SFNo added, the join list below is unchanged from the other 1499 texts.
            _commandLine += "  Phone H ON BusinessActor.ActorID = H.Actor_ID AND H.PhoneType_ID = 2 LEFT JOIN\n";
            _commandLine += "  Phone W ON BusinessActor.ActorID = W.Actor_ID AND W.PhoneType_ID = 1 LEFT JOIN\n";
            _commandLine += "  Phone F ON BusinessActor.ActorID = F.Actor_ID AND F.PhoneType_ID = 3 LEFT JOIN\n";
            _commandLine += "  Phone M ON BusinessActor.ActorID = M.Actor_ID AND M.PhoneType_ID = 4 LEFT OUTER JOIN\n";
            _commandLine += "  AddressView ON MainActor.ActorID = AddressView.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;
          
        }

        /// <summary>
        /// From here the pairs become Opus62, 1547 and Opus62, 1563. The General, Denmark and
        /// Iceland methods in this group build the same text.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1563)]
        public View ViewBusiness1563()
        {
            View view = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // IBANNr and BICCode are appended to the BusinessActor block. SFNo from the Finland
            // 1499 text is not part of this select list.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            // The address columns now come from the Address table rather than AddressView, under
            // the same column names as before.
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            // The Home, Work, Fax and Mobile columns are gone along with their Phone joins, so
            // this view has no columns by those names.
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            // With the phone joins removed, the address join follows the BusinessActor and
            // MainActor pair directly.
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            // This join stays a LEFT OUTER JOIN, so a business without an Address row keeps its
            // row with NULL address columns. More than one Address row per actor gives one view
            // row per address.
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;

        }

        /// <summary>
        /// Denmark copy of the General 1563 method, with identical constructor arguments and SQL.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus62, 1563)]
        public View ViewBusinessDk1563()
        {
            View view = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            // The field is emptied first, as in every method, so this View carries only the
            // statement built below.
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;

        }

        /// <summary>
        /// The first pair here, Opus62 and 1563, equals the last pair of the Denmark 1563 method,
        /// and the last pair is Opus70 and 1743. The attribute and the constructor on the next
        /// lines repeat the same values.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.Denmark, OpusAppVer.Opus70, 1743)]
        public View ViewBusinessDk1743()
        {
            // The constructor's pairs match the attribute above, as in every method in this class.
            View view = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // ResponsibilityNo, placed between CostCenter and CATType, is the only column this
            // Denmark text adds over the 1563 texts. Its position sets where it appears in the
            // view's column order.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            // The joins are unchanged from the 1563 texts: the economy settings are optional
            // through BusinessHelper, and Address is joined with a LEFT OUTER JOIN.
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            view.CommandLine = _commandLine;
            return view;

        }

        /// <summary>
        /// Iceland copy of the General 1563 method, with the same pairs and SQL. It has no Opus70
        /// counterpart among these methods, unlike Denmark.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.Iceland, OpusAppVer.Opus62, 1563)]
        public View ViewBusinessIs1563()
        {
            View view = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            _commandLine = "";
            _commandLine += "  CREATE VIEW dbo.Business\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n";
            _commandLine += "  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n";
            _commandLine += "  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n";
            _commandLine += "  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n";
            // Like the General and Denmark 1563 texts, this list ends the BusinessActor block with
            // IBANNr and BICCode and has no ResponsibilityNo.
            _commandLine += "  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n";
            _commandLine += "  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n";
            _commandLine += "  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n";
            _commandLine += "  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n";
            _commandLine += "  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n";
            _commandLine += "  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n";
            _commandLine += "  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n";
            _commandLine += "  Address.AddressDiffer, MainActor.*\n";
            _commandLine += "  FROM EconomySettingActor EconomySettingActor INNER JOIN\n";
            _commandLine += "  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n";
            _commandLine += "  BusinessActor INNER JOIN\n";
            _commandLine += "  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n";
            _commandLine += "  Address ON MainActor.ActorID = Address.Actor_ID \n";
            // The finished statement is attached to the View. The text also stays in _commandLine
            // until the next method resets it.
            view.CommandLine = _commandLine;
            return view;

        }
        #endregion
    }
}
