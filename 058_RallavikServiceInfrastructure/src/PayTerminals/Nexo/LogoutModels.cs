/*
 * Carries the message that ends a terminal session and its response. The request announces that
 * maintenance is allowed unless a caller clears the flag before serializing.
 */
using System.Xml.Serialization;

namespace Rallavik.Service.Infrastructure.PayTerminals.Nexo;

/// <summary>
/// https://developer.nexo-standards.org/usage/message-description/current/message-description.html#flow-Logout
/// </summary>
[XmlRoot("LogoutRequest")]
public class LogoutRequest
{
    [XmlAttribute("MaintenanceAllowed")]
    public bool MaintenanceAllowed { get; set; } = true;
}

[XmlRoot("LogoutResponse")]
public class LogoutResponse : NexoResponse;
