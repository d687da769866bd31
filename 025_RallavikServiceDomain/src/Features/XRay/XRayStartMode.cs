/*
 * Lists the ways an X-ray program can be launched, from -1 to 6. Each Display name repeats the
 * member name, except None, whose name is empty.
 */
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Service.Domain.Features.XRay;

public enum XRayStartMode
{
    [Display(Name = "")]
    None = -1,
    [Display(Name = "Normal")]
    Normal = 0,
    [Display(Name = "Background")]
    Background = 1,
    [Display(Name = "BackgroundPreview")]
    BackgroundPreview = 2,
    [Display(Name = "BackgroundChange")]
    BackgroundChange = 3,
    [Display(Name = "ManualPreview")]
    ManualPreview = 4,
    [Display(Name = "OpenXrayApplicationAndGetPatientData")]
    OpenXrayApplicationAndGetPatientData = 5,
    [Display(Name = "GetPatientDataOnly")]
    GetPatientDataOnly = 6
}
