/*
 * CodeableConcept that holds one coding in the booking-type code system, set to either the
 * priority code or the regular code. Three constructors reach that shape from a category id, a raw
 * code or a flag. Code and IsPriority read the result back from the first coding.
 */
using System;
using System.Linq;
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("CodeableConcept")]
    public class BookingType : CodeableConcept
    {
        public const string BookingTypeSystemUri = "urn:oid:2.16.578.1.12.4.1.1.7617";
        public const string PriorityBookingTypeCode = "Hastetime";
        public const string RegularBookingTypeCode = "Ordinær";

        public BookingType(Guid? bookingCategoryId)
        {
            // A null category id counts as regular. Otherwise the booking is priority only when
            // the id appears in Treatment.PriorityTreatmentCodes.
            bool isPriority = bookingCategoryId.HasValue && bookingCategoryId.Value.IsOneOf(Treatment.PriorityTreatmentCodes);
            string code = isPriority ? PriorityBookingTypeCode : RegularBookingTypeCode;
            var coding = new Coding(BookingTypeSystemUri, code);
            Coding.Add(coding);
        }

        /// <summary>
        /// Takes any code as given, so IsPriority is true only when that code equals
        /// PriorityBookingTypeCode exactly.
        /// </summary>
        public BookingType(string code)
        {
            var coding = new Coding(BookingTypeSystemUri, code);
            Coding.Add(coding);
        }

        public BookingType(bool isPriority)
        {
            string code = isPriority ? PriorityBookingTypeCode : RegularBookingTypeCode;
            var coding = new Coding(BookingTypeSystemUri, code);
            Coding.Add(coding);
        }

        [NotMapped]
        [IgnoreDataMember]
        public string Code => Coding.FirstOrDefault()?.Code;

        [NotMapped]
        [IgnoreDataMember]
        public bool IsPriority => Code == PriorityBookingTypeCode;
    }
}
