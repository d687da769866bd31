/*
 * Builds Opec services: every overload creates a new OpecExternalService with a 100000 timeout,
 * ignores the service type, and the parameterless overload uses an empty URL.
 */
namespace OPUS.DataAccess.Main.ExternalService
{
    public class OpecExternalServiceFactory : ExternalServiceFactory
    {
        public override ExternalService GetExternalService()
        {
            return new OpecExternalService("", 100000);
        }

        public override ExternalService GetExternalService(string url)
        {
            return new OpecExternalService(url, 100000);
        }

        public override ExternalService GetExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, string url)
        {
            return new OpecExternalService(url, 100000);
        }

    }
}
