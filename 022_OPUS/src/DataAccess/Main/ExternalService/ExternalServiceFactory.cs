/*
 * Abstract factory that returns an ExternalService, with overloads taking no argument, a URL, or a
 * service type id plus a URL.
 */
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.DataAccess.Main.ExternalService
{
    public abstract class ExternalServiceFactory
    {

        public abstract ExternalService GetExternalService();
        public abstract ExternalService GetExternalService(string url);
        public abstract ExternalService GetExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType, string url);
    }

   
}
