/*
 * Carries one message with its id and sender, optionally tied to an EPrescriptionPatient.
 */
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class Notification
    {
        public string Id { get; set; }
        public string Message { get; set; }
        public string Sender { get; set; }
        public EPrescriptionPatient Patient { get; set; }
        public bool IsPatientNotification { get; set; }
    }
}
