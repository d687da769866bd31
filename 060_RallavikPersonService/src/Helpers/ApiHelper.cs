/*
 * Maps an access level to the URL path segment for that level, and works out the level from the
 * scope claim of a bearer token.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Linq;

namespace Rallavik.PersonService.Helpers
{
    public static class ApiHelper
    {

        public static string GetApiSubdirectory(ApiAccessType apiAccessType)
        {
            // Any value other than FullAccess, including None, yields the restricted path.
            return apiAccessType == ApiAccessType.FullAccess ?
                "/api/v3/full-access/" : "/api/v3/restricted-access/";
        }

        public static ApiAccessType GetAccessTypeFromScope(string scope)
        {
            // Lower-casing makes the match case-insensitive. Full access is tested first, so a
            // scope that lists both levels grants FullAccess.
            scope = scope.ToLower();
            if (scope.Contains("privilix:hgd-persontjenesten-api/full-access"))
            {
                return ApiAccessType.FullAccess;
            }
            else if (scope.Contains("privilix:hgd-persontjenesten-api/restricted-access"))
            {
                return ApiAccessType.RestrictedAccess;
            }
            return ApiAccessType.None;
        }

        

        public static ApiAccessType GetAccessTypeFromToken(string token)
        {
            var json = TokenHelper.DecodeJwtPayloadAsJObject(token);

            // A payload with no scope claim maps to None rather than throwing.
            if (json != null && json.ContainsKey("scope"))
            {
                return GetAccessTypeFromScope(json["scope"].ToString());
            }

            return ApiAccessType.None;
        }


    }
}
