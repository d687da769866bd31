/*
 * Status codes for a message exchange: zero means success and each negative value names one kind
 * of failure.
 */
namespace Rallavik.DentalInfoIntegration
{
    public enum MessageReply
    {
        S_Ok = 0,
        E_Fail = -1,
        E_MessageEmpty = -2,
        E_MessageTooLong = -3,
        E_InvalidFormat = -4,
        E_FileNotFound = -5,
        E_InvalidPassword = -6,
        E_ReadTimeout = -7,
        E_WriteTimeout = -8,
        E_ServerProcessingFailure = -9
    }
}
