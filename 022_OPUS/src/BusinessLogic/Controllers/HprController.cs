#region

using System;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using OPUS.DataAccess.Main.ExternalService;
using HprSettingsAccessor = OPUS.BusinessLogic.DA.ADO.HprSettingsAccessor;

#endregion

namespace OPUS.BusinessLogic.Controllers
{
    // Orchestration for the HPR lookup: configuration gate, input normalisation and
    // interpretation of the transport result. HTTP details live in the injected transport client.
    public class HprController : IHprClient
    {
        // The transport client is injected, so the same orchestration runs against the real
        // HPR service and against the fake. The public constructor wires the active client.
        private readonly IHprHttpClient _httpClient;

        // Opt-in switch for the fake HPR service (test use only).
        private const string FakeServiceEnvironmentVariable = "RALLAVIK_HPR_FAKE_SERVICE";

        // Opt-in switch for the preview lookup dialog (test use only).
        private const string LegacyDialogEnvironmentVariable = "RALLAVIK_HPR_LEGACY_DIALOG";

        // Runtime override of the preview dialog switch. While set it takes precedence over the
        // environment variable.
        private static bool? _legacyDialogOverride;

        public HprController() : this(BuildActiveClient())
        {
        }

        public HprController(IHprHttpClient httpClient)
        {
            _httpClient = httpClient;
        }

        // Diagnostics for the most recent HTTP call, or a note that none was made.
        public static string LastCallDiagnostics { get; private set; }

        /// <summary>
        /// Each lookup records diagnostics first and then interprets the result.
        /// LastCallDiagnostics is static, so it reflects the most recent call from any instance.
        /// </summary>
        public HprLookupResult GetByHprNumber(int hprNumber)
        {
            return Interpret(Remember(_httpClient.GetByHprNumber(hprNumber)));
        }

        public HprLookupResult GetByNationalId(string nationalId)
        {
            return Interpret(Remember(_httpClient.GetByNationalId(nationalId)));
        }

        // Name+birth-date search. The last name is trimmed and upper-cased before it is sent.
        public HprLookupResult SearchByNameAndBirthDate(string lastName, DateTime birthDate)
        {
            // A null last name becomes an empty string, so the search is still sent rather than
            // throwing here.
            string normalisedLastName = (lastName ?? string.Empty).Trim().ToUpperInvariant();
            HprTransportResult transport = Remember(_httpClient.SearchByNameAndBirthDate(normalisedLastName, birthDate));

            // A successful transport that returned several people is the ambiguity case,
            // which Interpret() does not cover, so it is handled here.
            if (transport.ResultKind == HprTransportResult.Kind.Ok && transport.People != null)
            {
                if (transport.People.Count == 0)
                {
                    return HprLookupResult.NoMatch();
                }
                if (transport.People.Count == 1)
                {
                    return HprLookupResult.Success(transport.People[0]);
                }
                return HprLookupResult.Multiple(transport.People);
            }

            return Interpret(transport);
        }

        private static HprTransportResult Remember(HprTransportResult transportResult)
        {
            // A null Request marks a result from the fake client. A request without a status value
            // means no HTTP response was received.
            LastCallDiagnostics = transportResult.Request == null
                ? "(no HTTP request sent - fake service)"
                : transportResult.Request + " -> " + (transportResult.ResponseStatus.HasValue ? "HTTP " + transportResult.ResponseStatus.Value : "no response");
            return transportResult;
        }

        // Turns the transport-level shape into the BusinessLogic result.
        // Kept pure (no I/O) so it stays unit-testable.
        private HprLookupResult Interpret(HprTransportResult transportResult)
        {
            switch (transportResult.ResultKind)
            {
                case HprTransportResult.Kind.Ok:
                    // Ok with a null Person is passed through as Success unchanged.
                    return HprLookupResult.Success(transportResult.Person);

                case HprTransportResult.Kind.NotFound:
                    return HprLookupResult.NoMatch();

                default:
                    return HprLookupResult.Failure(MapFailure(transportResult));
            }
        }

        // Transport failures carry their category directly; HTTP error statuses are mapped here.
        // Anything not recognised stays Unknown rather than being guessed.
        private static HprLookupErrorCategory MapFailure(HprTransportResult transportResult)
        {
            if (transportResult.ResultKind == HprTransportResult.Kind.TransportFailure && transportResult.Category.HasValue)
            {
                return transportResult.Category.Value;
            }

            if (transportResult.ResultKind == HprTransportResult.Kind.HttpError && transportResult.HttpStatusCode.HasValue)
            {
                switch (transportResult.HttpStatusCode.Value)
                {
                    case 401:
                        return HprLookupErrorCategory.Authentication;
                    case 429:
                        return HprLookupErrorCategory.RateLimited;
                    case 503:
                        return HprLookupErrorCategory.ServerError;
                    default:
                        return HprLookupErrorCategory.Unknown;
                }
            }

            return HprLookupErrorCategory.Unknown;
        }

        // Opt-in, default off: real HTTP, real config.
        public static bool IsFakeServiceActive()
        {
            string value = Environment.GetEnvironmentVariable(FakeServiceEnvironmentVariable);
            return string.Equals(value, "1", StringComparison.OrdinalIgnoreCase)
                || string.Equals(value, "true", StringComparison.OrdinalIgnoreCase);
        }

        // Sets the runtime override of the preview dialog switch.
        public static void SetLegacyDialogActive(bool active)
        {
            _legacyDialogOverride = active;
        }

        // True only outside a release build, when the override is set to true or, without an
        // override, when the environment variable is "1" or "true".
        public static bool IsLegacyDialogActive()
        {
            // Hard gate: the preview dialog never runs in a release build.
            if (Const.General.IsRelease) return false;

            // The runtime override, when set, wins over the environment variable.
            if (_legacyDialogOverride.HasValue) return _legacyDialogOverride.Value;

            string value = Environment.GetEnvironmentVariable(LegacyDialogEnvironmentVariable);
            return string.Equals(value, "1", StringComparison.OrdinalIgnoreCase)
                || string.Equals(value, "true", StringComparison.OrdinalIgnoreCase);
        }

        // Configuration state of the live adapter; the fake path needs no live configuration.
        public static HprConfigurationState GetConfigurationState()
        {
            if (!IsFakeServiceActive())
            {
                // In live mode the state comes from the stored settings. In fake mode the state is
                // always Configured.
                return new HprSettingsAccessor().GetConfigurationState();
            }

            return HprConfigurationState.Configured;
        }

        /// <summary>
        /// The choice of client is made once, at construction. Changing the environment variable
        /// later does not switch an existing controller.
        /// </summary>
        private static IHprHttpClient BuildActiveClient()
        {
            if (IsFakeServiceActive())
            {
                return new HprFakeHttpClient();
            }

            return BuildHttpClient(new HprSettingsAccessor().GetActiveSettings());
        }

        private static HprHttpClient BuildHttpClient(HprWebserviceSettings settings)
        {
            var tokenProvider = new MaskinportenTokenProvider(settings);
            return new HprHttpClient(settings, tokenProvider);
        }
    }
}
