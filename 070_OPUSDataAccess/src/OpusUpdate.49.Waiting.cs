// steps of OpusUpdate.49.cs that wait for what stands nowhere: Supply.CreateNewPriceListWithSjukraTaxes, Supply.SpecialFunctionUpdateBookingCategory, Supply.SpecialFunctionUpdatePlannedCompleted, Supply.SpecialFunctionUpdatePrices, Supply.SpecialFunctionUpdateSjukra, Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.Save (special functions whose callers do not tell what they copy)
using System;
using System.Data;
using System.Text;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Sdk.Sfc;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main;
using OPUS.Crypto;
using OPUS.DataAccess.Main;

namespace OPUS.DataAccess
{
  internal partial class OpusUpdate
    {
    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2897,
    ToBuildNumber = 2897,
    OpusBuild = OPUS.Main.OpusBuild.Iceland)]
    public void Update2897()
    {
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateBookingCategory("4C0481AE-3E68-47B5-A079-27702E3F1148");
    }

    [OpusDB(
    OpusVersion = OpusAppVer.Opus71,
    FromBuildNumber = 2878,
    ToBuildNumber = 2878,
    OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2878()
    {
      // Prices are deleted before their price list. The same list GUID is passed to
      // CreateNewPriceListWithSjukraTaxes below, so the list is rebuilt under the same GUID.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '0A59C942-843D-4337-A40F-0F3872B49738';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '0A59C942-843D-4337-A40F-0F3872B49738';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);

      opusllib.SpecialFunctionUpdateSjukra("C910A8BA-C48B-4FD2-BA42-10A5BDFF3015");
      DateTime vat2024 = new DateTime(2024, 1, 1);
      // The rebuilt list applies from 1 January 2024.
      opusllib.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "C910A8BA-C48B-4FD2-BA42-10A5BDFF3015", "SÌ 1.1.24", vat2024, "0A59C942-843D-4337-A40F-0F3872B49738");
    }    

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2852,
      ToBuildNumber = 2852,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2852()
    {
      // Individual price rows are removed first. Then all prices of the list are deleted, and only
      // after that the list itself, so no price refers to a deleted list.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PricesGUID IN ('B4AABD4C-5BE4-4CA0-9D68-CE8FDD81DF9D', '77BEC343-2A10-463D-9A7E-9C05FBAFD6F3', '84091A42-421B-472D-BD2E-AB22B0292116', 'C8E2F2F9-98E2-4E71-8E89-FC0C043F0F58', 'CF9D2972-41BB-401F-8B0A-B6A22E6DF9E1', '731A0CCA-54CC-4469-9F53-D110C34D9ECD');");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM PriceList WHERE PriceListGUID = '327C5B52-6AAF-446D-B36A-EF14963735EC';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);

      opusllib.SpecialFunctionUpdateSjukra("466B8C45-81FB-4438-BE23-94A7D5533724");
      DateTime vat2023 = new DateTime(2023, 9, 1);
      // The new list takes its prices from the given list and the given fee set, and it applies
      // from 1 September 2023.
      opusllib.CreateNewPriceListWithSjukraTaxes("F54E905B-CF74-472B-8D06-51AB7509462D", "466B8C45-81FB-4438-BE23-94A7D5533724", "SÌ 1.9.23", vat2023, "");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2838,
      ToBuildNumber = 2838,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2838()
    {
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2836,
      ToBuildNumber = 2836,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2836()
    {
      // Empties this price list completely before the prices are regenerated below. Without this,
      // old rows would remain next to the refreshed ones.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D';");

      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2835,
      ToBuildNumber = 2835,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2835()
    {
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };
      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);

      // Of the rows for this insurance in this price list, only the one with the given GUID is
      // kept. Any duplicates are deleted.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '2AB93785-D328-4A33-96C0-5405543B9C1F';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM InsuranceRatesIs WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Insurance_GUID = '5CE1ECCC-C08F-41FB-82F8-DDA6CFEA8545' AND InsuranceRatesIsGUID <> '17AC0CFA-0365-4CC7-8DAA-B6D19AB1E954';");

      // Same rule for this price: one row per price list is kept and the rest are removed.
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'F54E905B-CF74-472B-8D06-51AB7509462D' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> '312F0580-C6D7-4DD9-B17A-1B1EA94B96D0';");
      MSSQLDM.ExecuteSQLWithDBEvent("DELETE FROM Prices WHERE PriceList_GUID = 'EA0436A0-B0D1-4481-BDC0-F586FB72BD64' AND Price_GUID = 'ED74FF68-218E-4FFD-9CA3-5A0CB9102F0F' AND PricesGUID <> 'B41F4C5C-63BC-4D67-AE95-E8B0EF9BDC97';");

      // Journal code 24100 becomes 24000 only for fee 9 entries dated on or after 2023-06-30.
      // Earlier entries keep 24100.
      MSSQLDM.ExecuteSQLWithDBEvent("UPDATE Journal SET Kode = 24000 WHERE Kode = 24100 AND TakstID = '9' AND Dato >= '2023-06-30';");
    }

    [OpusDB(
      OpusVersion = OpusAppVer.Opus71,
      FromBuildNumber = 2829,
      ToBuildNumber = 2829,
      OpusBuild = OPUS.Main.OpusBuild.Denmark)]
    public void Update2829()
    {            
      // The Supply instance works through the login of the connection being upgraded, with its
      // database culture.
      Supply opusllib = new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo };

      // Social insurance is refreshed first, then prices, then planned and completed items, the
      // same order used in Update2835 and Update2838.
      opusllib.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePrices(eSpecialFunctionUpdateOption.Save);
      opusllib.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.Save);
    }
    }
}
