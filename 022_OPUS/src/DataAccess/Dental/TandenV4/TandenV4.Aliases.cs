// TandenFacade.V4.PreAssessmentRequests.cs names TandenV4.Common, TandenV4.MessageType and
// OPUS.General.FileSystem.TransferRootFolder in using aliases and reads no member of them, so they hold nothing.
namespace OPUS.DataAccess.Dental.TandenV4
{
    public static class Common
    {
    }

    public static class MessageType
    {
    }
}

namespace OPUS.General.FileSystem
{
    public static class TransferRootFolder
    {
    }
}
