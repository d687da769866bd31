// 007's frmJrLinje stores a line priced at the higher reference price (cbUseHighRefPrice) with this price type;
// JOURNAL1.ShowFordelningText shows price type 1 as the special price (":S"), 0 is the plain one.
namespace OPUS.BusinessLogic.Enums
{
    public enum PriceTypeEnum
    {
        Normal = 0,
        HighRefPrice = 1
    }
}
