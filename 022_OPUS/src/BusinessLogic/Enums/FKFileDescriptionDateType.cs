// The date a document type of SeFkFileDescription asks for, its DateType column as
// ForsakringskassanController.FillEmptyTableSeFkFileDescription seeds it (0 none, 1 a date period, 2 the examination
// date, 3 the exposure date).
namespace OPUS.BusinessLogic.Enums
{
    public enum FKFileDescriptionDateType
    {
        None = 0,
        DateInterval = 1,
        Date = 2,
        SingleDate = 3
    }
}
