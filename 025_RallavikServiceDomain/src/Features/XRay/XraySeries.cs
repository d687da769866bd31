using System.Collections.Generic;

namespace Rallavik.Service.Domain.Features.XRay;

/// <summary>
/// A series groups a study's images; Images starts empty rather than null.
/// </summary>
public class XraySeries
{
    public XraySeries()
    {
        Images = new List<XRayImage>();
    }

    public string UID { get; set; }
    public List<XRayImage> Images { get; set; }

}
