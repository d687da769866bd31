/*
 * Hands out an access token as a string through one call with no parameters.
 */
namespace OPUS.BusinessLogic.Interfaces
{
    public interface IMaskinportenTokenProvider
    {
        string GetAccessToken();
    }
}
