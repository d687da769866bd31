// For 017's GeneralAutoReader; 022's GeneralAutoReadingController sets the same start status as 0: the upload status
// of a remit file handed to the auto reader.
namespace OPUS.BusinessLogic.ProReCashManager
{
    public enum UploadStatusCode
    {
        OK = 0,
    }
}
