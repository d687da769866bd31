/*
 * Builds IntelliCount services; every overload ignores the service type, and because the web
 * client is static and shared, the URL takes effect only when no instance existed before.
 */
namespace OPUS.DataAccess.Main.ExternalService
{
    public class IntelliCountExternalServiceFactory : ExternalServiceFactory
    {
        public override ExternalService GetExternalService()
        {
            return new IntelliCountExternalService("");
        }

        public override ExternalService GetExternalService(string url)
        {
            return new IntelliCountExternalService(url);
        }


        public override ExternalService GetExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, string url)
        {

            return new IntelliCountExternalService(url);
        }
    }
}
