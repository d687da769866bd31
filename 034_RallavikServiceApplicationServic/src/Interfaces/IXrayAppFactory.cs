/*
 * Turns an OpenXRayRequest into an IXrayApp that can then be started.
 */
using Rallavik.Service.Domain.Features.XRay.Models.Requests;

namespace Rallavik.Service.ApplicationServices.Interfaces;

public interface IXrayAppFactory
{
    IXrayApp Create(OpenXRayRequest request);
}
