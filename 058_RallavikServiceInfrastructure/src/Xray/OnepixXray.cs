/*
 * Implements IXRay over the CDRDATALib data factory and maps its patient, study, series and image
 * records into XRayPatient, XRayStudy, XraySeries and XRayImage. GetPatient finds the patient by
 * ID number and loads the study list without images; GetStudyById later fills one of those studies
 * with JPEG images encoded as Base64. Each query is a new object from the shared DataFactory. The
 * loops treat DoQuery's return as the result count and read results with GetData starting at 1.
 * All work runs synchronously, and the returned tasks are already complete.
 */
using CDRDATALib;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay;
using System.Drawing.Imaging;

namespace Rallavik.Service.Infrastructure.Xray;

public class OnepixXRay : IXRay
{
    public string Id { get; set; }
    public XRayType XRayType { get; set; }

    private CDRDataFactoryClass DataFactory { get; set; }
    public OnepixXRay()
    {
        DataFactory = new CDRDataFactoryClass();
        // Reports Schick, the type XRayFactory maps to this class.
        XRayType = XRayType.Schick;
    }

    public async Task<XRayPatient> GetPatient(string ssn, int? patientNumber)
    {
        ICDRDataQuery dataQuery = DataFactory.CreateDataQuery();
        dataQuery.Patient_IDNumber = ssn;
        // The SSN is tried first as the ID number; a zero result means no match, so the patient
        // number is tried next, and a null patientNumber sends a null ID.
        int result = dataQuery.DoQuery(SEARCH_LEVEL.SEARCH_PATIENT_LEVEL);

        if (result == 0)
        {
            dataQuery.Patient_IDNumber = patientNumber?.ToString();
            result = dataQuery.DoQuery(SEARCH_LEVEL.SEARCH_PATIENT_LEVEL);

            if (result == 0)
            {
                return await Task.FromResult((XRayPatient)null);
            }
        }

        // When several patients share the ID, only the first result is used.
        ICDRPatient onepixPatient = (ICDRPatient)dataQuery.GetData(1);

        XRayPatient xrayPatient = new XRayPatient
        {
            BirthDate = onepixPatient.BirthDate,
            Comments = onepixPatient.Comments,
            FirstName = onepixPatient.FirstName,
            LastName = onepixPatient.LastName,
            IDNumber = onepixPatient.IDNumber,
            OtherID = onepixPatient.OtherID,
            Sex = onepixPatient.Sex,
            UID = onepixPatient.UID,
        };

        // Studies are loaded here without series; images are added only by GetStudyById.
        xrayPatient.Studies = LoadStudies(xrayPatient.UID);

        return await Task.FromResult(xrayPatient);
    }

    public async Task<XRayStudy> GetStudyById(XRayPatient patient, string uid)
    {
        // The study is looked up in the patient object passed in, so that object must come from
        // GetPatient; an unknown uid throws a plain Exception.
        var study = patient.Studies.FirstOrDefault(x => x.UID == uid) ?? throw new Exception();
        // Fills the cached study object itself, so the patient's study list sees the loaded series
        // too.
        LoadThumbnailImages(study);
        return await Task.FromResult(study);
    }

    private void LoadThumbnailImages(XRayStudy study)
    {
        ICDRDataQuery studyDataQuery = DataFactory.CreateDataQuery();
        studyDataQuery.Study_UID = study.UID;
        int seriesResult = studyDataQuery.DoQuery(SEARCH_LEVEL.SEARCH_SERIES_LEVEL);
        // Clearing first lets repeated GetStudyById calls rebuild the series rather than add
        // duplicates.
        study.Series.Clear();

        for (int i = 1; i <= seriesResult; i++)
        {
            ICDRSeries onepixSerie = (ICDRSeries)studyDataQuery.GetData(i);
            ICDRDataQuery seriesDataQuery = DataFactory.CreateDataQuery();
            seriesDataQuery.Series_UID = onepixSerie.UID;
            int imagesResult = seriesDataQuery.DoQuery(SEARCH_LEVEL.SEARCH_IMAGE_LEVEL);

            // Series without images are left out of the study.
            if (imagesResult != 0)
            {
                XraySeries xraySerie = new()
                {
                    UID = onepixSerie.UID,
                };

                for (int j = 1; j <= imagesResult; j++)
                {
                    ICDRImage onepixImage = (ICDRImage)seriesDataQuery.GetData(j);

                    // An image is kept only when it has an ImageType and LoadImageData returns
                    // true; the JPEG is then read from ImageFileName plus ".jpeg", e.g. "abc"
                    // reads "abc.jpeg".
                    if (!string.IsNullOrEmpty(onepixImage.ImageType) && onepixImage.LoadImageData())
                    {
                        // Disposing the Image releases the file, which Image.FromFile keeps open
                        // until then.
                        using var image = System.Drawing.Image.FromFile(onepixImage.ImageFileName + ".jpeg");
                        var imageString = ImageToBase64(image, ImageFormat.Jpeg);

                        xraySerie.Images.Add(new XRayImage
                        {
                            Id = onepixImage.UID,
                            ImageContent = imageString,
                        });
                    }
                }
                study.Series.Add(xraySerie);
            }
        }
    }

    private IEnumerable<XRayStudy> LoadStudies(string patientUID)
    {
        List<XRayStudy> xrayStudies = new();
        ICDRDataQuery studyDataQuery = DataFactory.CreateDataQuery();
        studyDataQuery.Patient_UID = patientUID;
        int studiesResult = studyDataQuery.DoQuery(SEARCH_LEVEL.SEARCH_STUDY_LEVEL);

        // No studies yields an empty list, not null, so Studies can always be enumerated.
        if (studiesResult == 0) return xrayStudies;

        for (int i = 1; i <= studiesResult; i++)
        {
            ICDRStudy onepixStudy = (ICDRStudy)studyDataQuery.GetData(i);

            XRayStudy xrayStudy = new()
            {
                Accession = onepixStudy.Accession,
                Comments = onepixStudy.Comments,
                Date = onepixStudy.Date,
                Description = onepixStudy.Description,
                StudyID = onepixStudy.StudyID,
                UID = onepixStudy.UID,
                ReferringPhysician = onepixStudy.ReferringPhysician,
                ViewSetUID = onepixStudy.ViewSetUID,
            };

            xrayStudies.Add(xrayStudy);
        }
        return xrayStudies;
    }

    /// <summary>
    /// Saves the decoded image again in the given format into memory and returns those bytes as
    /// Base64, not the file's original bytes.
    /// </summary>
    private string ImageToBase64(System.Drawing.Image image, ImageFormat format)
    {
        using MemoryStream ms = new();
        image.Save(ms, format);
        byte[] imageBytes = ms.ToArray();
        return Convert.ToBase64String(imageBytes);
    }

    public bool IsEnabled()
        => true;

    public bool IsInstalled()
    {
        try
        {
            // Creating a query is the install check: any exception it raises means not installed.
            DataFactory.CreateDataQuery();
            return true;
        }
        catch
        {
            return false;
        }
    }
}
