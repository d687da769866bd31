using System;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class LANVIVIOExternalServiceFactory : ExternalServiceFactory
    {
        public override ExternalService GetExternalService()
        {
            // Builds the LANVIVIO service with an empty URL; the constructor only rejects null.
            return new LANVIVIOExternalService("");
        }

        public override ExternalService GetExternalService(string url)
        {
            return new LANVIVIOExternalService(url);
        }


        /// <summary>
        /// Picks the class from the type, since LANVIVIO and QuavoRo share this factory. Any other type
        /// throws NotImplementedException.
        /// </summary>
        public override ExternalService GetExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID externalServiceType,string url)
        {
            ExternalService service;
            switch (externalServiceType)
            {
                case ExternalServiceImplemenatation.ExternalServiceTypeID.LANVIVIO:
                    service = new LANVIVIOExternalService(url);
                    break;
                case ExternalServiceImplemenatation.ExternalServiceTypeID.QuavoRo:
                    service = new QuavoRoExternalService(url);
                    break;
                default:
                    throw new NotImplementedException("There is no Extneral Service for this type");
            }
            return service;
        }
    }
}
