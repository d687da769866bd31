/*
 * Defines the XML shapes for opening a terminal session. The client fills LoginRequest with its
 * identity, language and capabilities. The terminal replies with a LoginResponse whose
 * POISystemData reports its software, serial number, capabilities and health flags.
 * Attribute-mapped properties become XML attributes. List properties marked as elements are
 * written as one repeated element per item.
 */
using System.Globalization;
using System.Xml.Serialization;

namespace Rallavik.Service.Infrastructure.PayTerminals.Nexo;

/// <summary>
/// https://developer.nexo-standards.org/usage/message-description/current/message-description.html#flow-Login
/// </summary>
[XmlRoot("LoginRequest")]
public class LoginRequest
{
    [XmlElement("DateTime")]
    public DateTimeOffset DateTime { get; set; }

    [XmlElement("SaleSoftware")]
    public SaleSoftware SaleSoftware { get; set; }

    [XmlElement("SaleTerminalData")]
    public SaleTerminalData SaleTerminalData { get; set; }

    [XmlAttribute("OperatorLanguage")]
    public string OperatorLanguage { get; set; }

    /// <summary>
    /// Fills every field except the application name from fixed values or the environment. DateTime
    /// is the local time with its offset. The application name is used both as provider
    /// identification and, with a suffix appended, as the application name.
    /// </summary>
    public static LoginRequest Create(string applicationName) => new()
    {
        OperatorLanguage = GetLanguageCode(),
        DateTime = DateTimeOffset.Now,
        SaleSoftware = new SaleSoftware()
        {
            ProviderIdentification = applicationName,
            ApplicationName = applicationName + " - Cloud Connect",
            SoftwareVersion = "1.0",
        },
        SaleTerminalData = new SaleTerminalData()
        {
            TerminalEnvironment = "Attended",
            SaleCapabilities = ["PrinterReceipt"],
            SaleProfile = new SaleProfile()
            {
                GenericProfile = "Extended",
                ServiceProfiles = ["Loyalty PIN CardReader"],
            },
        },
    };

    /// <summary>
    /// Maps the current UI culture to the operator language code the terminal expects.
    /// </summary>
    private static string GetLanguageCode()
    {
        // Only exact culture names match. For example, "sv-SE" gives "sv", while "sv" alone or
        // "nb-NO" gives "en".
        var languageCodes = new Dictionary<string, string>
        {
            { "sv-SE", "sv" },
            { "no-NO", "no" },
        };

        var cultureName = CultureInfo.CurrentUICulture.Name;
        // Any culture not in the table falls back to English.
        return languageCodes.TryGetValue(cultureName, out var code) ? code : "en";
    }
}

public class SaleSoftware
{
    [XmlAttribute("ProviderIdentification")]
    public string ProviderIdentification { get; set; }

    [XmlAttribute("ApplicationName")]
    public string ApplicationName { get; set; }

    [XmlAttribute("SoftwareVersion")]
    public string SoftwareVersion { get; set; }
}

public class SaleTerminalData
{
    /// <summary>
    /// Each string becomes its own SaleCapabilities element.
    /// </summary>
    [XmlElement("SaleCapabilities")]
    public List<string> SaleCapabilities { get; set; }

    [XmlElement("SaleProfile")]
    public SaleProfile SaleProfile { get; set; }

    [XmlAttribute("TerminalEnvironment")]
    public string TerminalEnvironment { get; set; }
}

public class SaleProfile
{
    [XmlAttribute("GenericProfile")]
    public string GenericProfile { get; set; }

    [XmlElement("ServiceProfiles")]
    public List<string> ServiceProfiles { get; set; }
}

/// <summary>
/// https://developer.nexo-standards.org/usage/message-description/current/message-description.html#MsgLoginResponse
/// </summary>
[XmlRoot("LoginResponse")]
public class LoginResponse : NexoResponse
{
    [XmlElement("POISystemData")]
    public POISystemData POISystemData { get; set; }
}

/// <summary>
/// Holds the result block returned by the terminal. LoginAsync treats any Result other than Success
/// as a failure and surfaces AdditionalResponse when it is present.
/// </summary>
public class Response
{
    [XmlAttribute("Result")]
    public ResultCode Result { get; set; }

    [XmlAttribute("ErrorCondition")]
    public ErrorCondition ErrorCondition { get; set; }

    [XmlElement("AdditionalResponse")]
    public string AdditionalResponse { get; set; }
}

public class POISystemData
{
    [XmlElement("DateTime")]
    public DateTimeOffset DateTime { get; set; }

    [XmlElement("POISoftware")]
    public POISoftware POISoftware { get; set; }

    [XmlElement("POITerminalData")]
    public POITerminalData POITerminalData { get; set; }

    [XmlElement("POIStatus")]
    public POIStatus POIStatus { get; set; }
}

public class POISoftware
{
    [XmlAttribute("ProviderIdentification")]
    public string ProviderIdentification { get; set; }

    [XmlAttribute("ApplicationName")]
    public string ApplicationName { get; set; }

    [XmlAttribute("SoftwareVersion")]
    public string SoftwareVersion { get; set; }
}

public class POITerminalData
{
    [XmlAttribute("TerminalEnvironment")]
    public string TerminalEnvironment { get; set; }

    [XmlAttribute("POISerialNumber")]
    public string POISerialNumber { get; set; }

    /// <summary>
    /// Starts as an empty list, so deserializing a reply without capabilities leaves an empty list
    /// rather than null. GetDetailedInformationAsync reads element 0 and splits it on spaces.
    /// </summary>
    [XmlElement("POICapabilities")]
    public List<string> POICapabilities { get; set; } = [];
}

public class POIStatus
{
    /// <summary>
    /// Kept as a raw string and passed through unchanged into the device details.
    /// </summary>
    [XmlAttribute("GlobalStatus")]
    public string GlobalStatus { get; set; }

    /// <summary>
    /// The boolean flags are parsed from XML boolean attribute values. An absent attribute leaves
    /// the flag false.
    /// </summary>
    [XmlAttribute("SecurityOKFlag")]
    public bool SecurityOKFlag { get; set; }

    [XmlAttribute("PEDOKFlag")]
    public bool PEDOKFlag { get; set; }

    [XmlAttribute("CardReaderOKFlag")]
    public bool CardReaderOKFlag { get; set; }

    [XmlAttribute("CommunicationOKFlag")]
    public bool CommunicationOKFlag { get; set; }
}
