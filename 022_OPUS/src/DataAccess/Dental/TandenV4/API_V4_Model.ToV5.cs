// Conversions of these TandenV4 messages into the TandenV5 ones.
    using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental.TandenV4
{
    public partial class SubscriptionDentalCareNotificationResponse3Type : AsyncResponseContentType
    {
        /// <summary>
        /// Builds a new TandenV5 notification response from a TandenV4 one and leaves the V4 input
        /// unchanged. Any reference-typed values, such as strings, are assigned rather than
        /// duplicated, so both messages share them. Because the operator is explicit, callers must
        /// write the cast, as the GetMessageResponseType conversion does.
        /// </summary>
        public static explicit operator TandenV5.SubscriptionDentalCareNotificationResponse4Type(SubscriptionDentalCareNotificationResponse3Type msg)
        {
            // The rfrstatus cast converts between the two enums by underlying numeric value, not
            // by member name, so it depends on both enums numbering their members alike. A number
            // with no V5 member passes through as an undefined enum value without throwing.
            // rfrstatusSpecified is carried over with it so that XML serialization still knows
            // whether the status was set.
            var t = new TandenV5.SubscriptionDentalCareNotificationResponse4Type
            {
                requestid = msg.requestid,
                contractid = msg.contractid,
                totalreimbursementamount = msg.totalreimbursementamount,
                rfrid = msg.rfrid,
                rfrstatus = (TandenV5.RfrStatus)msg.rfrstatus,
                rfrstatusSpecified = msg.rfrstatusSpecified,
            };

            // A null commentary array leaves t.commentary unassigned, so an absent list stays
            // absent after conversion. An empty array yields a new empty V5 array.
            if (msg.commentary != null)
            {
                // The target array is sized to the source so index i maps one to one. For example,
                // three V4 comments become three V5 comments in the same order, each a fresh
                // CommentaryType with code, text and id copied.
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class SendAttachmentResponse2Type : AsyncResponseContentType
    {
        /// <summary>
        /// Only requestid is carried over; no other value of the V4 message reaches the result.
        /// </summary>
        public static explicit operator TandenV5.SendAttachmentResponse2Type(SendAttachmentResponse2Type msg)
        {
            var t = new TandenV5.SendAttachmentResponse2Type
            {
                requestid = msg.requestid,
            };

            return t;
        }

    }
    public partial class PreAssessmentSTBResponse3Type : AsyncResponseContentType
    {
        public static explicit operator TandenV5.PreAssessmentSTBResponse3Type(PreAssessmentSTBResponse3Type msg)
        {
            // validfrom and validto travel with their Specified flags. A date the V4 message left
            // unset therefore stays marked unset in V5 instead of being read as a default value.
            // pastbstatus is cast by numeric value into PASTBStatusType.
            var t = new TandenV5.PreAssessmentSTBResponse3Type
            {
                requestid = msg.requestid,
                pastbid = msg.pastbid,
                pastbstatus = (TandenV5.PASTBStatusType)msg.pastbstatus,
                validfrom = msg.validfrom,
                validfromSpecified = msg.validfromSpecified,
                validto = msg.validto,
                validtoSpecified = msg.validtoSpecified,
            };

            // Commentary is converted by the same element-by-element copy used for the
            // notification response.
            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class PreAssessmentClaimResponse4Type : AsyncResponseContentType
    {
        /// <summary>
        /// Copies the claim identifiers, status and obsoleteclaimid. It then converts the per-item
        /// results and the commentary into new V5 arrays. The V3 operator below performs the same
        /// steps for its own types.
        /// </summary>
        public static explicit operator TandenV5.PreAssessmentClaimResponse4Type(PreAssessmentClaimResponse4Type msg)
        {
            var t = new TandenV5.PreAssessmentClaimResponse4Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                obsoleteclaimid = msg.obsoleteclaimid,
            };

            // A null itemresult becomes null; otherwise a new array of equal length is allocated
            // before the loop fills it.
            t.itemresult = msg.itemresult == null ? null : new TandenV5.PAClaimItemResultType[msg.itemresult.Length];
            // Testing msg.itemresult for null inside the loop condition makes the loop run zero
            // times when the source is null, so t.itemresult[i] is never indexed while it is null.
            // With two items, the loop runs for i = 0 and i = 1.
            for (var i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                // Diagnosis, treatment, tooth and position values are copied as they are. Only
                // status goes through an enum cast, by numeric value, into PAClaimItemStatusType.
                t.itemresult[i] = new TandenV5.PAClaimItemResultType
                {
                    status = (TandenV5.PAClaimItemStatusType)msg.itemresult[i].status,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    diagnosis = msg.itemresult[i].diagnosis,
                    treatment = msg.itemresult[i].treatment,
                    tooth = msg.itemresult[i].tooth,
                    position = msg.itemresult[i].position,
                    itemid = msg.itemresult[i].itemid,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class PreAssessmentClaimResponse3Type : AsyncResponseContentType
    {
        /// <summary>
        /// Applies the same mapping as the V4 pre-assessment claim operator to the V3 type. Both
        /// produce V5 PAClaimItemResultType entries, so any change to the item mapping has to be
        /// made in both operators to keep them alike.
        /// </summary>
        public static explicit operator TandenV5.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponse3Type msg)
        {
            var t = new TandenV5.PreAssessmentClaimResponse3Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                obsoleteclaimid = msg.obsoleteclaimid,
            };

            // Null stays null, and a non-null array is reallocated at the same length, using the
            // same null-guarded loop as above.
            t.itemresult = msg.itemresult == null ? null : new TandenV5.PAClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.PAClaimItemResultType
                {
                    status = (TandenV5.PAClaimItemStatusType)msg.itemresult[i].status,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    diagnosis = msg.itemresult[i].diagnosis,
                    treatment = msg.itemresult[i].treatment,
                    tooth = msg.itemresult[i].tooth,
                    position = msg.itemresult[i].position,
                    itemid = msg.itemresult[i].itemid,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class SubmitClaimResponse4Type : AsyncResponseContentType
    {
        /// <summary>
        /// Converts a submitted-claim response in three steps: the header fields, then the item
        /// results reduced to itemid, reimbursementcomment and status, then the commentary.
        /// </summary>
        public static explicit operator TandenV5.SubmitClaimResponse4Type(SubmitClaimResponse4Type msg)
        {
            // claimamountSpecified is read from the V4 property named claimamountFieldSpecified.
            // The flag marks whether claimamount holds a real value, so dropping it would change
            // whether the amount is serialized.
            var t = new TandenV5.SubmitClaimResponse4Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountFieldSpecified,
            };

            // Item results go into ClaimItemResultType, with status cast by numeric value into
            // ClaimItemStatusType. A null source array gives a null target, and an empty one gives
            // an empty target.
            t.itemresult = msg.itemresult == null ? null : new TandenV5.ClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (TandenV5.ClaimItemStatusType)msg.itemresult[i].status,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class SubmitClaimResponse3Type : AsyncResponseContentType
    {
        /// <summary>
        /// Mirrors the V4 submitted-claim operator for the V3 type, producing the V5
        /// SubmitClaimResponse3Type with the same field mapping, including the
        /// claimamountFieldSpecified flag.
        /// </summary>
        public static explicit operator TandenV5.SubmitClaimResponse3Type(SubmitClaimResponse3Type msg)
        {
            var t = new TandenV5.SubmitClaimResponse3Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountFieldSpecified,
            };

            t.itemresult = msg.itemresult == null ? null : new TandenV5.ClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (TandenV5.ClaimItemStatusType)msg.itemresult[i].status,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }

    }
    public partial class ClaimResponseType : AsyncResponseContentType
    {
        /// <summary>
        /// Copies claimamount, claimid and requestid, then rebuilds the failedreimbursement list as
        /// new ReimbursementType entries that hold itemid and reimbursementcomment.
        /// </summary>
        public static explicit operator TandenV5.ClaimResponseType(ClaimResponseType msg)
        {
            var t = new TandenV5.ClaimResponseType
            {
                claimamount = msg.claimamount,
                claimid = msg.claimid,
                requestid = msg.requestid,
            };

            // A null failedreimbursement stays unassigned on the V5 message. A non-null one is
            // copied entry by entry in the same order, so an empty array stays empty.
            if (msg.failedreimbursement != null)
            {
                t.failedreimbursement = new TandenV5.ReimbursementType[msg.failedreimbursement.Length];
                for (var i = 0; i < msg.failedreimbursement.Length; i++)
                {
                    t.failedreimbursement[i] = new TandenV5.ReimbursementType
                    {
                        itemid = msg.failedreimbursement[i].itemid,
                        reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment,
                    };
                }
            }

            return t;
        }

    }
    public partial class TestRoundTripResponseType : AsyncResponseContentType
    {
        /// <summary>
        /// As with the attachment response, only requestid is copied into the new V5 message.
        /// </summary>
        public static explicit operator TandenV5.TestRoundTripResponseType(TestRoundTripResponseType msg)
        {
            var t = new TandenV5.TestRoundTripResponseType
            {
                requestid = msg.requestid,
            };

            return t;
        }

    }
}
