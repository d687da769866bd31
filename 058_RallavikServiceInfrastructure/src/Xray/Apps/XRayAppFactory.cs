/*
 * Maps the XRaySettings.Type of a validated request to the integration that handles it. Most
 * integrations are constructed directly from the request. Trios is resolved from the service
 * provider so its HttpClient can be injected, then receives the request through its Settings
 * setter.
 */
using Microsoft.Extensions.DependencyInjection;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay.Models;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Infrastructure.Xray.Apps.CygnusMedia;
using Rallavik.Service.Infrastructure.Xray.Apps.Romexis;
using Rallavik.Service.Infrastructure.Xray.Apps.Trios;

namespace Rallavik.Service.Infrastructure.Xray.Apps;

public class XRayAppFactory : IXrayAppFactory
{
    private readonly IServiceProvider _provider;

    public XRayAppFactory(IServiceProvider provider)
    {
        _provider = provider;
    }

    public IXrayApp Create(OpenXRayRequest openXRayRequest)
    {
        // A validation failure throws a plain Exception before the type is looked at; an unlisted
        // type throws CoreException instead.
        if (!openXRayRequest.IsRequestValid())
        {
            throw new Exception("Invalid request, you have to select Xray");
        }

        // Each directly constructed integration is a new instance per call that copies the request
        // fields it needs in its constructor.
        return openXRayRequest.XRaySettings.Type switch
        {
            XRayType.DentalEye => new DentalEye(openXRayRequest),
            XRayType.Schick or XRayType.OnepixCloud => new Onepix(openXRayRequest),
            XRayType.Gendex => new Gendex(openXRayRequest),
            XRayType.Romexis => new RomexisDimaxis(openXRayRequest),
            XRayType.XVAssistant => new XVAssistant(openXRayRequest),
            XRayType.CliniView => new CliniView(openXRayRequest),
            XRayType.Carestream => new Carestream(openXRayRequest),
            XRayType.Digora => new Digora(openXRayRequest),
            XRayType.Sidexis => new Sidexis(openXRayRequest),
            XRayType.Digident => new Digident(openXRayRequest),
            XRayType.Vipersoft => new Vipersoft(openXRayRequest),
            XRayType.DentalVision => new DentalVision(openXRayRequest),
            XRayType.DBSWin => new DBSWin(openXRayRequest),
            XRayType.CygnusMedia => new VisiQuickCygnusMedia(openXRayRequest),
            XRayType.Onyx => new Onyx(openXRayRequest),
            XRayType.Custom => new Custom(openXRayRequest),
            XRayType.ImageBank => new ImageBank(openXRayRequest),
            XRayType.AnthosImage => new AnthosImage(openXRayRequest),
            XRayType.Facad => new Facad(openXRayRequest),
            XRayType.QuickVision => new QuickVision(openXRayRequest),
            XRayType.Sopro => new Sopro(openXRayRequest),
            XRayType.Dexis => new Dexis(openXRayRequest),
            XRayType.Mediadent => new Mediadent(openXRayRequest),
            XRayType.OrthoAnalyzer => new OrthoAnalyzer(openXRayRequest),
            XRayType.RayMage => new RayMage(openXRayRequest),
            XRayType.Trios => GetRequired(openXRayRequest),
            XRayType.DentalStudio => new DentalStudio(openXRayRequest),
            XRayType.DtxStudioClinic => new DtxStudioClinic(openXRayRequest),
            _ => throw new CoreException("Not suported Xray App"),
        };
    }

    /// <summary>
    /// GetRequiredService throws InvalidOperationException when TriosClient is not registered. If
    /// it is registered with a shared lifetime, assigning Settings overwrites the previous request
    /// on that same instance.
    /// </summary>
    private IXrayApp GetRequired(OpenXRayRequest openXRayRequest)
    {
        TriosClient client = _provider.GetRequiredService<TriosClient>();
        client.Settings = openXRayRequest;
        return client;
    }
}
