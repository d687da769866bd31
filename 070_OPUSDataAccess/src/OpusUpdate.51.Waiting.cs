// steps of OpusUpdate.51 that wait for what stands nowhere: Supply.CreateNewPriceListWithSjukraTaxes, Supply.SpecialFunctionAddNewTreatmentToNewPriceList, Supply.SpecialFunctionAddNewTreatments, Supply.SpecialFunctionHasPriceList, Supply.SpecialFunctionUpdateSjukra, Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.Main;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB(3081, OpusAppVer.Opus71, 3081)] // update social insurance to reflect new price categories, couple prices lost value
        public void Update3081()
        {
            // Unlike Update3070, this runs the social insurance update without checking for an
            // existing price list, so it runs again every time this step is applied.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;

            objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);
        }

        [OpusDB(3070, OpusAppVer.Opus71, 3070, OPUS.Main.OpusBuild.General)] //ÍST Ekki
        public void Update3070()
        {
            // Insert new price for 3.0 and 3.5 list
            string sql = @"
IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = 'f97c90f2-c514-4c16-b3c3-93e3461583bd')
    INSERT INTO Price (PriceGUID, Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice)
    VALUES ('f97c90f2-c514-4c16-b3c3-93e3461583bd', null, null, null, null, 0, 1, '', '3090', '(309) Endurmat/eftirfylgni að lokinni rótarholsaðgerð/rótarendaaðgerð', 1);";
            // The price row is inserted only when its GUID is absent, so this statement can run
            // again without a duplicate key.
            MSSQLDM.ExecuteSQLWithDBEvent(sql);

            #region RUN SPECIAL FUNCTIONS

            // Supply is given the same login as the schema manager so the special functions work
            // on the database being upgraded.
            Supply objSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            objSupply.LoginInfo = MSSQLDM.LoginInfo;

            // Update Social Insurance to reflect new price categories
            if (!objSupply.SpecialFunctionHasPriceList("36BDDE9D-0EC8-4B91-BFC1-543799168BD5"))
            {
                // this is external call, run prices and priceslists update
                objSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);

                // Update Sjúkra prices with new prices
                objSupply.SpecialFunctionUpdateSjukra("36BDDE9D-0EC8-4B91-BFC1-543799168BD5");

                // Add new treatment '3090 05.05.2011', '13109 05.05.2011' to existing prices
                objSupply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.BothUpdateWithoutStructuralChanges);
            }

            // New price list with Sjúkra taxes valid from 1.7.2026
            if (!objSupply.SpecialFunctionHasPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843"))
            {
                // The second price list is created only when its GUID is missing. Treatments are
                // added to it only in the same branch, so they are never added twice to a list
                // that already exists.
                DateTime validFrom = new DateTime(2026, 7, 1);
                objSupply.CreateNewPriceListWithSjukraTaxes("90293AE4-B4AC-4391-BFE4-0C2745FEDEC5", "36BDDE9D-0EC8-4B91-BFC1-543799168BD5", "SÌ 1.7.26", validFrom, "870EA4A8-4ED4-41C6-B28E-BB3E9F180843");

                // These calls need the list created just above to exist, so they must stay after
                // CreateNewPriceListWithSjukraTaxes.
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "4313D09D-8B6D-49EB-B5A3-9C154A4CD3BF");
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "BF44B42D-89AA-49E2-8153-E89BE7A2C2BB");
                objSupply.SpecialFunctionAddNewTreatmentToNewPriceList("870EA4A8-4ED4-41C6-B28E-BB3E9F180843", "F0DD9FB3-0978-48CF-B27E-7C49FC9A7A55");
            }
          
            #endregion
        }
    }
}
