/*
 * Gives RomexisDimaxis one bitness-neutral set of PmBridge calls. Every method checks
 * Environment.Is64BitProcess, forwards to the matching 64-bit or 32-bit import class and returns
 * its status unchanged. P/Invoke resolves a DLL on first call, so only the library matching the
 * running process is ever loaded.
 */
namespace Rallavik.Service.Infrastructure.Xray.Apps.Romexis;

internal sealed class RomexisApi
{
    /// <summary>
    /// Image-type codes that RomexisDimaxis passes to CaptureImage for start modes E0, E2 and E3
    /// respectively.
    /// </summary>
    public const short DX_IT_PAN = 0x00;
    public const short DX_IT_INTRA = 0x02;
    public const short DX_IT_INTRACAM = 0x03;

    public static ulong StartApplication()
    {
        return Environment.Is64BitProcess ? PmbStart64.DxStart2() : PmbStart32.DxStart2();
    }

    /// <summary>
    /// imagesCount is forwarded by reference, so whatever the library writes into it reaches the
    /// caller; RomexisDimaxis treats a return of 0 as patient found.
    /// </summary>
    public static short SelectPatient(string patientId, ref ImageCount imagesCount)
    {
        return Environment.Is64BitProcess ? PmbPatient64.DxSelectPatient_Ext(patientId, ref imagesCount) : PmbPatient32.DxSelectPatient_Ext(patientId, ref imagesCount);
    }

    /// <summary>
    /// patientId and birthDate travel as raw bytes, so their encoding and terminating zero are the
    /// caller's responsibility.
    /// </summary>
    public static short UpdatePatient(byte[] patientId, string lastName, string firstName, byte[] birthDate, string doctor, string gender)
    {
        return Environment.Is64BitProcess
            ? PmbPatient64.DxUpdatePatientW_Ex(patientId, lastName, firstName, birthDate, doctor, gender)
            : PmbPatient32.DxUpdatePatientW_Ex(patientId, lastName, firstName, birthDate, doctor, gender);
    }

    public static short CreatePatient(byte[] patientId, string lastName, string firstName, byte[] birthDate, string doctor, string gender)
    {
        return Environment.Is64BitProcess
            ? PmbPatient64.DxInsertPatientW_Ex(patientId, lastName, firstName, birthDate, doctor, gender)
            : PmbPatient32.DxInsertPatientW_Ex(patientId, lastName, firstName, birthDate, doctor, gender);
    }

    public static short SetAlwaysOnTop(short onTop)
    {
        return Environment.Is64BitProcess ? PmbPatient64.DxAlwaysOnTop(onTop) : PmbPatient32.DxAlwaysOnTop(onTop);
    }

    public static short CaptureImage(short nImageID)
    {
        return Environment.Is64BitProcess ? PmbPatient64.DxCaptureImage(nImageID) : PmbPatient32.DxCaptureImage(nImageID);
    }

    public static short SelectImage()
    {
        return Environment.Is64BitProcess ? PmbPatient64.DxSelectImage() : PmbPatient32.DxSelectImage();
    }

    public static short SetImageRetrievalWindowSize(short nWindowSize)
    {
        return Environment.Is64BitProcess ? PmbPatient64.DxSetImageRetrievalWindowSize(nWindowSize) : PmbPatient32.DxSetImageRetrievalWindowSize(nWindowSize);
    }
}
