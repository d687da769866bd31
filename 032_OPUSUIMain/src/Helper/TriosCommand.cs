/*
 * Nested classes that describe a patient request, a client id and request type wrapping a patient.
 * The SerializeAs attributes give the element names RestSharp's serializer uses, so renaming a
 * property leaves the serialized names unchanged.
 */
using RestSharp.Serializers;

namespace OPUS.UI.Main.Helper
{
    public class TriosCommand
    {
        [SerializeAsAttribute(Name = "ProcessPatientRequest")]
        public class ProcessPatientRequest
        {
            public ProcessPatientRequest(string firstName, string lastName, string birthDate, string patientId, int displayedPatientId, string clientId, string requestType)
            {
                ClientId = clientId;
                // Patient's constructor takes patientId before birthDate, the reverse of this
                // constructor's order.
                Patient = new Patient(firstName, lastName, patientId, birthDate, displayedPatientId);
                RequestType = requestType;
            }

            [SerializeAsAttribute(Name = "ClientId")]
            public string ClientId { get; set; }
            [SerializeAsAttribute(Name = "Patient")]
            public Patient Patient { get; set; }
            [SerializeAsAttribute(Name = "RequestType")]
            public string RequestType { get; set; }
        }


        [SerializeAsAttribute(Name = "Patient")]
        public class Patient
        {
            public Patient(string firstName, string lastName, string patientId, string birthDate, int displayedPatientId)
            {
                DateOfBirth = birthDate;
                FirstName = firstName;
                LastName = lastName;
                PatientId = patientId;
                // The displayed patient id is stored as the integer SSN element, while PatientId
                // is kept as a string.
                SSN = displayedPatientId;
            }

            [SerializeAsAttribute(Name = "DateOfBirth")]
            public string DateOfBirth { get; set; }
            [SerializeAsAttribute(Name = "FirstName")]
            public string FirstName { get; set; }
            [SerializeAsAttribute(Name = "LastName")]
            public string LastName { get; set; }
            [SerializeAsAttribute(Name = "PatientId")]
            public string PatientId { get; set; }
            [SerializeAsAttribute(Name = "SSN")]
            public int SSN { get; set; }
        }
    }
}
