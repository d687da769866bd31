/*
 * Maps a provider name to an IXRay implementation: a name that parses to Schick or Romexis creates
 * the matching class, and any other parsed value returns DisabledXRay without an install check. A
 * created provider that reports not installed raises a CoreException whose localized message
 * includes the type.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;

namespace Rallavik.Service.Infrastructure.Xray;

public class XRayFactory : IXrayFactory
{
    public IXRay Create(string xrayProvider)
    {
        // The TryParse result is ignored; on failure xrayType keeps the enum's zero value. Parsing
        // is case-sensitive, so "romexis" does not match Romexis.
        Enum.TryParse(xrayProvider, out XRayType xrayType);

        IXRay iXrayProvider = null;

        switch (xrayType)
        {
            case XRayType.Schick: iXrayProvider = new OnepixXRay(); break;
            case XRayType.Romexis: iXrayProvider = new RomexisXRay(XRayStartMode.OpenXrayApplicationAndGetPatientData); break;
            default: return new DisabledXRay();
        }

        // RomexisXRay creates its image folder, and OnepixXRay its data factory, in their
        // constructors, which run before this check.
        if (iXrayProvider == null || !iXrayProvider.IsInstalled())
        {
            throw new CoreException(string.Format(i18n.Xray.Msg_XrayNotInstalled, xrayType.ToString()));
        }

        return iXrayProvider;
    }
}
