// For OptinController: the data contracts and the client of the Optin account-balancing service (IAccountBalancing),
// whose generated proxy stands in no other file. Only the members the controller uses; the client is a plain WCF
// ClientBase on the binding and address the controller gives it (the address comes from the RegExternalService row).
namespace OPUS.BusinessLogic.OptinWebService {
    using System.Runtime.Serialization;
    using System.ServiceModel;
    using System.ServiceModel.Channels;

    [DataContract(Name = "Credentials")]
    public class Credentials {
        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Password { get; set; }
    }

    [DataContract(Name = "Parameters")]
    public class Parameters {
        [DataMember]
        public Credentials Credentials { get; set; }
    }

    [DataContract(Name = "AccountBalancingResponse")]
    public class AccountBalancingResponse {
        [DataMember]
        public bool Success { get; set; }

        [DataMember]
        public string ErrorId { get; set; }

        [DataMember]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// One OCR payment file per entry, as text.
        /// </summary>
        [DataMember]
        public string[] PaymentRecords { get; set; }
    }

    public class AccountBalancingClient : ClientBase<IAccountBalancing>, IAccountBalancing {
        public AccountBalancingClient(Binding binding, EndpointAddress remoteAddress)
            : base(binding, remoteAddress) {
        }

        public AccountBalancingResponse FetchAccountBalancing(Parameters inputModel) {
            return base.Channel.FetchAccountBalancing(inputModel);
        }
    }
}
