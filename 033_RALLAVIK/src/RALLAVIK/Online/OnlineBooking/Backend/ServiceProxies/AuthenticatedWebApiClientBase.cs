/*
 * Base for web API clients that send a shared-access-signature token in the Authorization header.
 * Each overridden Get, Post, Put, Patch and Delete call first runs the base request. If that
 * throws UnauthorizedAccessException, the client asks for a new token, installs it, and sends the
 * same request once more. A second failure, or a failure of the renewal itself, is passed on to
 * the caller.
 */
using System;
using System.Net.Http.Headers;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public abstract class AuthenticatedWebApiClientBase : WebApiClientBase
    {
        protected AuthenticatedWebApiClientBase(Uri pServiceUri, string securityToken)
            : base(pServiceUri)
        {
            // The header is set on the shared Client of the base class, so every request made by
            // this instance carries the token.
            SetupAuthorizationToken(securityToken);
        }

        /// <summary>
        /// Retry pattern used by all the overrides below: one attempt, then on
        /// UnauthorizedAccessException a token renewal and exactly one repeat with the same
        /// arguments. The request body is therefore sent to the server twice when the first attempt
        /// is refused.
        /// </summary>
        protected override TOut Post<T, TOut>(string path, T pApplication)
        {
            try
            {
                return base.Post<T, TOut>(path, pApplication);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Post<T, TOut>(path, pApplication);
            }
        }

        /// <summary>
        /// Same single retry after renewal, with the extra parameters passed again unchanged.
        /// </summary>
        protected override TOut Post<T, TOut>(string path, T pApplication, System.Collections.Generic.IEnumerable<Tuple<string, string>> additionalParams)
        {
            try
            {
                return base.Post<T, TOut>(path, pApplication, additionalParams);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Post<T, TOut>(path, pApplication, additionalParams);
            }
        }

        /// <summary>
        /// Same single retry for a Post that returns no result.
        /// </summary>
        protected override void Post<T>(string path, T pApplication)
        {
            try
            {
                base.Post(path, pApplication);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.Post(path, pApplication);
            }
        }

        /// <summary>
        /// Same single retry for a Get that returns a value.
        /// </summary>
        protected override TOut Get<TOut>(string path)
        {
            try
            {
                return base.Get<TOut>(path);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Get<TOut>(path);
            }
        }

        /// <summary>
        /// Same single retry for a Put that returns a value.
        /// </summary>
        protected override TOut Put<TIn, TOut>(string path, TIn parameter)
        {
            try
            {
                return base.Put<TIn, TOut>(path, parameter);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Put<TIn, TOut>(path, parameter);
            }
        }

        /// <summary>
        /// Same single retry for a Put that returns no result.
        /// </summary>
        protected override void Put<TIn>(string path, TIn parameter)
        {
            try
            {
                base.Put(path, parameter);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.Put(path, parameter);
            }
        }

        /// <summary>
        /// Same single retry for a Patch with no body.
        /// </summary>
        protected override void PatchNoResult(string path)
        {
            try
            {
                base.PatchNoResult(path);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.PatchNoResult(path);
            }
        }

        /// <summary>
        /// Same single retry for a Patch with a body but no result.
        /// </summary>
        protected override void PatchNoResult<TIn>(string path, TIn parameter)
        {
            try
            {
                base.PatchNoResult(path, parameter);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.PatchNoResult(path, parameter);
            }
        }

        /// <summary>
        /// Same single retry for a Patch that returns a value.
        /// </summary>
        protected override TOut Patch<TIn, TOut>(string path, TIn parameter)
        {
            try
            {
                return base.Patch<TIn, TOut>(path, parameter);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Patch<TIn, TOut>(path, parameter);
            }
        }

        /// <summary>
        /// Same single retry for a Delete.
        /// </summary>
        protected override void Delete(string path)
        {
            try
            {
                base.Delete(path);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.Delete(path);
            }
        }

        private void SetupAuthorizationToken(string securityToken)
        {
            // The scheme name is passed to RemoveFirst so that the header value does not repeat
            // it, whether or not the token text starts with "SharedAccessSignature ".
            var value = securityToken.RemoveFirst("SharedAccessSignature ");
            // Replacing the header here changes it for all later requests of this instance, which
            // is how the renewed token takes effect for the retry.
            Client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("SharedAccessSignature", value);
        }

        private void RenewToken()
        {
            // The renewal request is itself sent with the refused token, through the base Get, so a
            // refused renewal fails at once without renewing again.
            var token = base.Get<string>("authentication/backend/token/renew");
            SetupAuthorizationToken(token);
        }
    }
}
