/*
 * Loads a study's images from a named x-ray system and returns them as data URLs. Send creates the
 * system client through the factory, finds the patient by Ssn, fetches the study by StudyId and
 * flattens the images of every series into XRayImage entries.
 */
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.XRay;

public class GetXRayImagesForStudy
{
    public class Query : OperationRequest
    {
        private readonly IXrayFactory _xrayFactory;

        public Query(IXrayFactory xrayFactory)
        {
            _xrayFactory = xrayFactory;
        }

        public string XrayName { get; set; }
        public string Ssn { get; set; }
        public string StudyId { get; set; }

        public async Task<Result> Send()
        {
            // The client is created before the try, so a failing factory call throws from Send.
            // Later failures only fill ErrorMessage and leave the image list empty.
            var _xray = _xrayFactory.Create(XrayName);
            var result = new Result();
            try
            {
                var patient = await _xray.GetPatient(Ssn);
                var study = await _xray.GetStudyById(patient, StudyId);
                // Content goes behind a jpg data-URL prefix with a space after the comma, so
                // content ABC becomes "data:image/jpg;base64, ABC". ToList builds the images here,
                // inside the try.
                var images = study.Series.SelectMany(x => x.Images).Select(image => new XRayImage(image.Id, $"data:image/jpg;base64, {image.ImageContent}")).ToList();
                result.XrayImagesUrls = images;
            }
            catch (System.Exception e)
            {
                result.ErrorMessage = e.Message;
            }
            return result;
        }
    }

    public class Result
    {
        public Result()
        {
            // The list starts empty, so a failed lookup still returns a non-null collection.
            XrayImagesUrls = new List<XRayImage>();
        }

        public IList<XRayImage> XrayImagesUrls { get; set; }
        public string ErrorMessage { get; set; }
    }
}
