// Used by frmPrintRecallCard: the outcome of one delivery of a
// recall (card, e-mail or SMS) for one booking, in the namespace the form names: the booking, the way it went out, the
// message the form also writes to the booking's notification row, and whether it went out.
using OPUS.Main;

namespace OPUS.BusinessLogic.MainEntities.Print
{
    public enum DeliveryStatus
    {
        NoError,
        Error,
        // A notice that had gone out before (frmPrintRecallCard records it with its AlreadySent message).
        Already
    }

    public class DeliveryError
    {
        public DeliveryError(int bookingId, DeliveryMessageType messageType, string message, DeliveryStatus deliveryStatus)
        {
            BookingId = bookingId;
            MessageType = messageType;
            ErrorMessage = message;
            DeliveryStatus = deliveryStatus;
        }

        public int BookingId { get; private set; }
        public DeliveryMessageType MessageType { get; private set; }
        public string ErrorMessage { get; private set; }
        public DeliveryStatus DeliveryStatus { get; private set; }
    }
}
