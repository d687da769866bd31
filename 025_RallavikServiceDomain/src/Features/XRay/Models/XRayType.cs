/*
 * Lists the X-ray programs that XRaySettingsDto recognises. None is -1 and nothing is defined for
 * 0, so an unparsed value (0) can be told apart. There is no member for 29.
 */
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.i18n;

namespace Rallavik.Service.Domain.Features.XRay.Models;

public enum XRayType
{
    None = -1,
    Carestream = 1,
    Digora = 2,
    Schick = 3,
    Sidexis = 4,
    Digident = 5,
    Gendex = 6,
    Vipersoft = 7,
    DentalEye = 8,
    DentalVision = 9,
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
    OnepixCloud = 30
}
