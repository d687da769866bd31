/*
 * A second X-ray type enum in the XRay namespace. Unlike the Models one, it has Default = 0 and
 * BridgeXRay = 29. Its Display attributes give UI names: Schick shows as "Onepix", Gendex as
 * "Gendex Vixwin" and Romexis as "Romexis/Dimaxis".
 */
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Service.Domain.Features.XRay
{
    public enum XRayType
    {
        None = -1,
        Default = 0,
        Carestream = 1,
        Digora = 2,
        [Display(Name = "Onepix")]
        Schick = 3,
        Sidexis = 4,
        Digident = 5,
        [Display(Name = "Gendex Vixwin")]
        Gendex = 6,
        Vipersoft = 7,
        DentalEye = 8,
        DentalVision = 9,
        [Display(Name = "Romexis/Dimaxis")]
        Romexis = 10,
        XVAssistant = 11,
        DBSWin = 12,
        CliniView = 13,
        CygnusMedia = 14,
        Onyx = 15,
        Custom = 16,
        ImageBank = 17,
        AnthosImage = 18,
        Facad = 19,
        QuickVision = 20,
        Sopro = 21,
        Dexis = 22,
        Mediadent = 23,
        OrthoAnalyzer = 24,
        RayMage = 25,
        Trios = 26,
        DentalStudio = 27,
        DtxStudioClinic = 28,
        BridgeXRay = 29,
        OnepixCloud = 30,
    }
}
