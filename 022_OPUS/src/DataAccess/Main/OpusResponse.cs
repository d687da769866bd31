// For ExternalServiceFetcher, OpecExternalService: the Opec service's answer to a sent file.
namespace OPUS.DataAccess.Main
{
    public class OpusResponse
    {
        public string info;
    }
}
