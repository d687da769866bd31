// For NavetWebServiceWrapper: the request and response messages and the WCF client of the Navet person-post service
// whose contract (PersonpostInterface) stands in PersonpostInterface.cs. The endpoint comes from the program's
// config.
namespace OPUS.BusinessLogic.ServiceNavetPersonPostLive
{
    using System.ServiceModel;

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1")]
    public partial class PersonpostRequestTYPE
    {
        /// <summary>
        /// With XmlSerializer, once any element of a class has Order set, every element must have
        /// it. Bestallning is written first and PersonId second.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public BestallningTYPE Bestallning { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string PersonId { get; set; }
    }

    [MessageContract(IsWrapped=false)]
    public partial class getDataRequest
    {
        /// <summary>
        /// IsWrapped=false makes PersonpostRequest the root of the SOAP body, in the V1 namespace,
        /// with no operation wrapper around it.
        /// </summary>
        [MessageBodyMember(Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1", Order=0)]
        public PersonpostRequestTYPE PersonpostRequest;

        public getDataRequest()
        {
        }

        public getDataRequest(PersonpostRequestTYPE personpostRequest)
        {
            this.PersonpostRequest = personpostRequest;
        }
    }

    [MessageContract(IsWrapped=false)]
    public partial class getDataResponse
    {
        /// <summary>
        /// The body element is read as a single string, and the public getData returns it
        /// unchanged.
        /// </summary>
        [MessageBodyMember(Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1", Order=0)]
        public string PersonpostResponse;
    }

    public partial class PersonpostInterfaceClient : ClientBase<PersonpostInterface>, PersonpostInterface
    {
        public PersonpostInterfaceClient()
        {
        }

        getDataResponse PersonpostInterface.getData(getDataRequest request)
        {
            return base.Channel.getData(request);
        }

        /// <summary>
        /// The caller's PersonpostRequestTYPE is wrapped in a getDataRequest and sent through the
        /// explicit interface member, and only PersonpostResponse is returned.
        /// </summary>
        public string getData(PersonpostRequestTYPE personpostRequest)
        {
            getDataResponse response = ((PersonpostInterface)this).getData(new getDataRequest(personpostRequest));
            return response.PersonpostResponse;
        }
    }
}
