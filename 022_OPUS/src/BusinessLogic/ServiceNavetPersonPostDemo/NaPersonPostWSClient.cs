// For NavetWebServiceWrapper: the messages and the WCF client of the Navet person-post demo service whose contract
// (NaPersonPostWS) stands in NaPersonPostWS.cs.
namespace OPUS.BusinessLogic.ServiceNavetPersonPostDemo
{
    using System.ServiceModel;

    [MessageContract(WrapperName="getData", WrapperNamespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/personpost", IsWrapped=true)]
    public partial class getDataRequest
    {
        /// <summary>
        /// Order 0 and 1 send bestallningsId before personId inside the getData wrapper. The empty
        /// Namespace leaves both elements unqualified.
        /// </summary>
        [MessageBodyMember(Namespace="", Order=0)]
        public string bestallningsId;

        [MessageBodyMember(Namespace="", Order=1)]
        public string personId;

        public getDataRequest()
        {
        }

        /// <summary>
        /// The public getData overload uses this constructor, so both values go into the message
        /// exactly as passed.
        /// </summary>
        public getDataRequest(string bestallningsId, string personId)
        {
            this.bestallningsId = bestallningsId;
            this.personId = personId;
        }
    }

    [MessageContract(WrapperName="getDataResponse", WrapperNamespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/personpost", IsWrapped=true)]
    public partial class getDataResponse
    {
        /// <summary>
        /// The reply carries one string, getDataReturn, and the public getData returns only that
        /// string.
        /// </summary>
        [MessageBodyMember(Namespace="", Order=0)]
        public string getDataReturn;
    }

    public partial class NaPersonPostWSClient : ClientBase<NaPersonPostWS>, NaPersonPostWS
    {
        public NaPersonPostWSClient()
        {
        }

        getDataResponse NaPersonPostWS.getData(getDataRequest request)
        {
            return base.Channel.getData(request);
        }

        /// <summary>
        /// The cast reaches the explicit NaPersonPostWS.getData, which calls the channel. That lets
        /// callers pass two strings without touching the message types.
        /// </summary>
        public string getData(string bestallningsId, string personId)
        {
            return ((NaPersonPostWS)this).getData(new getDataRequest(bestallningsId, personId)).getDataReturn;
        }
    }
}
