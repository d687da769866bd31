// For NavetWebServiceWrapper: the messages and the WCF client of the Navet name-search service whose contract
// (NamnsokningInterface) stands in Reference.cs.
namespace OPUS.BusinessLogic.ServiceNavetNameSearchLive
{
    using System.ServiceModel;

    [MessageContract(IsWrapped=false)]
    public partial class getDataRequest
    {
    }

    [MessageContract(IsWrapped=false)]
    public partial class getDataResponse
    {
    }

    public partial class NamnsokningInterfaceClient : ClientBase<NamnsokningInterface>, NamnsokningInterface
    {
        public NamnsokningInterfaceClient()
        {
        }

        public getDataResponse getData(getDataRequest request)
        {
            return base.Channel.getData(request);
        }
    }
}
