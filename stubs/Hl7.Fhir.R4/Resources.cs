// Replacement for the FHIR R4 resources of Hl7.Fhir.R4 that the callers use (see Model.cs).
using System;
using System.Collections.Generic;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Utility;

namespace Hl7.Fhir.Model
{
    /// <summary>A code element whose value is a FHIR enum.</summary>
    public class Code<T> : PrimitiveType where T : struct, Enum
    {
        public Code() { }
        public Code(T? value) { Value = value; }
        public T? Value { get; set; }
        public override object ObjectValue => Value;
    }

    public class Period : DataType
    {
        /// <summary>
        /// Start and End are DateTimeOffset? in this stub. In the Firely SDK, Period.Start and
        /// Period.End are strings backed by FhirDateTime elements (StartElement, EndElement).
        /// </summary>
        public DateTimeOffset? Start { get; set; }
        public DateTimeOffset? End { get; set; }
    }

    public enum ParticipationStatus
    {
        [EnumLiteral("accepted")] Accepted,
        [EnumLiteral("declined")] Declined,
        [EnumLiteral("tentative")] Tentative,
        [EnumLiteral("needs-action")] NeedsAction
    }

    [FhirType("Appointment")]
    public class Appointment : DomainResource
    {
        public enum AppointmentStatus
        {
            [EnumLiteral("proposed")] Proposed,
            [EnumLiteral("pending")] Pending,
            [EnumLiteral("booked")] Booked,
            [EnumLiteral("arrived")] Arrived,
            [EnumLiteral("fulfilled")] Fulfilled,
            [EnumLiteral("cancelled")] Cancelled,
            [EnumLiteral("noshow")] Noshow,
            [EnumLiteral("entered-in-error")] EnteredInError,
            [EnumLiteral("checked-in")] CheckedIn,
            [EnumLiteral("waitlist")] Waitlist
        }

        public enum ParticipantRequired
        {
            [EnumLiteral("required")] Required,
            [EnumLiteral("optional")] Optional,
            [EnumLiteral("information-only")] InformationOnly
        }

        [FhirType("ParticipantComponent")]
        public class ParticipantComponent : Element
        {
            public List<CodeableConcept> Type { get; set; } = new List<CodeableConcept>();
            public ResourceReference Actor { get; set; }
            /// <summary>
            /// Only the element forms are declared here. The SDK's ParticipantComponent also has
            /// Required and Status, which read and write these elements as nullable enums.
            /// </summary>
            public Code<ParticipantRequired> RequiredElement { get; set; }
            public Code<ParticipationStatus> StatusElement { get; set; }
            public Period Period { get; set; }
        }

        public List<Identifier> Identifier { get; set; } = new List<Identifier>();
        /// <summary>
        /// Appointment has only StatusElement in this stub. The SDK's Appointment also offers
        /// Status, which reads and writes the same element as a nullable AppointmentStatus.
        /// </summary>
        public Code<AppointmentStatus> StatusElement { get; set; }
        public List<CodeableConcept> ServiceCategory { get; set; } = new List<CodeableConcept>();
        public List<CodeableConcept> ServiceType { get; set; } = new List<CodeableConcept>();
        public CodeableConcept AppointmentType { get; set; }
        public string Description { get; set; }
        public List<ResourceReference> SupportingInformation { get; set; } = new List<ResourceReference>();
        public DateTimeOffset? Start { get; set; }
        public DateTimeOffset? End { get; set; }
        public List<ResourceReference> Slot { get; set; } = new List<ResourceReference>();
        public string Comment { get; set; }
        public List<ParticipantComponent> Participant { get; set; } = new List<ParticipantComponent>();
    }

    [FhirType("Practitioner")]
    public class Practitioner : DomainResource
    {
        [FhirType("QualificationComponent")]
        public class QualificationComponent : Element
        {
            public List<Identifier> Identifier { get; set; } = new List<Identifier>();
            public CodeableConcept Code { get; set; }
        }

        public List<Identifier> Identifier { get; set; } = new List<Identifier>();
        public bool? Active { get; set; }
        public List<HumanName> Name { get; set; } = new List<HumanName>();
        public List<QualificationComponent> Qualification { get; set; } = new List<QualificationComponent>();
    }

    [FhirType("Organization")]
    public class Organization : DomainResource
    {
        public List<Identifier> Identifier { get; set; } = new List<Identifier>();
        public List<CodeableConcept> Type { get; set; } = new List<CodeableConcept>();
        public string Name { get; set; }
        public List<Address> Address { get; set; } = new List<Address>();
        public ResourceReference PartOf { get; set; }
    }

    [FhirType("Location")]
    public class Location : DomainResource
    {
        public List<Identifier> Identifier { get; set; } = new List<Identifier>();
        public string Name { get; set; }
        public Address Address { get; set; }
        public ResourceReference ManagingOrganization { get; set; }
    }

    [FhirType("Patient")]
    public class Patient : DomainResource
    {
        public List<Identifier> Identifier { get; set; } = new List<Identifier>();
        /// <summary>
        /// Patient declares only Identifier and Name here, unlike the SDK's Patient, which has
        /// every R4 Patient element. The parser in this stub fills only declared properties, so any
        /// other Patient element in parsed JSON is dropped.
        /// </summary>
        public List<HumanName> Name { get; set; } = new List<HumanName>();
    }

    [FhirType("Bundle")]
    public class Bundle : Resource
    {
        public enum BundleType
        {
            [EnumLiteral("document")] Document,
            [EnumLiteral("message")] Message,
            [EnumLiteral("transaction")] Transaction,
            [EnumLiteral("transaction-response")] TransactionResponse,
            [EnumLiteral("batch")] Batch,
            [EnumLiteral("batch-response")] BatchResponse,
            [EnumLiteral("history")] History,
            [EnumLiteral("searchset")] Searchset,
            [EnumLiteral("collection")] Collection
        }

        [FhirType("EntryComponent")]
        public class EntryComponent : Element
        {
            public string FullUrl { get; set; }
            public Resource Resource { get; set; }
        }

        public BundleType? Type { get; set; }
        public List<EntryComponent> Entry { get; set; } = new List<EntryComponent>();

        /// <summary>Adds the resource as an entry, under the given full URL when there is one.</summary>
        public Bundle AddResourceEntry(Resource resource, string fullUrl)
        {
            Entry.Add(new EntryComponent { Resource = resource, FullUrl = fullUrl });
            return this;
        }
    }

    [FhirType("OperationOutcome")]
    public class OperationOutcome : DomainResource
    {
        public enum IssueSeverity
        {
            [EnumLiteral("fatal")] Fatal,
            [EnumLiteral("error")] Error,
            [EnumLiteral("warning")] Warning,
            [EnumLiteral("information")] Information
        }

        public enum IssueType
        {
            [EnumLiteral("invalid")] Invalid,
            [EnumLiteral("structure")] Structure,
            [EnumLiteral("required")] Required,
            [EnumLiteral("value")] Value,
            [EnumLiteral("invariant")] Invariant,
            [EnumLiteral("security")] Security,
            [EnumLiteral("login")] Login,
            [EnumLiteral("unknown")] Unknown,
            [EnumLiteral("expired")] Expired,
            [EnumLiteral("forbidden")] Forbidden,
            [EnumLiteral("suppressed")] Suppressed,
            [EnumLiteral("processing")] Processing,
            [EnumLiteral("not-supported")] NotSupported,
            [EnumLiteral("duplicate")] Duplicate,
            [EnumLiteral("multiple-matches")] MultipleMatches,
            [EnumLiteral("not-found")] NotFound,
            [EnumLiteral("deleted")] Deleted,
            [EnumLiteral("too-long")] TooLong,
            [EnumLiteral("code-invalid")] CodeInvalid,
            [EnumLiteral("extension")] Extension,
            [EnumLiteral("too-costly")] TooCostly,
            [EnumLiteral("business-rule")] BusinessRule,
            [EnumLiteral("conflict")] Conflict,
            [EnumLiteral("transient")] Transient,
            [EnumLiteral("lock-error")] LockError,
            [EnumLiteral("no-store")] NoStore,
            [EnumLiteral("exception")] Exception,
            [EnumLiteral("timeout")] Timeout,
            [EnumLiteral("incomplete")] Incomplete,
            [EnumLiteral("throttled")] Throttled,
            [EnumLiteral("informational")] Informational
        }

        [FhirType("IssueComponent")]
        public class IssueComponent : Element
        {
            public IssueSeverity? Severity { get; set; }
            public IssueType? Code { get; set; }
            public CodeableConcept Details { get; set; }
            public string Diagnostics { get; set; }
        }

        public List<IssueComponent> Issue { get; set; } = new List<IssueComponent>();
    }
}
