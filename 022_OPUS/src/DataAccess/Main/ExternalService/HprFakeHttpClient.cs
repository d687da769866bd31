/*
 * Simulates the HPR lookup client without any network call. Each lookup method picks a canned
 * outcome from its input: not-found, an HTTP error code, or fake people built by FakePerson.
 * Inputs that hit no special case are mapped to a number by StableNumberFor.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.DataAccess.Main.ExternalService
{
    /// <summary>
    /// DEV ONLY – returns fake HPR responses.
    /// </summary>
    public class HprFakeHttpClient : IHprHttpClient
    {
        /// <summary>
        /// Zero gives not-found, and 401, 429 and 503 give that HTTP error. Any other number,
        /// negatives included, gives a person with that number.
        /// </summary>
        public HprTransportResult GetByHprNumber(int hprNumber)
        {
            if (hprNumber == 0) return HprTransportResult.NotFound();
            if (hprNumber == 401 || hprNumber == 429 || hprNumber == 503) return HprTransportResult.HttpError(hprNumber);
            return HprTransportResult.Ok(FakePerson(hprNumber));
        }

        public HprTransportResult GetByNationalId(string nationalId)
        {
            if (nationalId == "00000000000") return HprTransportResult.NotFound();
            // A null value skips this check and falls through to StableNumberFor, which treats
            // null as empty. A value that starts with an error code returns that code, so
            // "42912345678" gives HttpError(429).
            if (nationalId != null && nationalId.Length >= 3)
            {
                var prefix = nationalId.Substring(0, 3);
                if (prefix == "401" || prefix == "429" || prefix == "503")
                    return HprTransportResult.HttpError(int.Parse(prefix));
            }
            return HprTransportResult.Ok(FakePerson(StableNumberFor(nationalId)));
        }

        public HprTransportResult SearchByNameAndBirthDate(string lastName, DateTime birthDate)
        {
            // Matching ignores case and surrounding spaces, so " Multiple " selects the
            // three-person case. The default branch hashes the original lastName, not this
            // normalized form.
            var normalized = (lastName ?? string.Empty).Trim().ToLowerInvariant();
            switch (normalized)
            {
                case "nomatch":
                    return HprTransportResult.OkMany(new List<Helseperson>());
                case "multiple":
                    return HprTransportResult.OkMany(new List<Helseperson>
                    {
                        FakePerson(910001),
                        FakePerson(910002),
                        FakePerson(910003)
                    });
                case "error401":
                    return HprTransportResult.HttpError(401);
                case "error429":
                    return HprTransportResult.HttpError(429);
                case "error503":
                    return HprTransportResult.HttpError(503);
                default:
                    return HprTransportResult.OkMany(new List<Helseperson>
                    {
                        FakePerson(StableNumberFor(lastName))
                    });
            }
        }

        /// <summary>
        /// Every fake person has the first name TEST, a last name carrying the number, and the same
        /// single approval.
        /// </summary>
        private static Helseperson FakePerson(int hprNumber) => new Helseperson
        {
            HprNummer = hprNumber,
            Person = new Person { Fornavn = "TEST", Mellomnavn = null, Etternavn = $"PERSON {hprNumber}" },
            Godkjenninger = new List<Godkjenning>
            {
                new Godkjenning
                {
                    Helsepersonellkategori = new HprKode { Navn = "Tannlege", Verdi = "TL" },
                    AvsluttetStatus        = new HprKode { Navn = "Aktiv autorisasjon", Verdi = "0" }
                }
            }
        };

        private static int StableNumberFor(string input)
        {
            int hash = (input ?? string.Empty).GetHashCode();
            // The remainder lies in -89999..89999, so the result is in 900000..989999. For
            // example, a hash of -123456 gives a remainder of -33456 and a result of 933456.
            return 900000 + Math.Abs(hash % 90000);
        }
    }
}
