/*
 * Defines the data-transfer types of the online booking model: SMS settings, e-mail texts per
 * booking event, media settings, information about a Rallavik database, account activation and the
 * booking itself. Most are data contracts with an explicit member order. Members without
 * DataMember, such as the culture fields or a booking's Clinic and Clinician, stay out of that
 * serialized form. Booking derives its online identifier and treatment name lazily and caches them
 * in private fields.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Utils.Framework;
using Rallavik.Online.OnlineBooking.Enums;
using Resource = Rallavik.i18n.Resource;

namespace Rallavik.Online.OnlineBooking.Model
{
    #region DataSMS
    /// <summary>
    /// Plain holder with no serialization attributes; SendHoursBeforeAppmt is a decimal, so
    /// fractional hours can be stored.
    /// </summary>
    public class DataSMS
    {
        public decimal SendHoursBeforeAppmt { get; set; }
        public SMS_Type SMSType { get; set; }
        public int SMSText_ID { get; set; }
        public SMS_RequireReply SMSRequiresReply { get; set; }
        public string SMSSender { get; set; }
        public string SMSText { get; set; }
        public int SMSUser_ID { get; set; }

    }
    #endregion
    #region EmailText
    [DataContract]
    public class EmailText
    {
        [DataMember]
        public string Subject { get; set; }

        [DataMember]
        public string Body { get; set; }

        [DataMember]
        public bool IsHTML { get; set; }

        /// <summary>
        /// IsDefault and Culture carry no DataMember, so the data contract serializer leaves them
        /// out.
        /// </summary>
        public bool? IsDefault { get; set; }

        public string Culture { get; set; }
    }
    #endregion
    #region EmailTextContainer
    [DataContract]
    public class EmailTextContainer
    {
        [DataMember]
        public EmailText NewBooking { get; set; }

        [DataMember]
        public EmailText CancelBooking { get; set; }

        [DataMember]
        public EmailText RescheduleBooking { get; set; }

        [DataMember]
        public EmailText ChallangeCode { get; set; }

        /// <summary>
        /// Not a DataMember, so the culture is dropped in data contract serialization.
        /// </summary>
        public string Culture { get; set; }
    }
    #endregion
    #region MediaSettings
    [DataContract]
    public class MediaSettings
    {

        [DataMember(Order = 1)]
        public string ColorCode { get; set; } = string.Empty;

        /// <summary>
        /// The explicit Name keeps the serialized element name fixed even if the property is
        /// renamed.
        /// </summary>
        [DataMember(Order = 2, Name = "TextContainer")]
        public Dictionary<string, string> TextContainer { get; set; } = new Dictionary<string, string>();

        [DataMember(Order = 3, Name = "MediaContainer")]
        public Dictionary<string, string> MediaContainer { get; set; } = new Dictionary<string, string>();
        public MediaSettings()
        { }

        /// <summary>
        /// Looks the text up by the enum member's name, so a member named X reads
        /// TextContainer["X"]. A missing key yields an empty string.
        /// </summary>
        public string GetTextContainerValue(SMSMediaTextEnum keyEnum)
        {
            var key = keyEnum.ToString();
            return TextContainer.GetValueOrDefault(key, "");
        }

        /// <summary>
        /// Same lookup against MediaContainer, keyed by the MediaEnum member name.
        /// </summary>
        public string GetMediaContainerValue(MediaEnum keyEnum)
        {
            var key = keyEnum.ToString();
            return MediaContainer.GetValueOrDefault(key, "");
        }
    }
    #endregion
    #region OnlyOnlineAttribute
    /// <summary>
    /// Mark the property as an online only property.
    /// </summary>
    public class OnlyOnlineAttribute : Attribute
    {
    }
    #endregion
    #region RallavikDatabaseInformation
    /// <summary>
    /// With both attributes present, Json.NET serializes every public property to JSON, while the
    /// data contract serializer takes only the DataMember ones.
    /// </summary>
    [DataContract]
    [JsonObject(MemberSerialization.OptOut)]
    public class RallavikDatabaseInformation
    {
        /// <summary>
        /// Chains to the Guid constructor with Guid.Empty as the database ID.
        /// </summary>
        public RallavikDatabaseInformation() :
            this(Guid.Empty)
        {

        }

        public RallavikDatabaseInformation(Guid id)
        {
            RallavikDatabaseID = id;
        }
        [DataMember(Order = 1)]
        public Guid RallavikDatabaseID { get; set; }

        [DataMember(Order = 2)]
        public Guid AccountID { get; set; }

        [DataMember(Order = 3)]
        public string Name { get; set; }

        [DataMember(Order = 4)]
        public bool? Active { get; set; }

        /// <summary>
        /// Derived from the first entry of OnPremiseAddresses; it is null when the list itself is
        /// null, and it has no setter.
        /// </summary>
        [DataMember(Order = 5)]
        public string OnPremiseAddress => OnPremiseAddresses?.FirstOrDefault().ToString();

        [DataMember(Order = 6)]
        public string Culture { get; set; }

        [DataMember(Order = 7)]
        public string ClientVersion { get; set; }

        [DataMember(Order = 8)]
        public string Version { get; set; }

        [DataMember(Order = 9)]
        public List<OnPremiseAddress> OnPremiseAddresses { get; set; }

        [DataMember(Order = 10)]
        public DatabaseState TargetState { get; set; }

        [OnlyOnline]
        [DataMember(Order = 11)]
        public DateTime? HeartbeatTime { get; set; }

        [OnlyOnline]
        [DataMember(Order = 12)]
        public DateTime? OutageNotificationLastSentOn { get; set; }

        [OnlyOnline]
        [DataMember(Order = 13)]
        public DateTime? RoundtripAttempted { get; set; }

        /// <summary>
        /// A counter of failed roundtrips; nothing in this class increments or resets it.
        /// </summary>
        [OnlyOnline]
        [DataMember(Order = 14)]
        public int FailedRoundtripAttemptsNumber { get; set; }

        [OnlyOnline]
        [DataMember(Order = 15)]
        public string LastAttemptedOnPremiseAddress { get; set; }

        [OnlyOnline]
        [DataMember(Order = 16)]
        public int ConnectionSwitchAttempts { get; set; }

        [DataMember(Order = 17)]
        public string SubdomainName { get; set; }
    }
    #endregion
    #region AccountActivation
    [DataContract]
    public class AccountActivation
    {
        [DataMember(Order = 1)]
        public Guid AccountID { get; set; }

        [DataMember(Order = 2)]
        public PublicCertificate Certificate { get; set; }

        /// <summary>
        /// AccountID is copied as a value, while Certificate goes through its own Clone rather than
        /// being assigned directly.
        /// </summary>
        public AccountActivation Clone()
            => new AccountActivation
            {
                AccountID = AccountID,
                Certificate = Certificate.Clone()
            };
    }
    #endregion
    #region Booking
    [DataContract]
    public class Booking
    {
        #region ordered properties
        [DataMember(Order = 1)]
        public int ID { get; set; }

        [DataMember(Order = 2)]
        public int PatientID { get; set; }

        [DataMember(Order = 4)]
        public bool AllowsReschedule { get; set; }

        [DataMember(Order = 5)]
        public bool AllowsCancel { get; set; }

        [DataMember(Order = 6)]
        public string IPNumber { get; set; }

        [DataMember(Order = 7)]
        public TimeSlot TimeSlot { get; set; }

        [DataMember(Order = 8)]
        public string Message { get; set; }

        [DataMember(Order = 9)]
        public Patient Patient { get; set; }

        [DataMember(Order = 10)]
        public string CategoryDescription { get; set; }

        [DataMember(Order = 11)]
        public int CategoryCode { get; set; }

        [DataMember(Order = 12)]
        public DateTime ChangedDate { get; set; }

        [DataMember(Order = 13)]
        public string Description { get; set; }

        [DataMember(Order = 14)]
        public int BusinessId { get; set; }

        /// <summary>
        /// Clinic, Clinician, BookingModelId and RallavikDatabaseId carry no DataMember and are not
        /// serialized.
        /// </summary>
        [OnlyOnline]
        public Clinic Clinic { get; set; }

        [DataMember(Order = 15)]
        public int EmployeeId { get; set; }

        [OnlyOnline]
        public Clinician Clinician { get; set; }

        [DataMember(Order = 16)]
        public string LastError { get; set; }

        [DataMember(Order = 17)]
        public Guid? BookingCategoryId { get; set; }

        [OnlyOnline]
        public int? BookingModelId  { get; set; }

        [OnlyOnline]
        public Guid RallavikDatabaseId { get; set; }

        /// <summary>
        /// Backing field for the lazily built OnlineId; it stays null until the first read.
        /// </summary>
        private string _onlineId;
        /// <summary>
        /// The value is cached on first read. Changing ID or RallavikDatabaseId afterwards leaves a
        /// stale value, for example "12-" followed by the old Guid.
        /// </summary>
        [OnlyOnline]
        public string OnlineId => _onlineId ??= GetBookingOnlineIdentifier(ID, RallavikDatabaseId);
        #endregion

        #region Computed properities
        private string _treatmentName;

        [OnlyOnline]
        public string TreatmentName
        {
            get
            {
                // A cached name is returned as is, so later changes to TimeSlot,
                // CategoryDescription or Message are not seen.
                if (_treatmentName != null)
                    return _treatmentName;
                var treatment = TimeSlot?.Treatment;
                // Fallback order: the timeslot's treatment name unless it is "*", then
                // CategoryDescription, then Message. Example: treatment "*" and
                // CategoryDescription "Checkup" give "Checkup".
                if (treatment != null && treatment.Name != "*")
                    _treatmentName = treatment.Name;
                else if (CategoryDescription.HasValue())
                    _treatmentName = CategoryDescription;
                else if (Message.HasValue())
                    _treatmentName = Message;
                // When nothing matched, the field stays null, so the lookup runs again on the next
                // read and the localized Resource.Unspecified text is returned without being
                // cached.
                return _treatmentName.HasValue() ? _treatmentName : Resource.Unspecified;
            }
        }
        #endregion

        #region Functions
        /// <summary>
        /// Example: bookingId 12 gives "12-" followed by the Guid in its default hyphenated form.
        /// The in modifiers pass both values by read-only reference.
        /// </summary>
        public static string GetBookingOnlineIdentifier(in int bookingId, in Guid rallavikDatabaseId) =>
            bookingId.ToString() + "-" + rallavikDatabaseId.ToString();
        #endregion

        #region Comparers
        /// <summary>
        /// Built from two selectors, the timeslot start and OnlineId. Reading OnlineId here fills
        /// its cache on each booking compared.
        /// </summary>
        public static readonly IComparer<Booking> BookingComparer = new LambdaEqualityComparer<Booking, DateTime, string>(x => x.TimeSlot.Start, x => x.OnlineId);
        #endregion
    }
    #endregion
}
