/*
 * Holds one image's identifier and its content kept as a string.
 */
namespace Rallavik.Service.Domain.Features.XRay;

public class XRayImage
{
    public XRayImage() { }
    public XRayImage(string id, string imageContent)
    {
        Id = id;
        ImageContent = imageContent;
    }

    public string Id { get; set; }
    public string ImageContent { get; set; }
}
