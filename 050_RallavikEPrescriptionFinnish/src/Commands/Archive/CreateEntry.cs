/*
 * Defines the create-entry request and reply for the /Archive/CreateEntry path, plus the content
 * types an archive entry can carry. These cover diagnoses, episodes, imaging requests and results,
 * coded values, treatments with their operating persons, and plain text. A Request wraps the
 * caller's Entry in RequestData under create_entry, next to the session and context ids. The
 * reply's create_entry element is read back into ResponseData as an Entry. Most content classes
 * carry both serialize and deserialize names, so the same type is written into requests and filled
 * from replies. Constructors that take enums store them as lower-cased names, and they store dates
 * as year-month-day text.
 */
namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    using System.Collections.Generic;
    using RestSharp.Deserializers;
    using RestSharp.Serializers;
    using Rallavik.EPrescription.Finnish.Commands.ServiceEvents;

    /// <summary>
    /// Handles CreateEntry request from Archive.
    /// </summary>
    public class CreateEntry : BaseHandler<CreateEntry.Request, CreateEntry.Response>
    {
        /// <summary>
        /// Only the endpoint path is passed to the base class; the Request and Response generic
        /// arguments select the message shapes.
        /// </summary>
        public CreateEntry()
            : base("/Archive/CreateEntry")
        {
        }

        #region Response Classes

        [DeserializeAs(Name = "response")]
        public class Response
        {
            #region create_entry
            /// <summary>
            /// The Entry read back from the reply uses the same type that the request sends, so any
            /// field set on the way out can be compared with what returns.
            /// </summary>
            [DeserializeAs(Name = "create_entry")]
            public CreateEntry.ResponseData CreateEntry { get; set; }
            #endregion create_entry
        }

        #endregion Response Classes

        #region Request Classes

        [SerializeAs(Name = "request")]
        public class Request
        {
            /// <summary>
            /// The session and context ids are stored unchanged. The entry is wrapped in
            /// RequestData so that it is written inside a create_entry element under the request.
            /// </summary>
            public Request(string sessionId, string contextId, Entry entry)
            {
                this.SessionId = sessionId;
                this.ContextId = contextId;
                this.CreateEntry = new CreateEntry.RequestData(entry);
            }

            #region session_id

            [SerializeAs(Name = "session_id")]
            public string SessionId { get; set; }

            #endregion session_id

            #region context_id

            [SerializeAs(Name = "context_id")]
            public string ContextId { get; set; }

            #endregion context_id

            #region CreateEntry

            [SerializeAs(Name = "create_entry")]
            public CreateEntry.RequestData CreateEntry { get; set; }

            #endregion CreateEntry
        }

        #endregion Request Classes

        #region CreateEntry
        /// <summary>
        /// RequestData and ResponseData share the create_entry name, one used only for writing and
        /// the other only for reading, so on both sides the entry sits one level below
        /// create_entry.
        /// </summary>
        [SerializeAs(Name = "create_entry")]
        public class RequestData
        {
            public RequestData(Entry entry)
            {
                this.Entry = entry;
            }

            #region entry
            [SerializeAs(Name = "entry")]
            public Entry Entry { get; set; }
            #endregion
        }

        [DeserializeAs(Name = "create_entry")]
        public class ResponseData
        {
            #region entry
            [DeserializeAs(Name = "entry")]
            public Entry Entry { get; set; }
            #endregion entry
        }
        #endregion CreateEntry
    }

    /// <summary>
    /// A diagnosis as used in archive entries, readable and writable under the diagnosis2 name. The
    /// four-argument constructor fills only code, primarity, permanence and start time. Every other
    /// field stays null unless it is set afterwards or filled by deserialization.
    /// </summary>
    [SerializeAs(Name = "diagnosis2")]
    [DeserializeAs(Name = "diagnosis2")]
    public class SCDiagnosis2
    {
        /// <summary>
        /// An explicit parameterless constructor is needed because declaring the four-argument one
        /// removes the implicit default, and deserialization creates instances without arguments.
        /// </summary>
        public SCDiagnosis2()
        {
        }

        public SCDiagnosis2(SCNamedCode code, DiagnosisPrimarity primarity, Permanence permanence, System.DateTime startTime)
        {
            this.Code = code;
            // Enums become lower-cased member names, so the text follows the spelling of the
            // DiagnosisPrimarity and Permanence members exactly.
            this.Primarity = primarity.ToString().ToLower();
            this.Permanence = permanence.ToString().ToLower();
            // Only the date part is kept, formatted as a four-digit year, two-digit month and
            // two-digit day joined by hyphens; the time of day is dropped.
            this.StartTime = startTime.ToString("yyyy-MM-dd");
        }

        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public SCNamedCode Code { get; set; }
        #endregion

        #region name
        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }
        #endregion

        #region primarity
        [SerializeAs(Name = "primarity")]
        [DeserializeAs(Name = "primarity")]
        public string Primarity { get; set; }
        #endregion

        #region external_reason_code
        [SerializeAs(Name = "external_reason_code")]
        [DeserializeAs(Name = "external_reason_code")]
        public SCNamedCode ExternalReasonCode { get; set; }
        #endregion

        #region injury_type_code
        [SerializeAs(Name = "injury_type_code")]
        [DeserializeAs(Name = "injury_type_code")]
        public SCNamedCode InjuryTypeCode { get; set; }
        #endregion

        #region injury_excercise_type
        [SerializeAs(Name = "injury_excercise_type")]
        [DeserializeAs(Name = "injury_excercise_type")]
        public SCNamedCode InjuryExcerciseType { get; set; }
        #endregion

        #region adverse_effect_reason_code
        [SerializeAs(Name = "adverse_effect_reason_code")]
        [DeserializeAs(Name = "adverse_effect_reason_code")]
        public SCNamedCode AdverseEffectReasonCode { get; set; }
        #endregion

        #region icd10_relation_code
        [SerializeAs(Name = "icd10_relation_code")]
        [DeserializeAs(Name = "icd10_relation_code")]
        public SCNamedCode Icd10RelationCode { get; set; }
        #endregion

        #region certainty
        /// <summary>
        /// Certainty, source and the is_author_not_doctor flag are plain strings that are sent as
        /// given, with no conversion or checking in this code.
        /// </summary>
        [SerializeAs(Name = "certainty")]
        [DeserializeAs(Name = "certainty")]
        public string Certainty { get; set; }
        #endregion

        #region permanence
        [SerializeAs(Name = "permanence")]
        [DeserializeAs(Name = "permanence")]
        public string Permanence { get; set; }
        #endregion

        #region episodes
        /// <summary>
        /// Episodes stays null after either constructor, so a list must be assigned before episodes
        /// can be added.
        /// </summary>
        [SerializeAs(Name = "episodes")]
        [DeserializeAs(Name = "episodes")]
        public List<SCDiagnosisEpisode> Episodes { get; set; }
        #endregion

        #region source
        [SerializeAs(Name = "source")]
        [DeserializeAs(Name = "source")]
        public string Source { get; set; }
        #endregion

        #region start_time
        /// <summary>
        /// StartTime and EndTime are strings, so values read back are not parsed into dates. Only
        /// the constructor formats StartTime; nothing here fills EndTime.
        /// </summary>
        [SerializeAs(Name = "start_time")]
        [DeserializeAs(Name = "start_time")]
        public string StartTime { get; set; }
        #endregion

        #region end_time
        [SerializeAs(Name = "end_time")]
        [DeserializeAs(Name = "end_time")]
        public string EndTime { get; set; }
        #endregion

        #region is_author_not_doctor
        [SerializeAs(Name = "is_author_not_doctor")]
        [DeserializeAs(Name = "is_author_not_doctor")]
        public string IsAuthorNotDoctor { get; set; }
        #endregion

        #region author
        [SerializeAs(Name = "author")]
        [DeserializeAs(Name = "author")]
        public ContentAuthor Author { get; set; }
        #endregion

        #region author_organization
        [SerializeAs(Name = "author_organization")]
        [DeserializeAs(Name = "author_organization")]
        public ContentProducerOrganization AuthorOrganization { get; set; }
        #endregion

        #region conclusion_author
        /// <summary>
        /// The conclusion fields mirror the author fields for whoever concluded the diagnosis,
        /// along with the reason and description text.
        /// </summary>
        [SerializeAs(Name = "conclusion_author")]
        [DeserializeAs(Name = "conclusion_author")]
        public ContentAuthor ConclusionAuthor { get; set; }
        #endregion

        #region conclusion_author_organization
        [SerializeAs(Name = "conclusion_author_organization")]
        [DeserializeAs(Name = "conclusion_author_organization")]
        public ContentProducerOrganization ConclusionAuthorOrganization { get; set; }
        #endregion

        #region conclusion_reason
        [SerializeAs(Name = "conclusion_reason")]
        [DeserializeAs(Name = "conclusion_reason")]
        public string ConclusionReason { get; set; }
        #endregion

        #region conclusion_description
        [SerializeAs(Name = "conclusion_description")]
        [DeserializeAs(Name = "conclusion_description")]
        public string ConclusionDescription { get; set; }
        #endregion
    }

    /// <summary>
    /// An episode linked to a diagnosis, identified by oid and carrying a name; it has no
    /// constructor logic, so both fields start null.
    /// </summary>
    [SerializeAs(Name = "episode")]
    [DeserializeAs(Name = "episode")]
    public class SCDiagnosisEpisode
    {
        #region oid
        [SerializeAs(Name = "oid")]
        [DeserializeAs(Name = "oid")]
        public string Oid { get; set; }
        #endregion

        #region name
        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }
        #endregion

        public SCDiagnosisEpisode()
        {
        }
    }

    /// <summary>
    /// An imaging operation holding one coded value. SCImagingRequest holds a list of these, while
    /// SCImagingResult holds a single one.
    /// </summary>
    [SerializeAs(Name = "operation")]
    [DeserializeAs(Name = "operation")]
    public class SCImagingOperation
    {
        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public SCNamedCode Code { get; set; }
        #endregion

        public SCImagingOperation()
        {
        }
    }

    /// <summary>
    /// The description and operations both start null; the operations list must be created by the
    /// caller or filled by deserialization.
    /// </summary>
    [SerializeAs(Name = "imaging_request")]
    [DeserializeAs(Name = "imaging_request")]
    public class SCImagingRequest
    {
        #region description
        [SerializeAs(Name = "description")]
        [DeserializeAs(Name = "description")]
        public string Description { get; set; }
        #endregion

        #region operations
        [SerializeAs(Name = "operations")]
        [DeserializeAs(Name = "operations")]
        public List<SCImagingOperation> Operations { get; set; }
        #endregion

        public SCImagingRequest()
        {
        }
    }

    [SerializeAs(Name = "imaging_result")]
    [DeserializeAs(Name = "imaging_result")]
    public class SCImagingResult
    {
        #region description
        [SerializeAs(Name = "description")]
        [DeserializeAs(Name = "description")]
        public string Description { get; set; }
        #endregion

        #region operation
        [SerializeAs(Name = "operation")]
        [DeserializeAs(Name = "operation")]
        public SCImagingOperation Operation { get; set; }
        #endregion

        #region study_time
        /// <summary>
        /// Study time and study uid are kept as text, with no format enforced here.
        /// </summary>
        [SerializeAs(Name = "study_time")]
        [DeserializeAs(Name = "study_time")]
        public string StudyTime { get; set; }
        #endregion

        #region study_uid
        [SerializeAs(Name = "study_uid")]
        [DeserializeAs(Name = "study_uid")]
        public string StudyUid { get; set; }
        #endregion

        #region performer
        [SerializeAs(Name = "performer")]
        [DeserializeAs(Name = "performer")]
        public ContentAuthor Performer { get; set; }
        #endregion

        #region performer_organization
        [SerializeAs(Name = "performer_organization")]
        [DeserializeAs(Name = "performer_organization")]
        public ContentProducerOrganization PerformerOrganization { get; set; }
        #endregion

        #region radiation
        /// <summary>
        /// The radiation amount and unit are separate strings, along with the id and name of the
        /// measurement method, and all are passed through as given.
        /// </summary>
        [SerializeAs(Name = "radiation")]
        [DeserializeAs(Name = "radiation")]
        public string Radiation { get; set; }
        #endregion

        #region radiation_unit
        [SerializeAs(Name = "radiation_unit")]
        [DeserializeAs(Name = "radiation_unit")]
        public string RadiationUnit { get; set; }
        #endregion

        #region radiation_measurement_method_id
        [SerializeAs(Name = "radiation_measurement_method_id")]
        [DeserializeAs(Name = "radiation_measurement_method_id")]
        public string RadiationMeasurementMethodId { get; set; }
        #endregion

        #region radiation_measurement_method_name
        [SerializeAs(Name = "radiation_measurement_method_name")]
        [DeserializeAs(Name = "radiation_measurement_method_name")]
        public string RadiationMeasurementMethodName { get; set; }
        #endregion

        public SCImagingResult()
        {
        }
    }

    /// <summary>
    /// A coded value made of type, code and name. Unlike most content types here, it has no
    /// class-level element name; wherever it appears in this code, it is held by a property whose
    /// own attribute names it, such as code or external_reason_code.
    /// </summary>
    public class SCNamedCode
    {
        public SCNamedCode()
        {
        }

        /// <summary>
        /// Type becomes the lower-cased CodedSystemType member name. Name is left null, so this
        /// constructor sets only type and code.
        /// </summary>
        public SCNamedCode(CodedSystemType type, string code)
        {
            this.Type = type.ToString().ToLower();
            this.Code = code;
        }

        #region type
        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }
        #endregion

        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public string Code { get; set; }
        #endregion

        #region name
        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }
        #endregion
    }

    /// <summary>
    /// Has the same three text fields as SCNamedCode but is its own type with its own element name;
    /// SCTreatment holds a list of them under additional_codes.
    /// </summary>
    [SerializeAs(Name = "additional_code")]
    [DeserializeAs(Name = "additional_code")]
    public class AdditionalCode
    {
        #region type
        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }
        #endregion

        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public string Code { get; set; }
        #endregion

        #region name
        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }
        #endregion

        public AdditionalCode()
        {
        }
    }

    /// <summary>
    /// Another type, code and name triple, held singly by SCTreatment under complication_code.
    /// </summary>
    [SerializeAs(Name = "complication_code")]
    [DeserializeAs(Name = "complication_code")]
    public class ComplicationCode
    {
        #region type
        [SerializeAs(Name = "type")]
        [DeserializeAs(Name = "type")]
        public string Type { get; set; }
        #endregion

        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public string Code { get; set; }
        #endregion

        #region name
        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }
        #endregion

        public ComplicationCode()
        {
        }
    }

    /// <summary>
    /// Free text content, wrapped so that the text sits in a simple_text element under text.
    /// </summary>
    [SerializeAs(Name = "text")]
    [DeserializeAs(Name = "text")]
    public class SCTextContent
    {
        public SCTextContent()
        {
        }

        public SCTextContent(string simpleText)
        {
            this.SimpleText = simpleText;
        }

        #region simple_text
        [SerializeAs(Name = "simple_text")]
        [DeserializeAs(Name = "simple_text")]
        public string SimpleText { get; set; }
        #endregion
    }

    /// <summary>
    /// A treatment in an entry. The constructor sets code, primarity, state, time and one operating
    /// person. Operation name, additional codes, complication code and action report stay null
    /// unless they are set later.
    /// </summary>
    [SerializeAs(Name = "treatment")]
    [DeserializeAs(Name = "treatment")]
    public class SCTreatment
    {
        public SCTreatment()
        {
        }

        public SCTreatment(
            SCNamedCode code,
            DiagnosisPrimarity primarity,
            ArchiveTreatmentState state,
            SCTreatmentOperatingPerson operatingPerson,
            string complicationDescription = "")
        {
            this.Code = code;
            this.Primarity = primarity.ToString().ToLower();
            this.State = state.ToString().ToLower();
            // The time is not a parameter: it is the local current date at construction, formatted
            // year-month-day. A treatment built for an earlier procedure therefore carries the
            // construction date unless Time is overwritten.
            this.Time = System.DateTime.Now.ToString("yyyy-MM-dd");

            // Null, empty or whitespace-only text leaves ComplicationDescription null instead of
            // storing blank text. The default argument is empty, so omitting it has the same
            // effect.
            if (!string.IsNullOrWhiteSpace(complicationDescription))
            {
                this.ComplicationDescription = complicationDescription;
            }

            // The list always starts with exactly the one person given, even if that person is
            // null; further persons are added to OperatingPersons afterwards.
            this.OperatingPersons = new List<SCTreatmentOperatingPerson>();
            this.OperatingPersons.Add(operatingPerson);
        }

        #region operation_name
        [SerializeAs(Name = "operation_name")]
        [DeserializeAs(Name = "operation_name")]
        public string OperationName { get; set; }
        #endregion

        #region code
        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public SCNamedCode Code { get; set; }
        #endregion

        #region primarity
        [SerializeAs(Name = "primarity")]
        [DeserializeAs(Name = "primarity")]
        public string Primarity { get; set; }
        #endregion

        #region additional_codes
        [SerializeAs(Name = "additional_codes")]
        [DeserializeAs(Name = "additional_codes")]
        public List<AdditionalCode> AdditionalCodes { get; set; }
        #endregion

        #region operating_persons
        [SerializeAs(Name = "operating_persons")]
        [DeserializeAs(Name = "operating_persons")]
        public List<SCTreatmentOperatingPerson> OperatingPersons { get; set; }
        #endregion

        #region time
        [SerializeAs(Name = "time")]
        [DeserializeAs(Name = "time")]
        public string Time { get; set; }
        #endregion

        #region state
        [SerializeAs(Name = "state")]
        [DeserializeAs(Name = "state")]
        public string State { get; set; }
        #endregion

        #region complication_description
        [SerializeAs(Name = "complication_description")]
        [DeserializeAs(Name = "complication_description")]
        public string ComplicationDescription { get; set; }
        #endregion

        #region complication_code
        [SerializeAs(Name = "complication_code")]
        [DeserializeAs(Name = "complication_code")]
        public ComplicationCode ComplicationCode { get; set; }
        #endregion

        #region action_report
        [SerializeAs(Name = "action_report")]
        [DeserializeAs(Name = "action_report")]
        public string ActionReport { get; set; }
        #endregion
    }

    /// <summary>
    /// One person taking part in a treatment, with their author data, organization and a free-text
    /// role.
    /// </summary>
    [SerializeAs(Name = "operating_person")]
    [DeserializeAs(Name = "operating_person")]
    public class SCTreatmentOperatingPerson
    {
        #region author
        [SerializeAs(Name = "author")]
        [DeserializeAs(Name = "author")]
        public ContentAuthor Author { get; set; }
        #endregion

        #region organization
        [SerializeAs(Name = "organization")]
        [DeserializeAs(Name = "organization")]
        public ContentProducerOrganization Organization { get; set; }
        #endregion

        #region role
        [SerializeAs(Name = "role")]
        [DeserializeAs(Name = "role")]
        public string Role { get; set; }
        #endregion

        public SCTreatmentOperatingPerson()
        {
        }
    }

    /// <summary>
    /// Has no fields, so only the unknown_content element name is carried.
    /// </summary>
    [SerializeAs(Name = "unknown_content")]
    [DeserializeAs(Name = "unknown_content")]
    public class SCUnknownContent
    {
        public SCUnknownContent()
        {
        }
    }
}
