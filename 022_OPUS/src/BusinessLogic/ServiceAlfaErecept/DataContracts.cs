// The data contracts and the WCF client of the Alfa e-recept service whose contract (IServiceAlfaErecept) stands in
// Reference.cs; the members are those the program reads and writes. The endpoint comes from the program's config (or
// the address passed in).
namespace OPUS.BusinessLogic.ServiceAlfaErecept
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using System.Xml.Linq;

    [DataContract(Name = "Ticket", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class Ticket
    {
        /// <summary>
        /// Ticket is the first argument of every client call below except GetValidationErrors. When
        /// Sender or SubSender is left null, DataContractSerializer still writes the element,
        /// marked nil, because EmitDefaultValue is on by default.
        /// </summary>
        [DataMember] public string Sender { get; set; }
        [DataMember] public string SubSender { get; set; }
    }

    [DataContract(Name = "HealthCareAgent", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class HealthCareAgent
    {
        /// <summary>
        /// PersonalNumber is the only member sent for the agent. The same object type goes to the
        /// login call, the query by agent and both add calls.
        /// </summary>
        [DataMember] public string PersonalNumber { get; set; }
    }

    [DataContract(Name = "Patient", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class Patient
    {
        /// <summary>
        /// These members have no Order, so DataContractSerializer writes them in alphabetical order
        /// of their names (City, FamilyName, FirstGivenName, IdScheme, PNR, PostalCode, Sex,
        /// StreetName), not in the order they are declared here.
        /// </summary>
        [DataMember] public string PNR { get; set; }
        [DataMember] public IdScheme IdScheme { get; set; }
        [DataMember] public string FirstGivenName { get; set; }
        [DataMember] public string FamilyName { get; set; }
        [DataMember] public string StreetName { get; set; }
        [DataMember] public string City { get; set; }
        [DataMember] public string PostalCode { get; set; }
        [DataMember] public string Sex { get; set; }
    }

    [DataContract(Name = "PrescriptionSet", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class PrescriptionSet
    {
        /// <summary>
        /// The prescription body is an XElement. It travels as whatever XML the caller builds, and
        /// this type adds no structure or checks of its own.
        /// </summary>
        [DataMember] public XElement Prescription { get; set; }
    }

    [DataContract(Name = "PrescriptionItem", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class PrescriptionItem
    {
        [DataMember] public string ProductId { get; set; }
        [DataMember] public IdType IdType { get; set; }
        [DataMember] public string UnstructuredDosageAdmin { get; set; }
        [DataMember] public CareCoverageType CareCoverageType { get; set; }
        /// <summary>
        /// DispensingRepeatNumber and TimeValue are ints and the substitution flags are bools, so
        /// an unset value goes out as 0 or false rather than being left out. NumberOfPackages is a
        /// string, so it can be null and is sent as nil.
        /// </summary>
        [DataMember] public int DispensingRepeatNumber { get; set; }
        [DataMember] public string NumberOfPackages { get; set; }
        [DataMember] public bool SubstitutionTypeEby { get; set; }
        [DataMember] public bool SubstitutionTypePro { get; set; }
        [DataMember] public TimeUnit TimeUnit { get; set; }
        [DataMember] public int TimeValue { get; set; }
    }

    [DataContract(Name = "ValidationError", Namespace = "http://schemas.datacontract.org/2004/07/eRecept.Data.Webservices.DataContracts")]
    public partial class ValidationError
    {
    }

    public partial class ServiceAlfaEreceptClient : System.ServiceModel.ClientBase<IServiceAlfaErecept>, IServiceAlfaErecept
    {
        /// <summary>
        /// The parameterless ClientBase constructor takes its endpoint for IServiceAlfaErecept from
        /// the configuration. It throws InvalidOperationException when the configuration has no
        /// endpoint for the contract, or more than one.
        /// </summary>
        public ServiceAlfaEreceptClient()
        {
        }

        /// <summary>
        /// Each method passes its arguments to base.Channel unchanged and returns what comes back.
        /// historydays and the other arguments are not checked here, and faults or transport errors
        /// come out as exceptions from the channel call.
        /// </summary>
        public List<PrescriptionSet> GetPrescriptions(Ticket ticket, int historydays)
        {
            return base.Channel.GetPrescriptions(ticket, historydays);
        }

        public List<PrescriptionSet> GetPrescriptionsByHealthCareAgent(Ticket ticket, HealthCareAgent healthCareAgent, int historydays)
        {
            return base.Channel.GetPrescriptionsByHealthCareAgent(ticket, healthCareAgent, historydays);
        }

        public PrescriptionSet GetPrescriptionBySessionGuid(Ticket ticket, Guid sessionGuid)
        {
            return base.Channel.GetPrescriptionBySessionGuid(ticket, sessionGuid);
        }

        /// <summary>
        /// The string the service returns is handed to the caller as is. This client does not keep
        /// it for later calls.
        /// </summary>
        public string LoginHealthCareAgent(Ticket ticket, HealthCareAgent healthCareAgent)
        {
            return base.Channel.LoginHealthCareAgent(ticket, healthCareAgent);
        }

        public string AddPatient(Ticket ticket, HealthCareAgent healthCareAgent, Patient patient)
        {
            return base.Channel.AddPatient(ticket, healthCareAgent, patient);
        }

        public string AddPatientAndPrescriptionSet(Ticket ticket, HealthCareAgent healthCareAgent, Patient patient, PrescriptionSet prescriptionSet)
        {
            return base.Channel.AddPatientAndPrescriptionSet(ticket, healthCareAgent, patient, prescriptionSet);
        }

        /// <summary>
        /// This is the only operation that takes no Ticket and no other argument.
        /// </summary>
        public List<ValidationError> GetValidationErrors()
        {
            return base.Channel.GetValidationErrors();
        }
    }
}
