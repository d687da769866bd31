/*
 * Declares the patient and image entry points of the 32-bit PmBridge.dll. RomexisApi calls these
 * only when Environment.Is64BitProcess is false, because a process can load only DLLs of its own
 * bitness. Each entry point returns the library's Int16 status, and SetLastError lets a caller
 * read Marshal.GetLastWin32Error afterwards.
 */
using System.Runtime.InteropServices;

namespace Rallavik.Service.Infrastructure.Xray.Apps.Romexis;

internal sealed class PmbPatient32
{
    /// <summary>
    /// ImageCount is passed by reference in both directions, so the library can write counts back
    /// into the caller's struct.
    /// </summary>
    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, EntryPoint = "DxSelectPatient_Ext", SetLastError = true)]
    public static extern Int16 DxSelectPatient_Ext(String strID, [Out, In] ref ImageCount pnImageCount);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, ExactSpelling = true, SetLastError = true)]
    public static extern Int16 DxUpdatePatientW_Ex(Byte[] bytID, String strFamilyName, String strFirstName, Byte[] bytBirthDate, string strDoctor, string strGender);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, ExactSpelling = true, SetLastError = true)]
    public static extern Int16 DxInsertPatientW_Ex(Byte[] bytID, String strFamilyName, String strFirstName, Byte[] bytBirthDate, String strDoctor, String strGender);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern Int16 DxAlwaysOnTop(Int16 nOnTop);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, ExactSpelling = true, SetLastError = true)]
    public static extern Int16 DxCaptureImage(Int16 nImageID);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, ExactSpelling = true, SetLastError = true)]
    public static extern Int16 DxSelectImage();

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern Int16 DxSetImageRetrievalWindowSize(Int16 nWindowSize);
}
