/*
 * Builds the SQL text that creates the dbo.Business view for several build variants and upgrade
 * steps. Each public method carries an OpusDB attribute and creates a View with the same step
 * numbers as that attribute. It then passes its own BusinessActor column fragment to
 * CreateBusinessViewCommand, stores the text in the shared _commandLine field and copies it onto
 * the view. Only the column fragment differs between methods; the fixed columns and the joins live
 * in the one helper. Every method overwrites _commandLine, so the field holds whichever command
 * was built last.
 */
using System.Text;
using OPUS.DataAccess;
using OPUS.Main;


namespace OPUS.DataAccess
{
     internal partial class OpusView
    {
        #region ViewBusiness
        /// <summary>
        /// Step from 1499 to 1547 for OpusBuild.General. The column fragment is identical to the
        /// Denmark and Iceland 1547 methods below, so a change here may need repeating there.
        /// </summary>
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1547)]
        public View ViewBusiness1547()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1499, "", OpusAppVer.Opus62, 1547);
             // The fragment ends with a comma and newline because the helper appends the
             // EconomySettingActor columns straight after it with no separator of its own.
             _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n");
             oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

        #region ViewBusinessIs1743
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OpusBuild.Iceland, OpusAppVer.Opus70, 1743)]
        public View ViewBusinessIs1743()
        {
            // The source step here is 1563, not 1547, while the target is 1743 under Opus70, so
            // this step spans two application versions.
            View oView = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);            
            // Compared with the 1547 list, ResponsibilityNo is inserted after CostCenter, and
            // IBANNr and BICCode follow CATTermID. The Norway and Sweden 1743 methods use the same
            // list.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

        #region ViewBusinessNo1563
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OpusBuild.Norway, OpusAppVer.Opus62, 1563)]
        public View ViewBusinessNo1563()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            // Norway at 1563 adds IBANNr and BICCode but not ResponsibilityNo. That column only
            // appears in the 1743 fragments.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

        #region ViewBusinessNo1743
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OpusBuild.Norway, OpusAppVer.Opus70, 1743)]
        public View ViewBusinessNo1743()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);
            // Identical to the Norway 1563 list plus ResponsibilityNo after CostCenter, matching
            // the Iceland 1743 fragment.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode, \n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

        #region ViewBusinessSe1563
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OpusBuild.Sweden, OpusAppVer.Opus62, 1563)]
        public View ViewBusinessSe1563()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            // Same columns as the Norway 1563 fragment; only the whitespace before the newline
            // differs, which does not change the resulting view.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode,\n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion
        #region ViewBusinessSe1743
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OpusBuild.Sweden, OpusAppVer.Opus70, 1743)]
        public View ViewBusinessSe1743()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, BusinessActor.IBANNr, BusinessActor.BICCode,\n");

            oView.CommandLine = _commandLine;
            return oView;
        }


        #endregion

        #region ViewBusinessFi1563
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1547, OpusBuild.Finland, OpusAppVer.Opus62, 1563)]
        public View ViewBusinessFi1563()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
            // The fragment is two concatenated strings. The first ends with a comma, so the joined
            // text is still one comma-separated list. SFNo appears only in the Finland fragments.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n"
                + "  BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode,\n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion
        #region ViewBusinessFi1743
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1563, OpusBuild.Finland, OpusAppVer.Opus70, 1743)]
        public View ViewBusinessFi1743()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus70, 1743);
            // Equal to the Finland 1563 list with ResponsibilityNo added after CostCenter.
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.ResponsibilityNo, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n"
                + "  BusinessActor.SFNo, BusinessActor.IBANNr, BusinessActor.BICCode,\n");
            oView.CommandLine = _commandLine;
            return oView;
        }


        #endregion
        #region ViewBusiness1547dk
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OpusBuild.Denmark, OpusAppVer.Opus62, 1547)]
        public View ViewBusinessDk1547()
        {
            // Denmark's 1547 step uses the same source and target numbers and the same columns as
            // the General and Iceland 1547 methods.
            View oView = new View("Business", OpusAppVer.Opus62, 1499, "", OpusAppVer.Opus62, 1547);
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion
        #region ViewBusiness1547is
        [OpusDB("Business", 42, OpusAppVer.Opus62, 1499, OpusBuild.Iceland, OpusAppVer.Opus62, 1547)]
        public View ViewBusinessIs1547()
        {
            View oView = new View("Business", OpusAppVer.Opus62, 1499, "", OpusAppVer.Opus62, 1547);
            _commandLine = CreateBusinessViewCommand("  BusinessActor.ClinicNo,BusinessActor.CostCenter, BusinessActor.CATType, BusinessActor.CATShopID, BusinessActor.CATTermID, \n");
            oView.CommandLine = _commandLine;
            return oView;
        }

        #endregion

        /// <summary>
        /// Assembles the full CREATE VIEW statement in a fixed order: shared BusinessActor columns,
        /// the caller's fragment, economy settings, address columns, then every MainActor column.
        /// For example, the Finland fragment places SFNo, IBANNr and BICCode between SupplierNo and
        /// ReminderFee.
        /// </summary>
        private static string CreateBusinessViewCommand(string clinicColumns)
        {
            StringBuilder command = new StringBuilder();
            command.Append("  CREATE VIEW dbo.Business\n");
            command.Append("AS\n");
            command.Append("SELECT     BusinessActor.BusinessLicenseID, BusinessActor.RespEmployee_ID, BusinessActor.Enterprise_ID, BusinessActor.ActiveLicense, BusinessActor.ReceiptNo, \n");
            command.Append("  BusinessActor.InvoiceNo, BusinessActor.RegistratedCompany, BusinessActor.UseOCR, BusinessActor.OCRID, \n");
            command.Append("  BusinessActor.PaymReceiver, BusinessActor.InvoiceType, BusinessActor.InvoiceExtCheck, \n");
            command.Append("  BusinessActor.UseEnterpriseEcoSettings, BusinessActor.SupplierNo, \n");
            // The caller's fragment is inserted verbatim with nothing checked. It must end with a
            // comma, or the SELECT list runs into ReminderFee and the statement is invalid SQL.
            command.Append(clinicColumns);
            command.Append("  EconomySettingActor.ReminderFee, EconomySettingActor.ReminderFee2, EconomySettingActor.DaysToDue, \n");
            command.Append("  EconomySettingActor.DaysDueToReminder1, EconomySettingActor.DaysDueToReminder2, EconomySettingActor.DaysToDeptRecovery, \n");
            command.Append("  EconomySettingActor.MinInterestFee, EconomySettingActor.DaysBeforeInterest, EconomySettingActor.DeptRecoveryFee, \n");
            command.Append("  EconomySettingActor.InvoiceFee, EconomySettingActor.PatDealsWithDentInc, EconomySettingActor.InterestRate, EconomySettingActor.DaysReminder, \n");
            command.Append("  EconomySettingActor.MinLoss, EconomySettingActor.AbsenteeFee, EconomySettingActor.AdmFee, Address.AddressID, Address.TS_Address, \n");
            command.Append("  Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode, Address.MunicipalityCode, \n");
            // MainActor.* is last and has no trailing comma, which closes the SELECT list before
            // FROM.
            command.Append("  Address.AddressDiffer, MainActor.*\n");
            command.Append("  FROM EconomySettingActor EconomySettingActor INNER JOIN\n");
            // EconomySettingActor is inner-joined to BusinessHelper, and that pair is
            // right-outer-joined to the BusinessActor–MainActor pair. A business actor with no
            // helper row or economy settings still appears, with those columns null.
            command.Append("  BusinessHelper ON EconomySettingActor.ActorID = BusinessHelper.EconomySettingActorID RIGHT OUTER JOIN\n");
            command.Append("  BusinessActor INNER JOIN\n");
            // The nested join needs a matching MainActor row for each BusinessActor. The trailing
            // ON then links BusinessHelper to that combined result.
            command.Append("  MainActor ON BusinessActor.ActorID = MainActor.ActorID ON BusinessHelper.ActorID = BusinessActor.ActorID LEFT OUTER JOIN\n");
            // The left outer join keeps actors without an address, giving null address columns. An
            // actor with several Address rows yields one view row per address.
            command.Append("  Address ON MainActor.ActorID = Address.Actor_ID \n");
            return command.ToString();
        }
    }
}
