/*
 * Builds a handler from a user agent, an actor number and an RSA private key, and nests a request
 * type with an empty constructor whose JSON body is always null.
 */
namespace Rallavik.SFM.Commands
{
    public class SFMHandler : BaseHandler<SFMHandler.Request>
    {
        public SFMHandler(string userAgent, int xPractitionerPseudo, string rsaPrivateKey)
        {
            UserAgent = userAgent;
            XPractitionerPseudo = xPractitionerPseudo;
            RsaPrivateKey = rsaPrivateKey;
        }

        public class Request : JsonFunctions
        {
            public Request()
            {

            }
            public object GetJsonBody()
            {
                return null;
            }
        }

    }
}
