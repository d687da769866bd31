/*
 * Implements IXRay through native calls into PmBridge.dll. GetPatient selects a patient by SSN,
 * then by SSN without dashes, then by patient number, then reads each of that patient's images and
 * groups their IDs into one study per capture date, each with a single series. DxInquireImage
 * takes only an index, so it reads from whichever patient the last DxSelectPatient_Ext call
 * selected, and the two must run in that order. GetStudyById then saves each image of one study to
 * a file in RomexisImagesFolder and returns it as Base64, reusing a file that already exists.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay;
using Rallavik.Service.i18n;
using Rallavik.Windows.Utilities;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray;
public class RomexisXRay : IXRay
{
    /// <summary>
    /// Used only to pick the cached file extension through GetExtension.
    /// </summary>
    private const PmbImage.ImageFormat OutputFormat = PmbImage.ImageFormat.Jpeg;
    private readonly IFileClient _fileClient;
    private readonly XRayStartMode _startMode;
    public string Id { get; set; }
    public XRayType XRayType { get; set; }

    /// <summary>
    /// The image folder is created here, so GetImage can write into it later.
    /// </summary>
    public RomexisXRay(XRayStartMode startMode)
    {
        _fileClient = new FileSystemClient();
        _fileClient.CreateDirectory(CloudConnectApplication.RomexisImagesFolder);
        XRayType = XRayType.Romexis;
        _startMode = startMode;
    }

    public async Task<XRayPatient> GetPatient(string ssn, int? patientNumber)
    {
        var (patientDid, imageCount) = SelectPatient(ssn, patientNumber);

        // The image count alone decides the result: when it is zero, GetPatient returns null even
        // if a patient was selected.
        if (imageCount.nImageCount == 0)
        {
            return await Task.FromResult((XRayPatient)null);
        }

        var imageIdsByDate = GroupImageIdsByDate(imageCount);
        IEnumerable<XRayStudy> studies = GetStudies(imageIdsByDate);

        // UID is the ID string that SelectPatient used last, not a key from the library.
        XRayPatient xrayPatient = new()
        {
            UID = patientDid,
            Studies = studies,
        };

        return await Task.FromResult(xrayPatient);
    }

    /// <summary>
    /// Select patient by ssn or patient number
    /// </summary>
    /// <param name="ssn">Social security number</param>
    /// <param name="patientNumber">Patient number</param>
    /// <returns>Patient DID and image count</returns>
    private static (string, ImageCount) SelectPatient(string ssn, int? patientNumber)
    {
        ImageCount imageCount = new();

        // A return of 0 counts as success; the same imageCount is passed by ref to each attempt.
        if (PmbPatient.DxSelectPatient_Ext(ssn, ref imageCount) == 0)
        {
            return (ssn, imageCount);
        }

        // Needs a non-null ssn once the first attempt fails; e.g. "123456-7890" is retried as
        // "1234567890".
        var ssnWithoutDash = ssn.Replace("-", "");
        if (PmbPatient.DxSelectPatient_Ext(ssnWithoutDash, ref imageCount) == 0)
        {
            return (ssnWithoutDash, imageCount);
        }

        var patientNumberStr = patientNumber?.ToString();
        // The result of this last attempt is not checked, so the caller decides from the image
        // count alone.
        PmbPatient.DxSelectPatient_Ext(patientNumberStr, ref imageCount);

        return (patientNumberStr, imageCount);
    }

    /// <summary>
    /// Create studies grouped by date
    /// </summary>
    /// <param name="imageIdsGroupedByDate"></param>
    /// <returns>A list of studies grouped by date</returns>
    private static IEnumerable<XRayStudy> GetStudies(Dictionary<int, List<int>> imageIdsGroupedByDate)
    {
        var studies = new List<XRayStudy>();

        foreach (var group in imageIdsGroupedByDate)
        {
            // The key is a yyyyMMdd number, so its text serves as the study UID and is also parsed
            // into Date; a key that is not eight digits in year, month, day order makes ParseExact
            // throw FormatException.
            var uid = group.Key.ToString();
            var study = new XRayStudy
            {
                UID = uid,
                Date = DateTime.ParseExact(uid, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None)
            };

            // Romexis can only handle one series per study
            study.Series.Add(new XraySeries());

            // CreateImages writes into Series[0], so the single series must be added first.
            CreateImages(group.Value, study);

            studies.Add(study);
        }

        return studies;
    }

    /// <summary>
    /// Create images from image ids
    /// </summary>
    /// <param name="imageIds"></param>
    /// <param name="study"></param>
    private static void CreateImages(List<int> imageIds, XRayStudy study)
    {
        foreach (var imageId in imageIds)
        {
            // Only the ID is set here; ImageContent stays empty until GetStudyById fills it.
            study.Series[0].Images.Add(new XRayImage { Id = imageId.ToString() });
        }
    }

    /// <summary>
    /// Group image IDs by date
    /// </summary>
    /// <param name="imageCount">Patient image count</param>
    /// <returns>Dictionary with date as key and image IDs as values</returns>
    private static Dictionary<int, List<int>> GroupImageIdsByDate(ImageCount imageCount)
    {
        // lParam has 20 slots, equal to Indexes.MaxIndex, and is read at the positions named in
        // PmbImage.Indexes; the tooth mask is filled but never read.
        int[] lParam = new int[20];
        short[] arrToothMask = new short[33];
        var imageIdsByDate = new Dictionary<int, List<int>>();

        for (short i = 0; i < imageCount.nImageCount; i++)
        {
            // The native call writes each image's values into the arrays, starting from the first
            // elements passed by ref.
            PmbImage.DxInquireImage(i, ref lParam[0], ref arrToothMask[0]);
            var date = lParam[(int)PmbImage.Indexes.Date];

            // Images that share a date share one list, e.g. three images dated D, D and E give two
            // studies holding two IDs and one ID.
            if (!imageIdsByDate.ContainsKey(date))
            {
                imageIdsByDate.Add(date, new List<int>());
            }

            imageIdsByDate[date].Add(lParam[(int)PmbImage.Indexes.ImageId]);
        }

        return imageIdsByDate;
    }

    public async Task<XRayStudy> GetStudyById(XRayPatient patient, string uid)
    {
        // An unknown uid throws CoreException with the localized message that no studies were
        // found.
        var study = patient.Studies.FirstOrDefault(x => x.UID == uid) ?? throw new CoreException(i18n.Xray.Msg_StudiesNotFound);

        var fileExtension = GetExtension(OutputFormat);

        foreach (var image in study.Series[0].Images)
        {
            // Cache name from study UID and image ID, e.g. UID U and image 57 give
            // romexis_U_57.jpg.
            var filename = $"romexis_{uid}_{image.Id}.{fileExtension}";
            var filePath = _fileClient.GetFilePath(CloudConnectApplication.RomexisImagesFolder, filename);

            // An existing file is reused without asking the library again; otherwise GetImage
            // fetches the image, and if that fails ImageContent is set to null.
            image.ImageContent = File.Exists(filePath)
                ? Convert.ToBase64String(File.ReadAllBytes(filePath))
                : GetImage(image, filePath);
        }

        return await Task.FromResult(study);
    }

    private static string GetExtension(PmbImage.ImageFormat format)
    {
        if (format == PmbImage.ImageFormat.Jpeg) return "jpg";
        if (format == PmbImage.ImageFormat.Tiff) return "tif";
        return "bmp";
    }

    private static string GetImage(XRayImage image, string filePath)
    {
        // The path is sent as null-terminated UTF-8 bytes; nFileFormat 1 is Jpeg in
        // PmbImage.ImageFormat, which matches the jpg extension.
        var result = PmbImage.DxGetImageByID(int.Parse(image.Id), 1, 0, 1, Encoding.UTF8.GetBytes(filePath + "\0"));

        // A nonzero result means failure and yields null instead of an exception.
        if (result != 0)
        {
            return null;
        }

        return Convert.ToBase64String(File.ReadAllBytes(filePath));
    }

    public bool IsEnabled()
    {
        // Enabled only in the two start modes that fetch patient data; XRayFactory always passes
        // OpenXrayApplicationAndGetPatientData.
        if (_startMode == XRayStartMode.OpenXrayApplicationAndGetPatientData || _startMode == XRayStartMode.GetPatientDataOnly)
        {
            return true;
        }

        return false;
    }

    public bool IsInstalled()
    {
        try
        {
            // Installed means DxGetDBStatus returns 0; any exception, such as the DLL failing to
            // load, gives false.
            var rtValue = PmbStart.DxGetDBStatus();
            return rtValue == 0;
        }
        catch
        {
            return false;
        }
    }
}

/// <summary>
/// Entry points for start and database status; RomexisXRay.IsInstalled uses DxGetDBStatus as its
/// install check.
/// </summary>
internal sealed class PmbStart
{
    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern ulong DxStart2();


    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern short DxGetDBStatus();
}

/// <summary>
/// Image entry points and the short codes used with them; Indexes gives the positions in the
/// parameter array that DxInquireImage fills.
/// </summary>
internal sealed class PmbImage
{
    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern short DxInquireImage(short index, ref int lParams, ref short arrToothMask);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true, ExactSpelling = true)]
    public static extern short DxGetImageByID(int nImageID, short nConvertTo8bit, short nEnhance, short nFileFormat, byte[] byteFileName);

    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true, ExactSpelling = true)]
    public static extern short DxGetOverviewImageByID(int nImageID, short nFileFormat, byte[] byteFileName);

    internal enum ImageFormat : short
    {
        Tiff = 0,
        Jpeg = 1,
        Bitmap = 2,
        Png = 3,
        Dicom = 4
    }

    internal enum ImageType : short
    {
        Pan = 0,
        Ceph = 1,
        Intra = 2,
        Intracam = 3,
        Twain = 4,
        Scanner = 5,
        Cbct2DSnapshot = 6,
        Cbct3DSnapshot = 7,
        SurfaceScan = 8,
        Attachment = 9,
        SmartPan = 10,
        Planscan = 11,
    }

    /// <summary>
    /// Only Date and ImageId are read in this file, by GroupImageIdsByDate.
    /// </summary>
    internal enum Indexes : short
    {
        ImageType = 1,              //	Enum ImageType
        FileFormat = 2,             //	Enum FileFormat
        FileSize = 3,               //	File size of stored image in Byte 
        Date = 4,                   //	Expected YYYYMMDD
        Time = 5,                   //	Time when image was created in seconds
        Voltage = 6,                //	Voltage used for image creation
        Current = 7,                //	Current used for image creation
        ExpirationTime = 8,         //	Expiration time used for image creation
        PixelSize = 9,              //	Pixel size
        ImageId = 10,
        ImageSubType = 11,
        MaxIndex = 20
    }
}

/// <summary>
/// DxSelectPatient_Ext selects a patient by ID string and returns the image count through the ref
/// argument; SelectPatient treats 0 as success.
/// </summary>
internal sealed class PmbPatient
{
    // =============================================================
    // Patient
    // =============================================================
    [DllImport("PmBridge.dll", CharSet = CharSet.Auto, SetLastError = true)]
    public static extern short DxSelectPatient_Ext(string strID, ref ImageCount pnImageCount);
}
