/*
 * Native-facing types: a struct holding one 16-bit image count and a short-backed status enum.
 * Members run implicitly from Ok = 0 to InvalidBirthDate = 20, then IncorrectDynamicPort is fixed
 * at 29.
 */
namespace Rallavik.Service.Infrastructure.Xray.Apps.Romexis;

internal struct ImageCount
{
    public short NImageCount; // Number of images in patient database
}

internal enum PmBridgeStatus : short
{
    Ok,
    NotRunning,
    LoginFailed,
    PatientNotFound,
    InsertPatientFailed,
    UpdatePatientFailed,
    DeletePatientFailed,
    DeletePatientNotAllowed,
    LoginNotYetOk,
    Busy,
    InvalidImageIndex,
    PatientNotSelected,
    NoImagesFound,
    GetImageFailed,
    WriteImageFailed,
    RequiredFieldMissing,
    PatientExists,
    PatientIdConflict,
    ImageInLongTermArch,
    AmbiguousPatientId,
    InvalidBirthDate,
    /// <summary>
    /// Values 21 through 28 have no name, so casting such a short yields an unnamed enum value.
    /// </summary>
    IncorrectDynamicPort = 29
}
