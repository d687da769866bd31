// Conversions of these TandenV4 messages into the TandenV5 ones.
    using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental.TandenV4
{
    public partial class GetMessageResponseType : ResponseType
    {
        /// <summary>
        /// Converts the V4 GetMessage envelope to V5. It copies organizationnumber and requestid,
        /// then converts the payload in Item to its V5 counterpart through the explicit operators
        /// of each payload type.
        /// </summary>
        public static explicit operator OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType(GetMessageResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType newMsg
                 = new OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType();

            newMsg.organizationnumber = msg.organizationnumber;
            newMsg.requestid = msg.requestid;

            // Item must be non-null, because GetType on a null reference throws
            // NullReferenceException. Matching uses the exact runtime type, so a subclass of a
            // listed type matches no branch. When no branch matches, newMsg.Item is left
            // unassigned and the envelope is returned with just the header fields copied.
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
                // The inner cast turns the object-typed Item into the V4 type so the compiler can
                // pick the user-defined explicit operator. Casting Item straight to the V5 type
                // would be a plain reference cast and throw InvalidCastException at run time.
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.PaymentSpecificationResponse2Type)(PaymentSpecificationResponse2Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(ClaimResponseType))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.ClaimResponseType)(ClaimResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.SubmitClaimResponse3Type)(SubmitClaimResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse4Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.SubmitClaimResponse4Type)(SubmitClaimResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse3Type))
            {
                // Both the V3 and the V4 subscription notification responses become the V5
                // SubscriptionDentalCareNotificationResponse4Type, so the V5 envelope carries only
                // that one notification shape.
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type)(SubscriptionDentalCareNotificationResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type)(SubscriptionDentalCareNotificationResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.TestRoundTripResponseType)(TestRoundTripResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse3Type)(PreAssessmentClaimResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse4Type)(PreAssessmentClaimResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentSTBResponse3Type)(PreAssessmentSTBResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.SendAttachmentResponse2Type)(SendAttachmentResponse2Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                // Error replies go through the same two-step cast, so a V4 error still reaches V5
                // callers as an error item in Item.
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.ErrorMessageType)(ErrorMessageType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponseType))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.ReverseClaimResponseType)(ReverseClaimResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponse2Type))
            {
                newMsg.Item = (OPUS.DataAccess.Dental.TandenV5.ReverseClaimResponse2Type)(ReverseClaimResponse2Type)msg.Item;
            }

            return newMsg;
        }

    }
}
