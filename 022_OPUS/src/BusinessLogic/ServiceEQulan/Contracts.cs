// The SOAP (rpc/encoded) messages, types and client of the eQulan service (eQulanOpusPortType) that
// eQulanOpusPortType.cs names and that stand in no other file: for 007's Journal eQulan menu (Login, SSOUrl,
// DeviationUrl, DeviationData), with only the members it reads.
namespace OPUS.BusinessLogic.ServiceEQulan
{
    using System.ServiceModel;
    using System.Xml.Serialization;

    /// <summary>The address the service opens for a session.</summary>
    [SoapType(Namespace = "equlan.se")]
    public class eQulanOpus_Url
    {
        /// <summary>
        /// None of the client methods look at success. The whole object reaches the caller, who has
        /// to choose between url and error_message.
        /// </summary>
        public bool success { get; set; }

        public string url { get; set; }

        public string error_message { get; set; }
    }

    /// <summary>The incident (deviation) registered in the service; id is its case number.</summary>
    [SoapType(Namespace = "equlan.se")]
    public class eQulanOpus_Deviation
    {
        /// <summary>
        /// id is an int, so when the element is absent XmlSerializer leaves it at 0.
        /// </summary>
        public int id { get; set; }
    }

    /// <summary>
    /// The wrapper element is Login in the equlan.se namespace. The empty body Namespace makes
    /// username and personalIdentityNumber unqualified, and Order 0 and 1 send them in that
    /// sequence.
    /// </summary>
    [MessageContract(WrapperName = "Login", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class LoginRequest
    {
        [MessageBodyMember(Namespace = "", Order = 0)]
        public string username;

        [MessageBodyMember(Namespace = "", Order = 1)]
        public string personalIdentityNumber;
    }

    [MessageContract(WrapperName = "LoginResponse", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class LoginResponse
    {
        /// <summary>
        /// The @ lets the C# keyword be used as the field name, so the body element read from the
        /// response is named return.
        /// </summary>
        [MessageBodyMember(Namespace = "", Order = 0)]
        public string @return;
    }

    /// <summary>
    /// SSOUrl, DeviationUrl and DeviationData each carry only a sessionId. This client neither gets
    /// nor stores one, so the caller passes it on every call.
    /// </summary>
    [MessageContract(WrapperName = "SSOUrl", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class SSOUrlRequest
    {
        [MessageBodyMember(Namespace = "", Order = 0)]
        public string sessionId;
    }

    [MessageContract(WrapperName = "SSOUrlResponse", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class SSOUrlResponse
    {
        /// <summary>
        /// The same eQulanOpus_Url type answers both SSOUrl and DeviationUrl.
        /// </summary>
        [MessageBodyMember(Namespace = "", Order = 0)]
        public eQulanOpus_Url @return;
    }

    [MessageContract(WrapperName = "DeviationUrl", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class DeviationUrlRequest
    {
        [MessageBodyMember(Namespace = "", Order = 0)]
        public string sessionId;
    }

    [MessageContract(WrapperName = "DeviationUrlResponse", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class DeviationUrlResponse
    {
        [MessageBodyMember(Namespace = "", Order = 0)]
        public eQulanOpus_Url @return;
    }

    [MessageContract(WrapperName = "DeviationData", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class DeviationDataRequest
    {
        [MessageBodyMember(Namespace = "", Order = 0)]
        public string sessionId;
    }

    [MessageContract(WrapperName = "DeviationDataResponse", WrapperNamespace = "equlan.se", IsWrapped = true)]
    public class DeviationDataResponse
    {
        /// <summary>
        /// DeviationData answers with an eQulanOpus_Deviation rather than a url.
        /// </summary>
        [MessageBodyMember(Namespace = "", Order = 0)]
        public eQulanOpus_Deviation @return;
    }

    /// <summary>
    /// The WCF client of eQulanOpusPortType. The parameterless constructor takes the endpoint named
    /// "ServiceEQulan.eQulanOpusPortType" from the program's configuration.
    /// </summary>
    public partial class eQulanOpusPortTypeClient : ClientBase<eQulanOpusPortType>, eQulanOpusPortType
    {
        public eQulanOpusPortTypeClient()
        {
        }

        /// <summary>
        /// This constructor uses the given binding and address and reads nothing from
        /// configuration.
        /// </summary>
        public eQulanOpusPortTypeClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        /// <summary>
        /// The message-contract form is an explicit interface implementation, so it stays off the
        /// public surface. The public overload below builds the request and unwraps the reply.
        /// </summary>
        LoginResponse eQulanOpusPortType.Login(LoginRequest request)
        {
            return Channel.Login(request);
        }

        public string Login(string username, string personalIdentityNumber)
        {
            LoginRequest request = new LoginRequest();
            request.username = username;
            request.personalIdentityNumber = personalIdentityNumber;
            // The cast is needed because an explicitly implemented member can only be called
            // through the interface type. Only the return string of the response is passed on.
            return ((eQulanOpusPortType)this).Login(request).@return;
        }

        SSOUrlResponse eQulanOpusPortType.SSOUrl(SSOUrlRequest request)
        {
            return Channel.SSOUrl(request);
        }

        public eQulanOpus_Url SSOUrl(string sessionId)
        {
            SSOUrlRequest request = new SSOUrlRequest();
            request.sessionId = sessionId;
            // It follows the same pattern as Login: build the request message, call through the
            // interface, return the @return field. DeviationUrl and DeviationData repeat it.
            return ((eQulanOpusPortType)this).SSOUrl(request).@return;
        }

        DeviationUrlResponse eQulanOpusPortType.DeviationUrl(DeviationUrlRequest request)
        {
            return Channel.DeviationUrl(request);
        }

        public eQulanOpus_Url DeviationUrl(string sessionId)
        {
            DeviationUrlRequest request = new DeviationUrlRequest();
            request.sessionId = sessionId;
            return ((eQulanOpusPortType)this).DeviationUrl(request).@return;
        }

        DeviationDataResponse eQulanOpusPortType.DeviationData(DeviationDataRequest request)
        {
            return Channel.DeviationData(request);
        }

        public eQulanOpus_Deviation DeviationData(string sessionId)
        {
            DeviationDataRequest request = new DeviationDataRequest();
            request.sessionId = sessionId;
            return ((eQulanOpusPortType)this).DeviationData(request).@return;
        }
    }
}
