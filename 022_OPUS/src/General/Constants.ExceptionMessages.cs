// 022's TandenFacade.V4.ClaimRequests.cs names OPUS.General.Constants.ExceptionMessages in a using alias and reads no
// member of it; the class stands in no other file, so it holds nothing.
namespace OPUS.General.Constants
{
    public static class ExceptionMessages
    {
    }
}
