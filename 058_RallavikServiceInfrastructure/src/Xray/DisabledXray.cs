/*
 * Null-object IXRay with type None: it reports installed but not enabled, and both lookups return
 * new empty objects instead of null.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay;

namespace Rallavik.Service.Infrastructure.Xray;

public class DisabledXRay : IXRay
{
    public string Id { get; set; }
    public XRayType XRayType { get; set; }

    public DisabledXRay()
    {
        XRayType = XRayType.None;
    }

    public async Task<XRayPatient> GetPatient(string ssn, int? patientNumber)
        => await Task.FromResult(new XRayPatient());

    public async Task<XRayStudy> GetStudyById(XRayPatient patient, string uid)
        => await Task.FromResult(new XRayStudy());

    public bool IsEnabled()
        => false;

    public bool IsInstalled()
        => true;
}
