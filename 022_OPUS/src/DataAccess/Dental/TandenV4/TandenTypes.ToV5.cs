// Conversions of these TandenV4 messages into the TandenV5 ones.
using V5 = OPUS.DataAccess.Dental.TandenV5;

namespace OPUS.DataAccess.Dental.TandenV4
{
    public partial class ReverseClaimResponse2Type : AsyncResponseContentType
    {
        /// <summary>
        /// Explicit conversion, so callers must write the cast. The enum cast keeps the numeric
        /// value of status, not its name, so V4 and V5 members must line up by position.
        /// </summary>
        public static explicit operator V5.ReverseClaimResponse2Type(ReverseClaimResponse2Type msg) {
            var newV5 = new V5.ReverseClaimResponse2Type {
                requestid = msg.requestid,
                status = (V5.ReverseClaimStatusType) msg.status,
                correctioncaseid = msg.correctioncaseid,
            };
            // A null commentary array leaves the V5 commentary as the initializer left it. An
            // empty array gives an empty V5 array.
            if (msg.commentary != null)
            {
                newV5.commentary = new V5.CommentaryType[msg.commentary.Length];
                    for (int i = 0; i < msg.commentary.Length; i++)
                    {
                        // Each entry becomes a new V5 object, so no commentary instance is shared
                        // between the two messages. A null entry in the source array would throw
                        // here.
                        newV5.commentary[i] = new V5.CommentaryType() {
                            code = msg.commentary[i].code, commentary = msg.commentary[i].commentary, id = msg.commentary[i].id
                        };
                    }
            }
            return newV5;
        }

    }
    public partial class ReverseClaimResponseType : AsyncResponseContentType
    {
        /// <summary>
        /// Same mapping as the Response2 conversion, but without commentary. The status cast again
        /// goes by numeric value.
        /// </summary>
        public static explicit operator V5.ReverseClaimResponseType(ReverseClaimResponseType msg) {
            return new V5.ReverseClaimResponseType {
                requestid = msg.requestid,
                status = (V5.ReverseClaimStatusType) msg.status,
                correctioncaseid = msg.correctioncaseid,
            };
        }

    }
    public partial class ErrorMessageType : AsyncResponseContentType
    {
        public static explicit operator V5.ErrorMessageType(ErrorMessageType msg) {
            var newV5 = new V5.ErrorMessageType {
                requestid = msg.requestid,
            };
            if (msg.error != null)
            {
                V5.ErrorType[] listV5 = new V5.ErrorType[msg.error.Length];
                // The array is attached before it is filled; newV5.error and listV5 are the same
                // array, so the loop below fills both.
                newV5.error = listV5;

                for (int i = 0; i < msg.error.Length; i++)
                {
                    // Entries are copied one to one. Two V4 errors give a V5 array of length 2 in
                    // the same order.
                    newV5.error[i] = new V5.ErrorType() {
                        errorcode = msg.error[i].errorcode, errordetails = msg.error[i].errordetails, errortext = msg.error[i].errortext,
                    };
                }
            }
            return newV5;
        }

    }
    public partial class PaymentSpecificationResponse2Type : AsyncResponseContentType
    {
        public static explicit operator V5.PaymentSpecificationResponse2Type(PaymentSpecificationResponse2Type msg)
        {
            var newV5 = new V5.PaymentSpecificationResponse2Type();
            // A null reimbursedclaim stays null instead of becoming an empty array. The loop
            // condition below then runs zero times.
            V5.PaymentSpecificationResponse2TypeReimbursedclaim[] listV5 =
                msg.reimbursedclaim == null ? null : new V5.PaymentSpecificationResponse2TypeReimbursedclaim[msg.reimbursedclaim.Length];

            newV5.clinicid = msg.clinicid;
            newV5.issuedate = msg.issuedate;
            newV5.paymentid = msg.paymentid;
            newV5.requestid = msg.requestid;
            newV5.totalamount = msg.totalamount;
            newV5.reimbursedclaim = listV5;

            // The null check sits in the loop condition because listV5 may be null. With three
            // claims, three V5 claims are built, each carrying claimamount and claimid.
            for (int i = 0; msg.reimbursedclaim != null && i < msg.reimbursedclaim.Length; i++)
            {
                newV5.reimbursedclaim[i] = new V5.PaymentSpecificationResponse2TypeReimbursedclaim()
                {
                    claimamount = msg.reimbursedclaim[i].claimamount,
                    claimid = msg.reimbursedclaim[i].claimid
                };
            }

            return newV5;
        }

    }
    public partial class SubscriptionDentalCareNotificationResponse4Type : AsyncResponseContentType
    {
        public static explicit operator V5.SubscriptionDentalCareNotificationResponse4Type(
            SubscriptionDentalCareNotificationResponse4Type msg)
        {
            // rfrstatusSpecified is copied along with rfrstatus, so XmlSerializer writes rfrstatus
            // only when the V4 message marked it as present. The cast maps by numeric value.
            var newV5 = new V5.SubscriptionDentalCareNotificationResponse4Type() {
                requestid = msg.requestid,
                contractid = msg.contractid,
                totalreimbursementamount = msg.totalreimbursementamount,
                rfrid = msg.rfrid,
                rfrstatus = (V5.RfrStatus) msg.rfrstatus,
                rfrstatusSpecified = msg.rfrstatusSpecified
            };

            // Commentary is copied exactly as in ReverseClaimResponse2Type: null stays unset, and
            // otherwise each entry is copied into a new V5 object.
            if (msg.commentary != null)
            {
                newV5.commentary = new V5.CommentaryType[msg.commentary.Length];
                    for (int i = 0; i < msg.commentary.Length; i++)
                    {
                        newV5.commentary[i] = new V5.CommentaryType() {
                            code = msg.commentary[i].code, commentary = msg.commentary[i].commentary, id = msg.commentary[i].id
                        };
                    }
            }

            return newV5;
        }

    }
}
