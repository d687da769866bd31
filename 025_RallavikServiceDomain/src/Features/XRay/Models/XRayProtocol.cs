/*
 * Holds a URI scheme and display name as static fields, plus the constant 2.
 */
namespace Rallavik.Service.Domain.Features.XRay.Models;

public class XRayProtocol
{
    public XRayProtocol()
    {

    }
    public static string Scheme = "opusxraym";
    public static string Name = "Opus xRay Mediator";
    public const int CenturySsnLength = 2;
}
