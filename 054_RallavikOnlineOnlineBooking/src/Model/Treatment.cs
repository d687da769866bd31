using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A treatment (booking model) of an on-premise database and how it may be used in web booking.
    /// Two treatments are equal when all their fields are.
    /// </summary>
    [DataContract]
    public class Treatment : IEquatable<Treatment>
    {
        /// <summary>
        /// Booking categories whose bookings HelseNorge gets as priority appointments (BookingType).
        /// No file gives their GUIDs, so none is listed and every booking goes as regular.
        /// </summary>
        public static readonly Guid[] PriorityTreatmentCodes = Array.Empty<Guid>();

        public Treatment()
        {
        }

        public Treatment(int id, string name, int duration, int? changeInWebLimit, string description,
            bool useInCreateInWeb, bool useInChangeInWeb, bool useInCancelInWeb, Guid? bookingCategoryGuid)
        {
            ID = id;
            Name = name;
            Duration = duration;
            ChangeInWebLimit = changeInWebLimit;
            Description = description;
            UseInCreateInWeb = useInCreateInWeb;
            UseInChangeInWeb = useInChangeInWeb;
            UseInCancelInWeb = useInCancelInWeb;
            BookingCategoryGuid = bookingCategoryGuid;
        }

        [DataMember(Order = 0)] public int ID { get; set; }
        [DataMember(Order = 1)] public string Name { get; set; }
        /// <summary>Minutes.</summary>
        [DataMember(Order = 2)] public int Duration { get; set; }
        /// <summary>Hours before the start within which the web may no longer change the booking.</summary>
        [DataMember(Order = 3)] public int? ChangeInWebLimit { get; set; }
        [DataMember(Order = 4)] public string Description { get; set; }
        [DataMember(Order = 5)] public bool UseInCreateInWeb { get; set; }
        [DataMember(Order = 6)] public bool UseInChangeInWeb { get; set; }
        [DataMember(Order = 7)] public bool UseInCancelInWeb { get; set; }
        [DataMember(Order = 8)] public Guid? BookingCategoryGuid { get; set; }
        [DataMember(Order = 9)] public Guid RallavikDatabaseID { get; set; }

        public bool Equals(Treatment other) =>
            other != null && ID == other.ID && Name == other.Name && Duration == other.Duration && ChangeInWebLimit == other.ChangeInWebLimit
            && Description == other.Description && UseInCreateInWeb == other.UseInCreateInWeb && UseInChangeInWeb == other.UseInChangeInWeb
            && UseInCancelInWeb == other.UseInCancelInWeb && BookingCategoryGuid == other.BookingCategoryGuid && RallavikDatabaseID == other.RallavikDatabaseID;

        public override bool Equals(object obj) => Equals(obj as Treatment);

        public override int GetHashCode() => (ID * 397) ^ (Name?.GetHashCode() ?? 0) ^ RallavikDatabaseID.GetHashCode();

        public override string ToString() => $"Treatment: [{ID}] {Name} DBID: [{RallavikDatabaseID}]";
    }
}
