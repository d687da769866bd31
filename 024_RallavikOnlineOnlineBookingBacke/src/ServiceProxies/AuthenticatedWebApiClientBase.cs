/*
 * Adds SharedAccessSignature authorization to the base HTTP client and retries each request once
 * after a 401. The base verbs turn a 401 response into UnauthorizedAccessException. Every override
 * here catches that, asks the server for a new token through the base Get, replaces the
 * Authorization header on the shared HttpClient, and repeats the same call with the same
 * arguments. A second failure, or any failure of the renewal itself, goes to the caller unchanged.
 */
using System;
using System.Collections.Generic;
using System.Net.Http.Headers;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public abstract class AuthenticatedWebApiClientBase : WebApiClientBase
    {
        protected AuthenticatedWebApiClientBase(Uri pServiceUri, string securityToken)
            : base(pServiceUri)
        {
            // Runs after the base constructor has created Client, which this call writes the
            // header onto.
            SetupAuthorizationToken(securityToken);
        }

        protected override TOut Post<T, TOut>(string path, T dto)
        {
            try
            {
                return base.Post<T, TOut>(path, dto);
            }
            catch (UnauthorizedAccessException)
            {
                // The renewal call goes through the base Get, so a refused renewal fails at once
                // without renewing again; the retry below runs only after a new header is
                // set.
                RenewToken();
                return base.Post<T, TOut>(path, dto);
            }
        }

        protected override TOut Post<T, TOut>(string path, T dto, IEnumerable<(string, string)> additionalParams)
        {
            try
            {
                return base.Post<T, TOut>(path, dto, additionalParams);
            }
            catch (UnauthorizedAccessException)
            {
                // Same single retry as the other Post, with no loop. The query parameters are
                // rebuilt from the same sequence, so a lazily built sequence is enumerated a
                // second time.
                RenewToken();
                return base.Post<T, TOut>(path, dto, additionalParams);
            }
        }

        protected override void Post<T>(string path, T dto)
        {
            try
            {
                base.Post(path, dto);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.Post(path, dto);
            }
        }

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

        protected override TOut Put<TIn, TOut>(string path, TIn dto)
        {
            try
            {
                return base.Put<TIn, TOut>(path, dto);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                return base.Put<TIn, TOut>(path, dto);
            }
        }

        protected override void Put<TIn>(string path, TIn dto)
        {
            try
            {
                base.Put(path, dto);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.Put(path, dto);
            }
        }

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

        protected override void PatchNoResult<TIn>(string path, TIn dto)
        {
            try
            {
                base.PatchNoResult(path, dto);
            }
            catch (UnauthorizedAccessException)
            {
                RenewToken();
                base.PatchNoResult(path, dto);
            }
        }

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
            // The scheme name and a space are passed to RemoveFirst before the token becomes the
            // header parameter. The header is then sent as SharedAccessSignature followed by that
            // parameter on every later request of this instance.
            var cleanedToken = securityToken.RemoveFirst("SharedAccessSignature ");
            Client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("SharedAccessSignature", cleanedToken);
        }

        private void RenewToken()
        {
            // The renewal request still carries the header that was just refused. The new header
            // then replaces the old one for all requests made through this Client from then on,
            // including ones running on other threads.
            var securityToken = base.Get<string>("authentication/backend/token/renew");
            SetupAuthorizationToken(securityToken);
        }
    }
}
