/*
 * Plain data classes that RestSharp maps to and from XML through the element names in their
 * attributes. An Entry holds a PrimaryDataView and a list of EntryContentSection, and each section
 * holds a title and a list of contents. EntryQuery pairs a service event oid with a DataView to
 * ask for entries, and DataReleaseNotification2 carries a reason and a list of entry oids. The
 * parameterless constructors serve classes that are read from replies, and the other constructors
 * build outgoing objects. Enum arguments are stored as lower-cased names, so status and phase
 * travel as plain strings.
 */
using System.Collections.Generic;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
    /// <summary>
    /// One archive entry of a service event: its view, status and sections.
    /// </summary>
    [SerializeAs(Name = "entry")]
    [DeserializeAs(Name = "entry")]
    public class Entry
    {
        /// <summary>
        /// RestSharp's XmlDeserializer creates the object through this parameterless constructor
        /// and then sets the properties from the reply, so it must stay.
        /// </summary>
        public Entry()
        {
        }

        public Entry(EntryStatus status, PrimaryDataView dataView, List<EntryContentSection> sections)
        {
            // Status is kept as the lower-cased enum name, so a member named Final would be sent
            // as "final". Renaming an EntryStatus member therefore changes the value sent.
            Status = status.ToString().ToLower();
            DataView = dataView;
            Sections = sections;
        }

        [SerializeAs(Name = "oid")]
        [DeserializeAs(Name = "oid")]
        public string Oid { get; set; }

        [SerializeAs(Name = "service_event_oid")]
        [DeserializeAs(Name = "service_event_oid")]
        public string ServiceEventOid { get; set; }

        [SerializeAs(Name = "status")]
        [DeserializeAs(Name = "status")]
        public string Status { get; set; }

        /// <summary>
        /// The property is typed PrimaryDataView, so this view is written under primary_data_view
        /// with its code, name and version.
        /// </summary>
        [SerializeAs(Name = "primary_data_view")]
        [DeserializeAs(Name = "primary_data_view")]
        public PrimaryDataView DataView { get; set; }

        [SerializeAs(Name = "sections")]
        [DeserializeAs(Name = "sections")]
        public List<EntryContentSection> Sections { get; set; }
    }

    /// <summary>
    /// A section of an entry: its process phase, title and contents.
    /// </summary>
    [SerializeAs(Name = "section")]
    [DeserializeAs(Name = "section")]
    public class EntryContentSection
    {
        public EntryContentSection()
        {
        }

        public EntryContentSection(HealthcareProcessPhase phase, EntrySectionTitle title, List<EntrySectionContent> contents)
        {
            // Phase follows the same rule as Entry.Status: the HealthcareProcessPhase member name
            // is lower-cased, and renaming a member changes the value sent.
            Phase = phase.ToString().ToLower();
            Title = title;
            Contents = contents;
        }

        [SerializeAs(Name = "phase")]
        [DeserializeAs(Name = "phase")]
        public string Phase { get; set; }

        [SerializeAs(Name = "title")]
        [DeserializeAs(Name = "title")]
        public EntrySectionTitle Title { get; set; }

        [SerializeAs(Name = "contents")]
        [DeserializeAs(Name = "contents")]
        public List<EntrySectionContent> Contents { get; set; }
    }

    /// <summary>
    /// A data view by code and name (for example 98 YLE, 58 SUU, 360 HAM).
    /// </summary>
    [SerializeAs(Name = "data_view")]
    [DeserializeAs(Name = "data_view")]
    public class DataView
    {
        public DataView()
        {
        }

        /// <summary>
        /// All three values are stored exactly as given, with no checks, so a null argument stays
        /// null.
        /// </summary>
        public DataView(string code, string name, string version)
        {
            Code = code;
            Name = name;
            Version = version;
        }

        [SerializeAs(Name = "code")]
        [DeserializeAs(Name = "code")]
        public string Code { get; set; }

        [SerializeAs(Name = "name")]
        [DeserializeAs(Name = "name")]
        public string Name { get; set; }

        [SerializeAs(Name = "version")]
        [DeserializeAs(Name = "version")]
        public string Version { get; set; }
    }

    /// <summary>
    /// The data view an entry is filed under.
    /// </summary>
    [SerializeAs(Name = "primary_data_view")]
    [DeserializeAs(Name = "primary_data_view")]
    public class PrimaryDataView : DataView
    {
        /// <summary>
        /// PrimaryDataView adds no members. It differs from DataView only in the element name its
        /// attributes give.
        /// </summary>
        public PrimaryDataView()
        {
        }

        public PrimaryDataView(string code, string name, string version) : base(code, name, version)
        {
        }
    }

    /// <summary>
    /// Asks for the entries of one service event in one data view.
    /// </summary>
    [SerializeAs(Name = "query")]
    public class EntryQuery
    {
        /// <summary>
        /// EntryQuery has serialize attributes only and no parameterless constructor, so it can
        /// only be built for sending and not read back.
        /// </summary>
        public EntryQuery(string serviceEventOid, DataView dataView)
        {
            ServiceEventOid = serviceEventOid;
            DataView = dataView;
        }

        [SerializeAs(Name = "service_event_oid")]
        public string ServiceEventOid { get; set; }

        [SerializeAs(Name = "data_view")]
        public DataView DataView { get; set; }
    }

    /// <summary>
    /// A release notification for archive entries, sent by SendDataReleaseNotification.
    /// </summary>
    [SerializeAs(Name = "notification2")]
    public class DataReleaseNotification2
    {
        [SerializeAs(Name = "reason")]
        public string Reason { get; set; }

        /// <summary>
        /// The class has no constructor that sets values, so callers must set Reason and EntryOids
        /// after creating it. The list is written under the entry_oid name.
        /// </summary>
        [SerializeAs(Name = "entry_oid")]
        public List<string> EntryOids { get; set; }
    }
}
