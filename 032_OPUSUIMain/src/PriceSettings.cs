// The names under which the price screens (PriceListUI, frmPrices) read the price list
// toolbox settings, rights and treatment-code types. The settings are those 070's OpusDBPredef seeds in group 4200
// (code 1 "Show PriceGroup column", code 2 "Show VAT column", read through 009's OpusSetting); the rights are 022's
// price-list entity and its rights; the treatment-code types are the TreatmentCode.Type values that PriceListData
// sorts by (1 the other codes, 4 and 5 the ortho codes), 022's eTreatmentCodeType.
using OPUS.Main;

namespace OPUS.UI.Main
{
    public enum SettingsGroup
    {
        priceListToolbox = 4200
    }

    public enum SettingsType : byte
    {
        usePriceGroup = 1,
        useVAT = 2
    }

    /// <summary>frmPrices reads group 4200 by these codes: Enabled the price group column, Value the VAT column.</summary>
    public static class GeneralSettingProperties
    {
        public const byte Enabled = (byte)SettingsType.usePriceGroup;
        public const byte Value = (byte)SettingsType.useVAT;
    }

    public enum Entities
    {
        Price = Entity.Application_Pricelist
    }

    public enum GeneralPermissions
    {
        CanEdit = Permission.Modify,
        CanStore = Permission.Modify,
        CanDelete = Permission.Delete
    }

    public enum TreatmentCodeType
    {
        Other = eTreatmentCodeType.CompletedTreatment,
        Ortho = eTreatmentCodeType.OrthoDiagnosisTreatment,
        AdultOrtho = eTreatmentCodeType.OrthoPlannedCompletedTreatment
    }
}
