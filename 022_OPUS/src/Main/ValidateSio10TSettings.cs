/*
 * Keys for five service connection settings, valued 0 to 4 in order.
 */
using System;
namespace OPUS.Main
{
    [Serializable]
    public enum ValidateSio10TSettings
    {
        BaseUrl,
        ClientId,
        ClientSecret,
        TenantId,
        Scope
    }
}
