// Stands in for the generated client and data contracts of the Optin account-balancing web service (only its
// IAccountBalancing contract is in the first commit); written from OptinController, with only the members it uses.
namespace OPUS.BusinessLogic.OptinWebService {
    using System.Runtime.Serialization;
    using System.ServiceModel;
    using System.ServiceModel.Channels;

    [DataContract]
    public class Credentials {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Password { get; set; }
    }

    [DataContract]
    public class Parameters {
        [DataMember]
        public Credentials Credentials { get; set; }
    }

    [DataContract]
    public class AccountBalancingResponse {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public int ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }

        [DataMember]
        public string[] PaymentRecords { get; set; }
    }

    public class AccountBalancingClient : ClientBase<IAccountBalancing>, IAccountBalancing {
        public AccountBalancingClient(Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress) {
        }

        public AccountBalancingResponse FetchAccountBalancing(Parameters inputModel) {
            return base.Channel.FetchAccountBalancing(inputModel);
        }
    }
}
