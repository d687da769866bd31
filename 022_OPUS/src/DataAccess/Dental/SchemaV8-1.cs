using System.CodeDom.Compiler;
using System.Diagnostics;
using System.ComponentModel;
using System.Xml.Serialization;
using System;
namespace OPUS.DataAccess.Dental.TandenV1
{
    [XmlIncludeAttribute(typeof(ErrorResponseType))]
    [XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [XmlIncludeAttribute(typeof(ValidateClaimResponseType))]
    [XmlIncludeAttribute(typeof(CheckPatientResponseType))]
    [XmlIncludeAttribute(typeof(ReceiptType))]
    [XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [DesignerCategoryAttribute("code")]
    [DebuggerStepThroughAttribute()]
    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [SerializableAttribute()]
    public abstract partial class ResponseType : TandenMessageType
    {
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageResponseType : ResponseType
    {

        private AsyncResponseContentType itemField;

        [XmlElementAttribute("ClaimResponse", typeof(ClaimResponseType))]
        [XmlElementAttribute("ErrorMessage", typeof(ErrorMessageType))]
        [XmlElementAttribute("PaymentSpecificationResponse", typeof(PaymentSpecificationResponseType))]
        [XmlElementAttribute("PreAssessmentClaimResponse", typeof(PreAssessmentClaimResponseType))]
        [XmlElementAttribute("QueueEmptyResponse", typeof(QueueEmptyResponseType))]
        [XmlElementAttribute("SubscriptionDentalCareNotificationResponse", typeof(SubscriptionDentalCareNotificationResponseType))]
        [XmlElementAttribute("TestRoundTripResponse", typeof(TestRoundTripResponseType))]
        public AsyncResponseContentType Item
        {
            get
            {
                return this.itemField;
            }
            set
            {
                this.itemField = value;
            }
        }

        public static explicit operator TandenV2.GetMessageResponseType(GetMessageResponseType msg)
        {
            TandenV2.GetMessageResponseType r = new TandenV2.GetMessageResponseType();
            r.organizationnumber = msg.organizationnumber;
            r.requestid = msg.requestid;
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponseType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.PaymentSpecificationResponse;
                r.Item = (TandenV2.PaymentSpecificationResponseType)(PaymentSpecificationResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ClaimResponseType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.ClaimResponse;
                r.Item = (TandenV2.ClaimResponseType)(ClaimResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.SubscriptionDentalCareNotificationResponse;
                r.Item = (TandenV2.SubscriptionDentalCareNotificationResponseType)(SubscriptionDentalCareNotificationResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.TestRoundTripResponse;
                r.Item = (TandenV2.TestRoundTripResponseType)(TestRoundTripResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponseType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.PreAssessmentClaimResponse;
                r.Item = (TandenV2.PreAssessmentClaimResponseType)(PreAssessmentClaimResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                r.ItemElementName = TandenV2.ItemChoiceType6.ErrorMessage;
                r.Item = (TandenV2.ErrorMessageType)(ErrorMessageType)(object)msg.Item;
            }
            return r;
        }

        public static explicit operator TandenV3.GetMessageResponseType(GetMessageResponseType msg)
        {
            TandenV3.GetMessageResponseType r = new TandenV3.GetMessageResponseType();
            r.organizationnumber = msg.organizationnumber;
            r.requestid = msg.requestid;
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponseType))
            {
                r.Item = (TandenV3.PaymentSpecificationResponse2Type)(PaymentSpecificationResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ClaimResponseType))
            {
                r.Item = (TandenV3.ClaimResponseType)(ClaimResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
            {
                r.Item = (TandenV3.SubscriptionDentalCareNotificationResponseType)(SubscriptionDentalCareNotificationResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                r.Item = (TandenV3.TestRoundTripResponseType)(TestRoundTripResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponseType))
            {
                r.Item = (TandenV3.PreAssessmentClaimResponse3Type)(PreAssessmentClaimResponseType)(object)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                r.Item = (TandenV3.ErrorMessageType)(ErrorMessageType)(object)msg.Item;
            }
            return r;
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponseType : ResponseType
    {

        private bool preassessmentflagField;

        private string claimamountField;

        private ReimbursementType[] failedreimbursementField;

        [XmlElementAttribute("pre-assessment-flag")]
        public bool preassessmentflag
        {
            get
            {
                return this.preassessmentflagField;
            }
            set
            {
                this.preassessmentflagField = value;
            }
        }

        [XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
        public string claimamount
        {
            get
            {
                return this.claimamountField;
            }
            set
            {
                this.claimamountField = value;
            }
        }

        [XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement
        {
            get
            {
                return this.failedreimbursementField;
            }
            set
            {
                this.failedreimbursementField = value;
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationType : RequestType
    {

        private string socialsecuritynumberField;

        private string clinicidField;

        private object itemField;

        [XmlElementAttribute("social-security-number")]
        public string socialsecuritynumber
        {
            get
            {
                return this.socialsecuritynumberField;
            }
            set
            {
                this.socialsecuritynumberField = value;
            }
        }

        [XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid
        {
            get
            {
                return this.clinicidField;
            }
            set
            {
                this.clinicidField = value;
            }
        }

        [XmlElementAttribute("contract-payment", typeof(SubscriptionPaymentType))]
        [XmlElementAttribute("new-contract", typeof(SubscriptionDefinitionType))]
        public object Item
        {
            get
            {
                return this.itemField;
            }
            set
            {
                this.itemField = value;
            }
        }
    }
}
