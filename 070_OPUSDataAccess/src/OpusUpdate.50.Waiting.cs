// steps of OpusUpdate.50 that wait for what stands nowhere: Supply.AdjustAfterUpdateOfFkPriceList, Supply.CreateNewPriceListWithSjukraTaxes, Supply.SpecialFunctionAddNewTreatments, Supply.SpecialFunctionHasPriceList, Supply.SpecialFunctionUpdatePlannedCompleted, Supply.SpecialFunctionUpdateSjukra, Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.Update (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System.Collections.Generic;
using System;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Linq;
using OPUS.DataAccess.Main;
using System.Security.Cryptography;
using OPUS.DataAccess;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        [OpusDB(2951, OpusAppVer.Opus71, 2951, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2951()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Guarded like Update2905, so only a missing list is built and the step can be rerun.
            if (!supply.SpecialFunctionHasPriceList("B4A034D3-4EA5-49D8-9584-E0F27D4D1195"))
            {

                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
                supply.SpecialFunctionUpdateSjukra("B4A034D3-4EA5-49D8-9584-E0F27D4D1195");
            }

            if (!supply.SpecialFunctionHasPriceList("0BFDFC94-1AEC-471D-B7F6-4AFDA9C62680"))
            {
                DateTime newPriceListDate = new DateTime(2025, 1, 1);
                // Continues the chain: 9E102AC2… from Update2905 is the source for 0BFDFC94…,
                // dated 1 January 2025.
                supply.CreateNewPriceListWithSjukraTaxes("9E102AC2-36DA-4A4E-A5E2-62C43D8F7230", "B4A034D3-4EA5-49D8-9584-E0F27D4D1195", "SÌ 1.1.25", newPriceListDate, "0BFDFC94-1AEC-471D-B7F6-4AFDA9C62680");
            }
        }

        [OpusDB(2942, OpusAppVer.Opus71, 2942, OPUS.Main.OpusBuild.General)] //OPUS-2039
        public void Update2942()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
            // The social insurance refresh runs before the planned/completed refresh and the price
            // list adjustment.
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            supply.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Update);
            // These two procedure IDs, with price list 7268E4B0… and year 2025, are adjusted after
            // the social insurance and planned/completed refreshes above.
            List<string> procedureIDs = new List<string> { "7ED263B2-F218-4D65-8AF3-B08532E2F252", "EA8DD160-D2EF-447F-993D-F55927D98C2B" };
            string priceListGuid = "7268E4B0-0ACE-46F3-BD39-BA10D42D7145";
            supply.AdjustAfterUpdateOfFkPriceList(procedureIDs, 2025, priceListGuid);
        }

        [OpusDB(2929, OpusAppVer.Opus71, 2929, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2929()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Same delete-then-refresh sequence as Update2926.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
        }

        [OpusDB(2926, OpusAppVer.Opus71, 2926, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2926()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Rates for this price list are deleted before the social insurance refresh, so the
            // refresh does not run on top of the old rows.
            MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = '5C491D5A-5591-444D-9DC4-39A7B466E67E'; ");
            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
        }

        [OpusDB(2905, OpusAppVer.Opus71, 2905, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2905()
        {
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            supply.LoginInfo = MSSQLDM.LoginInfo;

            // Each block runs only when its target price list is missing. That lets Update2919
            // call this step again without creating a second list.
            if (!supply.SpecialFunctionHasPriceList("5C491D5A-5591-444D-9DC4-39A7B466E67E"))
            {
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
                supply.SpecialFunctionUpdateSjukra("5C491D5A-5591-444D-9DC4-39A7B466E67E");
                supply.SpecialFunctionAddNewTreatments(eSpecialFunctionUpdateOption.Update);
            }

            if (!supply.SpecialFunctionHasPriceList("9E102AC2-36DA-4A4E-A5E2-62C43D8F7230"))
            {
                DateTime newPriceListDate = new DateTime(2024, 9, 1);
                // Chains from the list created in Update2902 (source B5664CCC…) to a new list
                // 9E102AC2… dated 1 September 2024. Update2951 then uses 9E102AC2… as its source.
                supply.CreateNewPriceListWithSjukraTaxes("B5664CCC-754E-4F8B-9D94-45AB804C0394", "5C491D5A-5591-444D-9DC4-39A7B466E67E", "SÌ 1.9.24", newPriceListDate, "9E102AC2-36DA-4A4E-A5E2-62C43D8F7230");
            }
        }

        [OpusDB(2902, OpusAppVer.Opus71, 2902, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2902()
        {
            // Supply needs both the culture and LoginInfo set before any special function is
            // called.
            Supply supply = new Supply(MSSQLDM.LoginInfo.DBCulture)
            {
                LoginInfo = MSSQLDM.LoginInfo
            };

            supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Update);
            supply.SpecialFunctionUpdateSjukra("38C121D3-4E2B-4920-AE5A-3EE256D187D5");
            DateTime newPriceListDate = new DateTime(2024, 7, 1);
            // The arguments are the source price list, the Sjukra list, the display name, the
            // start date and the GUID the new list gets. The new GUID, B5664CCC…, becomes the
            // source list in Update2905.
            supply.CreateNewPriceListWithSjukraTaxes("0A59C942-843D-4337-A40F-0F3872B49738", "38C121D3-4E2B-4920-AE5A-3EE256D187D5", "SÌ 1.7.24", newPriceListDate, "B5664CCC-754E-4F8B-9D94-45AB804C0394");
        }

        [OpusDB(2940, OpusAppVer.Opus71, 2940, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)] //OPUS-1642 hotfigfixing
        public void Update2940()
        {
            // Runs the delete-and-refresh sequence of Update2929 again.
            Update2929();
        }

        [OpusDB(2919, OpusAppVer.Opus71, 2919, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General)]
        public void Update2919()
        {
            // Runs Update2905 again. Its price list guards stop duplicates.
            Update2905();
        }
    }
}
