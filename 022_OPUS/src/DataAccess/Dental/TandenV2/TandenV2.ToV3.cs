// Conversions of stored TandenV2 GetMessage responses into the TandenV3 ones. For their callers
// (TandenFacade.V3.PreAssessmentAndPaymentResponses.cs and TandenFacade.V3.ClaimResponses.cs read the FK messages saved as TandenV2 objects as
// TandenV3.GetMessageResponseType), in the way TandenV3's response.cs converts its messages into TandenV4: the message's own fields are copied
// and its item goes through the item's conversion; an item with no TandenV3 counterpart is left out.
namespace OPUS.DataAccess.Dental.TandenV2 {
    using tanden_v3 = OPUS.DataAccess.Dental.TandenV3;

    public partial class GetMessageResponseType {

        /// <summary>
        /// Copies organizationnumber and requestid, then picks the item's conversion by comparing
        /// the item's exact runtime type against each branch in turn. Because the test is GetType()
        /// == typeof(...), an instance of a subclass of a listed type matches no branch, and
        /// rmsg.Item stays null. A null msg throws NullReferenceException at the first field read.
        /// </summary>
        public static explicit operator tanden_v3.GetMessageResponseType(GetMessageResponseType msg)
        {
            tanden_v3.GetMessageResponseType rmsg = new tanden_v3.GetMessageResponseType();

            rmsg.organizationnumber = msg.organizationnumber;
            rmsg.requestid = msg.requestid;

            // With no item, the result carries only organizationnumber and requestid.
            if (msg.Item == null)
            {
                return rmsg;
            }
            // Each branch casts twice: the inner cast narrows Item from AsyncResponseContentType
            // to the matched type, and the outer cast runs that type's explicit operator into the
            // TandenV3 type. The Item attributes also list PaymentSpecificationResponseType and
            // PreAssessmentClaimResponseType, and neither has a branch here.
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
                rmsg.Item = (tanden_v3.PaymentSpecificationResponse2Type)((PaymentSpecificationResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ClaimResponseType))
            {
                rmsg.Item = (tanden_v3.ClaimResponseType)((ClaimResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse2Type))
            {
                rmsg.Item = (tanden_v3.SubmitClaimResponse2Type)((SubmitClaimResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse2Type))
            {
                // This is the only branch whose TandenV3 target name differs from its source name:
                // a PreAssessmentClaimResponse2Type becomes a PreAssessmentClaimResponse3Type.
                rmsg.Item = (tanden_v3.PreAssessmentClaimResponse3Type)((PreAssessmentClaimResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
            {
                rmsg.Item = (tanden_v3.SubscriptionDentalCareNotificationResponseType)((SubscriptionDentalCareNotificationResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponseType))
            {
                rmsg.Item = (tanden_v3.ReverseClaimResponseType)((ReverseClaimResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                rmsg.Item = (tanden_v3.ErrorMessageType)((ErrorMessageType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                rmsg.Item = (tanden_v3.TestRoundTripResponseType)((TestRoundTripResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(QueueEmptyResponseType))
            {
                rmsg.Item = (tanden_v3.QueueEmptyResponseType)((QueueEmptyResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
                rmsg.Item = (tanden_v3.SendAttachmentResponse2Type)((SendAttachmentResponse2Type)msg.Item);
            }

            // The result is reached after one matched branch or after none matched; in the second
            // case Item is left null.
            return rmsg;
        }
    }

    public partial class ClaimResponseType {

        /// <summary>
        /// claimamount, claimid and requestid are strings, so the result holds the same string
        /// references rather than parsed values.
        /// </summary>
        public static explicit operator tanden_v3.ClaimResponseType(ClaimResponseType msg)
        {
            tanden_v3.ClaimResponseType ret = new tanden_v3.ClaimResponseType()
            {
                claimamount = msg.claimamount,
                claimid = msg.claimid,
                requestid = msg.requestid,
            };
            // A null failedreimbursement stays null in the result, and an empty array yields an
            // empty array. For example, two source entries produce a two-element TandenV3 array,
            // with each element's itemid and reimbursementcomment copied.
            if (msg.failedreimbursement != null)
            {
                ret.failedreimbursement = new tanden_v3.ReimbursementType[msg.failedreimbursement.Length];
                // A null element inside the source array throws at the first member read, because
                // each element is read without a check.
                for (int i = 0; i < msg.failedreimbursement.Length; i++)
                    ret.failedreimbursement[i] = new tanden_v3.ReimbursementType()
                    {
                        itemid = msg.failedreimbursement[i].itemid,
                        reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment,
                    };
            }
            return ret;
        }
    }

    public partial class ErrorMessageType {

        /// <summary>
        /// Follows the same pattern as the claim conversion: requestid is copied, a null error
        /// array stays null, and each ErrorType is rebuilt with its errorcode, errortext and
        /// errordetails.
        /// </summary>
        public static explicit operator tanden_v3.ErrorMessageType(ErrorMessageType msg)
        {
            tanden_v3.ErrorMessageType ret = new tanden_v3.ErrorMessageType();
            ret.requestid = msg.requestid;
            if (msg.error != null)
            {
                ret.error = new tanden_v3.ErrorType[msg.error.Length];
                // The copy keeps the source order and length, so error[i] in the result
                // corresponds to error[i] in the source.
                for (int i = 0; i < msg.error.Length; i++)
                    ret.error[i] = new tanden_v3.ErrorType()
                    {
                        errorcode = msg.error[i].errorcode,
                        errortext = msg.error[i].errortext,
                        errordetails = msg.error[i].errordetails,
                    };
            }
            return ret;
        }
    }

    public partial class TestRoundTripResponseType {

        /// <summary>
        /// The source type declares no fields of its own, so requestid is the only value carried
        /// across.
        /// </summary>
        public static explicit operator tanden_v3.TestRoundTripResponseType(TestRoundTripResponseType msg)
        {
            return new tanden_v3.TestRoundTripResponseType() { requestid = msg.requestid };
        }
    }

    public partial class QueueEmptyResponseType {

        /// <summary>
        /// Like the round-trip response, only requestid is copied into a new TandenV3 object.
        /// </summary>
        public static explicit operator tanden_v3.QueueEmptyResponseType(QueueEmptyResponseType msg)
        {
            return new tanden_v3.QueueEmptyResponseType() { requestid = msg.requestid };
        }
    }

    public partial class SendAttachmentResponse2Type {

        /// <summary>
        /// Only requestid is copied, in the same way as the other field-less responses above.
        /// </summary>
        public static explicit operator tanden_v3.SendAttachmentResponse2Type(SendAttachmentResponse2Type msg)
        {
            return new tanden_v3.SendAttachmentResponse2Type() { requestid = msg.requestid };
        }
    }
}
