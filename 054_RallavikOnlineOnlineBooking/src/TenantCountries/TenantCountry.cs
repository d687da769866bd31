/*
 * Describes the countries a tenant can operate in and the login methods each one offers.
 * IdentificationMethod pairs a display name and an identity-provider key with the device kinds it
 * supports, and TenantCountry holds a culture, validators and an ordered list of such methods.
 * GetCountryBy maps a culture code to one of five fixed countries. GetIdentificationMethods
 * filters that country's list by the caller's device and appends SMS when the tenant enables SMS
 * login.
 */
using Rallavik.Online.OnlineBooking.Browser;
using Rallavik.Online.OnlineBooking.Validation;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Rallavik.Online.OnlineBooking.TenantCountries
{
    public readonly record struct IdentificationMethod : IEquatable<IdentificationMethod>
    {
        /// <summary>
        /// Input to GetIdentificationMethods: the device the request comes from and whether the
        /// tenant allows SMS login.
        /// </summary>
        public readonly record struct Criteria : IEquatable<Criteria>
        {
            public readonly BrowserDevice BrowserDevice;
            public readonly bool TenantLoginSmsEnabled;

            public Criteria(in BrowserDevice browserDevice, in bool loginSmsEnabled)
            {
                BrowserDevice = browserDevice;
                TenantLoginSmsEnabled = loginSmsEnabled;
            }

        }

        public static readonly IdentificationMethod Telia = new IdentificationMethod(name: "Telia", identityProvider: "telia",
            supportedOnDevice: BrowserDevice.Desktop);

        public static readonly IdentificationMethod BankId = new IdentificationMethod(name: "BankID", identityProvider: "bankid",
            supportedOnDevice: BrowserDevice.Desktop);

        public static readonly IdentificationMethod MobiltBankId = new IdentificationMethod(name: "Mobilt BankID", identityProvider: "wpki",
            supportedOnDevice: BrowserDevice.Mobile);

        /// <summary>
        /// SMS supports both devices but appears in no country's list; it is only appended through
        /// the criteria flag.
        /// </summary>
        public static readonly IdentificationMethod Sms = new IdentificationMethod(name: "SMS", identityProvider: "sms",
            supportedOnDevice: BrowserDevice.Mobile | BrowserDevice.Desktop);

        private readonly BrowserDevice _supportedOnDevice;
        public readonly string Name;
        public readonly string IdentityProvider;

        public IdentificationMethod(string name, string identityProvider, in BrowserDevice supportedOnDevice)
        {
            // Clears the struct to its default before the three fields are assigned.
            this = default;
            Name = name;
            IdentityProvider = identityProvider;
            _supportedOnDevice = supportedOnDevice;
        }

        /// <summary>
        /// HasFlag needs every bit of the given device to be set here, so a value combining mobile
        /// and desktop matches only SMS among the four presets.
        /// </summary>
        public bool IsSupportedOnDevice(in BrowserDevice browserDevice) => _supportedOnDevice.HasFlag(browserDevice);
    }

    public record TenantCountry
    {
        /// <summary>
        /// Sweden is the only preset with identification methods, and their order here is the order
        /// GetIdentificationMethods yields them; the other countries get the empty default list.
        /// </summary>
        public static readonly TenantCountry Sweden = new TenantCountry("Sweden", "sv-SE",
            personalNumberValidator: new SwedishPersonalNumberValidation(), postalCodeValidator: new SwedishPostalCodeValidator(),
            new ReadOnlyCollection<IdentificationMethod>(new[]
            {
                IdentificationMethod.Telia, IdentificationMethod.MobiltBankId, IdentificationMethod.BankId
            }));
        public static readonly TenantCountry Norway = new TenantCountry("Norway", "nb-NO",
            personalNumberValidator: new NorwegianPersonalNumberValidation(), postalCodeValidator: new NorwegianPostalCodeValidator());
        public static readonly TenantCountry Finland = new TenantCountry("Finland", "fi-FI",
            personalNumberValidator: new FinnishPersonalNumberValidation(), postalCodeValidator: new FinnishPostalCodeValidator());
        /// <summary>
        /// Uses the Finnish validators with a Swedish-language culture code.
        /// </summary>
        public static readonly TenantCountry SwedishFinland = new TenantCountry("SwedishFinland", "sv-FI",
            personalNumberValidator: new FinnishPersonalNumberValidation(), postalCodeValidator: new FinnishPostalCodeValidator());
        public static readonly TenantCountry Iceland = new TenantCountry("Iceland", "is-IS",
            personalNumberValidator: new IcelandicPersonalNumberValidator(), postalCodeValidator: new IcelandicPostalCodeValidator());

        private readonly string _name;
        private readonly string _culture;
        private readonly IPersonalNumberValidator _personalNumberValidator;
        private readonly IPostalCodeValidator _postalCodeValidator;
        /// <summary>
        /// Starts empty, so the list is never null when the constructor gets none.
        /// </summary>
        private readonly ReadOnlyCollection<IdentificationMethod> _identificationMethods = new ReadOnlyCollection<IdentificationMethod>(new List<IdentificationMethod>());

        public TenantCountry(string name, string culture, IPersonalNumberValidator personalNumberValidator, IPostalCodeValidator postalCodeValidator, ReadOnlyCollection<IdentificationMethod> identificationMethods = null)
        {
            _name = name;
            _culture = culture;
            _personalNumberValidator = personalNumberValidator;
            _postalCodeValidator = postalCodeValidator;

            if (identificationMethods != null)
                _identificationMethods = identificationMethods;
        }

        public string Name => _name;
        public string Culture => _culture;
        public IPersonalNumberValidator PersonalNumberValidator => _personalNumberValidator;
        public IPostalCodeValidator PostalCodeValidator => _postalCodeValidator;
        public ReadOnlyCollection<IdentificationMethod> IdentificationMethods => _identificationMethods;

        /// <summary>
        /// Runs lazily and runs again on each enumeration. Example: Sweden on mobile with SMS login
        /// enabled yields Mobilt BankID, then SMS; on desktop with it disabled, Telia, then BankID;
        /// Norway yields only SMS, or nothing.
        /// </summary>
        public IEnumerable<IdentificationMethod> GetIdentificationMethods(IdentificationMethod.Criteria criteria)
        {
            foreach (var method in IdentificationMethods)
            {
                if (method.IsSupportedOnDevice(in criteria.BrowserDevice))
                    yield return method;

            }

            if (criteria.TenantLoginSmsEnabled)
                yield return IdentificationMethod.Sms;
        }

        /// <summary>
        /// Matches the exact culture text, case included; null or any other code throws
        /// NotSupportedException.
        /// </summary>
        public static TenantCountry GetCountryBy(string culture)
        {
            switch (culture)
            {
                case "sv-SE":
                    return Sweden;
                case "fi-FI":
                    return Finland;
                case "sv-FI":
                    return SwedishFinland;
                case "nb-NO":
                    return Norway;
                case "is-IS":
                    return Iceland;
                default:
                    throw new NotSupportedException($"Culture {culture} is not supported.");
            }
        }
    }
}
