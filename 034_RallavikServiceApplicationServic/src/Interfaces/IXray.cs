/*
 * Contract for an X-ray source: identity and type, enabled and installed checks, patient lookup by
 * ssn, and study lookup.
 */
using System.Threading.Tasks;
using Rallavik.Service.Domain.Features.XRay;

namespace Rallavik.Service.ApplicationServices.Interfaces;

public interface IXRay
{
    string Id { get; set; }
    XRayType XRayType { get; set; }
    Task<XRayPatient> GetPatient(string ssn, int? patientNumber = null);
    /// <summary>
    /// Takes an XRayPatient, such as one returned by GetPatient.
    /// </summary>
    Task<XRayStudy> GetStudyById(XRayPatient patient, string uid);
    bool IsEnabled();
    bool IsInstalled();
}
