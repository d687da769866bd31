// For NavetWebServiceWrapper, which blanks the address of an announcement whose Reason says the person does not
// exist. No other code gives a value: the one here is the reason code that AnnouncementController.ParseNavetLine
// gives a deceased person ("#UP 01003", 2048).
namespace OPUS.BusinessLogic.Entities
{
    public enum NavetErrorLevel
    {
        PersonNotExist = 2048
    }
}
