// For 067's OpusDataGridViewImagesCell, which parses a cell's value as this enum: the members are those it uses; no SQL
// or seed data gives their numbers, so they are new and follow the order of first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FileItemStatus
    {
        Waiting,
        Busy,
        Successful
    }
}
