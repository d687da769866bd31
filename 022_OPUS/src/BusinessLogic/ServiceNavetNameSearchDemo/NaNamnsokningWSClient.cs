// For NavetWebServiceWrapper: the messages and the WCF client of the Navet name-search demo service whose contract
// (NaNamnsokningWS) stands in NaNamnsokningWS.cs.
namespace OPUS.BusinessLogic.ServiceNavetNameSearchDemo
{
    using System.ServiceModel;

    [MessageContract(WrapperName="getData", WrapperNamespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/namnsokning", IsWrapped=true)]
    public partial class getDataRequest
    {
    }

    [MessageContract(WrapperName="getDataResponse", WrapperNamespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/namnsokning", IsWrapped=true)]
    public partial class getDataResponse
    {
    }

    public partial class NaNamnsokningWSClient : ClientBase<NaNamnsokningWS>, NaNamnsokningWS
    {
        public NaNamnsokningWSClient()
        {
        }

        public getDataResponse getData(getDataRequest request)
        {
            return base.Channel.getData(request);
        }
    }
}
