/*
 * Declares a contract for signing an XML document into raw bytes and for fetching a per-country
 * certificate result, plus a device-state enum.
 */
using System.Xml;
using Rallavik.Service.Domain.Utilities;

namespace Rallavik.Service.Domain.Features.Pki;

public enum PkiDeviceState : short
{
    Detached = 1,
    Attached = 2,
    CardInserted = 3,
    CardRemoved = 4,
}

public interface INetIdService
{
    byte[] Sign(XmlDocument xmlMessage);

    PkiResult GetCertificate(Country country);
}
