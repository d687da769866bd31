// FK "Tanden" schema classes of the first schema (TandenMessageTypes.cs, SchemaV8-1.cs, namespace TandenV1 as its
// siblings' are) that stand in no file of it: the schema's XmlInclude/XmlElement lists and the conversions into
// TandenV2/TandenV3 (plain XmlSerializer classes with the members those read).
namespace OPUS.DataAccess.Dental.TandenV1 {

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestRoundTripRequestType : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageRequestType : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimType : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimRequestType : ClaimType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientRequestType : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorResponseType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponseType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReceiptType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class RegisterPatientResponseType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestConnectivityResponseType : ReceiptType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class QueueEmptyResponseType : AsyncResponseContentType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestRoundTripResponseType : AsyncResponseContentType {

        // the message holds only its request id (as the TandenV3 conversion into TandenV4)
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.TestRoundTripResponseType(TestRoundTripResponseType source) {
            // An explicit conversion, so callers must write the cast, for example
            // (TandenV2.TestRoundTripResponseType)answer. It builds a new object and copies
            // requestid alone, leaving every other member of the target at its default. A null
            // source throws a NullReferenceException when requestid is read.
            OPUS.DataAccess.Dental.TandenV2.TestRoundTripResponseType converted = new OPUS.DataAccess.Dental.TandenV2.TestRoundTripResponseType();
            converted.requestid = source.requestid;
            return converted;
        }

        /// <summary>
        /// The same one-field copy into the TandenV3 type. The two conversions are independent, so
        /// a member added to either target stays unset until it is copied here.
        /// </summary>
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.TestRoundTripResponseType(TestRoundTripResponseType source) {
            OPUS.DataAccess.Dental.TandenV3.TestRoundTripResponseType converted = new OPUS.DataAccess.Dental.TandenV3.TestRoundTripResponseType();
            converted.requestid = source.requestid;
            return converted;
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReimbursementType {

        private string itemidField;

        private string reimbursementcommentField;

        /// <summary>
        /// Serialized as an item-id attribute typed positiveInteger, the same name and type as
        /// TreatmentCombinationType.itemid; it is kept as a string, so no numeric range is enforced
        /// here.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }

        /// <summary>
        /// Written as a reimbursement-comment element; a null comment writes no element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("reimbursement-comment")]
        public string reimbursementcomment {
            get {
                return this.reimbursementcommentField;
            }
            set {
                this.reimbursementcommentField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponseTypeReimbursedclaim {

        private string claimidField;

        private string claimamountField;

        /// <summary>
        /// claim-id is a positiveInteger held as a string, the same element name that ClaimType
        /// uses.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }

        /// <summary>
        /// claim-amount is a nonNegativeInteger held in a string, so "0" is valid for the schema
        /// while "-5" is not. Code that sums amounts must parse them first; large values cannot
        /// overflow while they stay strings.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
        public string claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
    }
}
