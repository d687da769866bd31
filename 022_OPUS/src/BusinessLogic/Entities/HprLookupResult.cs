/*
 * Defines outcomes of an HPR lookup at two levels. HprTransportResult describes what the service
 * call produced, with one factory per outcome that sets the kind and its single payload.
 * HprLookupResult is the outcome handed on: one match, several candidates, none, or a failure with
 * an error category. The two view model classes carry display fields for a candidate list and for
 * a confirmation view.
 */
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    public class HprCandidateViewModel
    {
        public int HprNumber { get; set; }
        public string Name { get; set; }               // "Given + Family"
        public string ProfessionalGroup { get; set; }  // e.g. Legeforeningen
    }

    public class HprConfirmationViewModel
    {
        public int HprNumber { get; set; }
        public string Name { get; set; }
        public string ProfessionalGroup { get; set; }
        public string AuthorisationStatus { get; set; }
    }

    public class HprTransportResult
    {
        public enum Kind
        {
            Ok,
            NotFound,
            UnexpectedShape,
            HttpError,
            TransportFailure
        }

        /// <summary>
        /// Only the members set by the chosen factory carry values, and the rest stay null, so
        /// callers check ResultKind before reading a payload.
        /// </summary>
        public Kind ResultKind { get; private set; }
        public Helseperson Person { get; private set; }
        public List<Helseperson> People { get; private set; }
        public int? HttpStatusCode { get; private set; }
        public HprLookupErrorCategory? Category { get; private set; }

        /// <summary>
        /// Unlike the other members, these two can be set publicly, so a request description and a
        /// response status can be attached after the factory call.
        /// </summary>
        public string Request { get; set; }
        public int? ResponseStatus { get; set; }

        public static HprTransportResult Ok(Helseperson person)
        {
            return new HprTransportResult { ResultKind = Kind.Ok, Person = person };
        }

        /// <summary>
        /// Shares Kind.Ok with Ok; a single result fills Person and a multiple result fills People,
        /// so callers tell them apart by which one is non-null.
        /// </summary>
        public static HprTransportResult OkMany(List<Helseperson> people)
        {
            return new HprTransportResult { ResultKind = Kind.Ok, People = people };
        }

        public static HprTransportResult NotFound()
        {
            return new HprTransportResult { ResultKind = Kind.NotFound };
        }

        public static HprTransportResult UnexpectedShape()
        {
            return new HprTransportResult { ResultKind = Kind.UnexpectedShape };
        }

        public static HprTransportResult HttpError(int statusCode)
        {
            return new HprTransportResult { ResultKind = Kind.HttpError, HttpStatusCode = statusCode };
        }

        public static HprTransportResult TransportFailure(HprLookupErrorCategory category)
        {
            return new HprTransportResult { ResultKind = Kind.TransportFailure, Category = category };
        }
    }

    public class HprLookupResult
    {
        public enum Kind
        {
            Success,
            Multiple,
            NoMatch,
            Failure
        }

        public Kind ResultKind { get; private set; }
        public Helseperson Match { get; private set; }
        public IList<Helseperson> Candidates { get; private set; }
        /// <summary>
        /// Not nullable, so a non-failure result holds the enum's default value instead of null;
        /// read it only when ResultKind is Failure.
        /// </summary>
        public HprLookupErrorCategory ErrorCategory { get; private set; }

        public static HprLookupResult Success(Helseperson match)
        {
            return new HprLookupResult { ResultKind = Kind.Success, Match = match };
        }

        public static HprLookupResult Multiple(IList<Helseperson> candidates)
        {
            return new HprLookupResult { ResultKind = Kind.Multiple, Candidates = candidates };
        }

        public static HprLookupResult NoMatch()
        {
            return new HprLookupResult { ResultKind = Kind.NoMatch };
        }

        public static HprLookupResult Failure(HprLookupErrorCategory category)
        {
            return new HprLookupResult { ResultKind = Kind.Failure, ErrorCategory = category };
        }
    }
}
