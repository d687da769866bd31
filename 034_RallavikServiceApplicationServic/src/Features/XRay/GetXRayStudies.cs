/*
 * Lists a patient's studies in a named x-ray system, pairing each study UID with its date as text.
 * The factory call sits outside the try and can throw, while lookup failures only set
 * ErrorMessage.
 */
using Rallavik.Service.ApplicationServices.Core;
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Utilities;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.XRay;

public class GetXRayStudies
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

        public async Task<Result> Send()
        {
            var _xray = _xrayFactory.Create(XrayName);
            var result = new Result();

            try
            {
                var patient = await _xray.GetPatient(Ssn);
                // An unknown patient is not an error: the result comes back with the empty study
                // list and no message.
                if(patient == null)
                {
                    return result;
                }

                // Select is deferred, so the items are built when Studies is enumerated. Dates are
                // shown as year-month-day followed by hours and minutes on a 24-hour clock.
                result.Studies = patient.Studies.Select(x => new ListItem<string>(x.UID, x.Date.ToString("yyyy-MM-dd HH:mm")));
            }
            catch (System.Exception e)
            {
                result.ErrorMessage = e.Message;
            }
            return result;
        }
    }

    public class Result : OperationResponse
    {
        public Result()
        {
            Studies = new List<ListItem<string>>();
        }

        public IEnumerable<ListItem<string>> Studies { get; set; }
    }
}
