/*
 * Filter sent with a booking search: a date window, a status filter and optional treatment,
 * clinic, clinician and database restrictions.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class BookingSearchCriteria
    {
        [DataMember(Order = 1)]
        public DateTime From { get; set; }

        [DataMember(Order = 2)]
        public DateTime To { get; set; }

        [DataMember(Order = 3)]
        public TreatmentStatusFilter IncludedStatuses { get; set; }

        [DataMember(Order = 4)]
        public int? TreatmentId { get; set; }

        [DataMember(Order = 5)]
        public int? ClinicId { get; set; }
        
        [DataMember(Order = 6)]
        public int? ClinicianId { get; set; }

        [DataMember(Order = 6)]
        public Guid? DatabaseId { get; set; }

        /// <summary>
        /// Recomputed on each read and not a DataMember, so it is not serialized; a search is
        /// single-database exactly when DatabaseId has a value.
        /// </summary>
        public bool SingleDatabaseSearch => DatabaseId.HasValue;
    }
}
