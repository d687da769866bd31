namespace Rallavik.Service.Domain.Features.XRay.Models.Requests;

/// <summary>
/// Paths and patient fields passed when building a patient work list for a Facad launch.
/// </summary>
public class FacadXmlCommand
{
    public string PathToWorkList { get; set; }
    public string PathToExe { get; set; }
    public string PathToFolder { get; set; }
    public string PatientId { get; set; }
    public string PatientFirstName { get; set; }
    public string PatientLastName { get; set; }

}
