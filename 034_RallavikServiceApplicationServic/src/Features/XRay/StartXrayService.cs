/*
 * Launches an x-ray application. Send registers the code-page encoding provider, creates the
 * service for OpenXRayRequest through the factory and starts it. Any failure during creation or
 * start becomes a CoreException with the x-ray-not-working message, so Success is only ever
 * returned as true.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.i18n;
using System;
using System.Text;

namespace Rallavik.Service.ApplicationServices.Features.XRay;

public class StartXrayService
{
    public class Command
    {
        private readonly IXrayAppFactory _xrayAppFactory;

        public Command(IXrayAppFactory xrayAppFactory)
        {
            _xrayAppFactory = xrayAppFactory;
        }

        public OpenXRayRequest OpenXRayRequest { get; set; }

        public Result Send()
        {
            // The registration makes legacy code-page encodings available to Encoding.GetEncoding.
            // It runs on every call, before the try.
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
            try
            {
                var service = _xrayAppFactory.Create(OpenXRayRequest);
                service.Start();
            }
            catch (SystemException)
            {
                throw new CoreException(Xray.Msg_XrayNotWorking);
            }
            catch
            {
                throw new CoreException(Xray.Msg_XrayNotWorking);
            }


            return new Result
            {
                Success = true,
            };
        }
    }

    public class Result
    {
        public bool Success { get; set; }
    }
}
