/*
 * Holds one grid row: a unique number, action and fee item codes, fee item name, unit count, area
 * and level.
 */
namespace OPUS.BusinessLogic.Entities.Sjukra
{
    public class SjukraGridRow
    {
        public int UniqueNumber { get; set; }
        public string ActionNumber { get; set; }
        public string FeeItemNumber { get; set; }
        public string FeeItemName { get; set; }
        public int UnitCount { get; set; }
        public string Area { get; set; }
        public string Level { get; set; }
    }
}
