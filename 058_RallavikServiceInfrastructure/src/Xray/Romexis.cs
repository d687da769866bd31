/*
 * A 16-bit image count struct and a short-backed status enum. The enum counts from Ok = 0 to
 * InvalidBirthDate = 20, then jumps to 29.
 */
namespace Rallavik.Service.Infrastructure.Xray;

internal struct ImageCount
{
    public short nImageCount;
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
    /// Any short from 21 to 28 cast to this enum has no named member.
    /// </summary>
    IncorrectDynamicPort = 29
}
