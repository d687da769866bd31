// ReSharper disable CheckNamespace

namespace Rallavik.Online.Infrastructure.Azure.ACS.Authentication
{
    /// <summary>
    /// Parameter names and media types for the OAuth2 token request; ACSAuthenticator uses Scope,
    /// GrantType, Assertion and UrlEncoded.
    /// </summary>
    public static class OAuth2Constants
    {
        public const string AccessToken = "access_token";
        public const string Assertion = "assertion";
        public const string GrantType = "grant_type";
        public const string BearerAuthenticationType = "Bearer";
        public const string Scope = "scope";

        /// <summary>
        /// Values for the Content-Type header; the form-encoded one labels the token request body.
        /// </summary>
        public static class ContentTypes
        {
            public const string Json = "application/json";
            public const string UrlEncoded = "application/x-www-form-urlencoded";
        }
    }
}
