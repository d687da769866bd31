/*
 * Plain field holder for access token strings, an expiry DateTime and a DPoP nonce; it has no
 * methods.
 */
using System;
namespace Rallavik.Privilix.Commands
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
