/*
 * Declares one parameterless operation, CheckTokenSecurity, returning a Guid.
 */
using System;

namespace Rallavik.Online.Infrastructure.Authentication
{
    public interface IAccessController
    {
        Guid CheckTokenSecurity();
    }
}
