// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaDocumentState
    {
        Current = 1,
        Closed = 2,
        Open = 3
    }
}
