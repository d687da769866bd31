/*
 * Holds the token endpoint's JSON reply, filled by Newtonsoft by matching field names in
 * BaseHandler.Request.
 */
using System;

namespace Rallavik.PersonService.Commands
{
    public class PSAuthorize
    {
        public string Access_token;
        public string Token_type;
        public string Expires_in;
        public string Scope;
        public DateTime ExpiryTime;
        public string DPopNonce;
    }
}
