/*
 * Exposes four HTTP endpoints under the xray route, and each one works the same way: it builds a
 * query or command object from the application services, fills it from the request, calls Send and
 * returns the result as JSON. The two GET endpoints await their queries and pass the x-ray
 * factory. The startXray endpoint passes the app factory instead.
 */
using System.Threading.Tasks;
using Microsoft.AspNetCore.Mvc;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;

namespace Rallavik.Service.Wpf.Controllers
{
    [ApiController]
    [Route("xray")]
    public class XRayController : ControllerBase
    {
        private readonly IXrayAppFactory _appFactory;
        private readonly IXrayFactory _xrayFactory;

        /// <summary>
        /// Both factories come from dependency injection and are only handed on to the feature
        /// objects.
        /// </summary>
        public XRayController(IXrayAppFactory appFactory, IXrayFactory xrayFactory)
        {
            _appFactory = appFactory;
            _xrayFactory = xrayFactory;
        }

        [HttpGet]
        [Route("studies")]
        public async Task<JsonResult> Studies(string xrayName, string ssn)
        {
            // With ApiController, the simple string parameters bind from the query string by name.
            return new JsonResult(await new ApplicationServices.Features.XRay.GetXRayStudies.Query(_xrayFactory)
            {
                XrayName = xrayName,
                Ssn = ssn
            }.Send());
        }

        [HttpGet]
        [Route("images")]
        public async Task<JsonResult> Images(string xrayName, string ssn, string studyid)
        {
            return new JsonResult(await new ApplicationServices.Features.XRay.GetXRayImagesForStudy.Query(_xrayFactory)
            {
                XrayName = xrayName,
                Ssn = ssn,
                StudyId = studyid
            }.Send());
        }

        [HttpPost]
        [Route("startXray")]
        public JsonResult StartXray([FromBody] OpenXRayRequest request)
        {
            // Send is not awaited here, so whatever it returns is serialized directly.
            return new JsonResult(new ApplicationServices.Features.XRay.StartXrayService.Command(_appFactory)
            {
                OpenXRayRequest = request
            }.Send());
        }

        [HttpPost]
        [Route("generateFacadXml")]
        public JsonResult GenerateFacadXml([FromBody] FacadXmlCommand command)
        {
            // This command takes no factory and only receives the posted body.
            return new JsonResult(new ApplicationServices.Features.XRay.Facad.GenerateFacadXml.Command()
            {
                FacadXml = command
            }.Send());
        }
    }
}
