// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum PriceListSelection
    {
        Business = 1,
        Enterprise = 2,
        // 067's LoadComboBox: the Business selection under another name (the active lists of the employee's businesses)
        Active_For_Business = Business,
        // 032's frmPrices offers a new price in every price list: neither owner selection; new (PriceFetcher then
        // filters on no business or enterprise).
        All = 3,
        // 032's BusinessUI asks for the lists of the business card's actor: the Business selection.
        ActorList = Business
    }
}
