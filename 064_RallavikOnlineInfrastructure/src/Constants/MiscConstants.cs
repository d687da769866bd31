/*
 * Holds the character count of a GUID written without dashes.
 */
namespace Rallavik.Online.Infrastructure.Constants
{
    public static class MiscConstants
    {
        public const int NoDashesGuidLength = 32;
    }
}
