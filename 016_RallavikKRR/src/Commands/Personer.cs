/*
 * Queries person records at "/rest/v1/personer" through BaseHandler. Request keeps up to 1000
 * identifiers and serializes them as a JSON string array, which Handle wraps in the request
 * object.
 */
using System.Collections.Generic;

using Newtonsoft.Json;

namespace Rallavik.KRR.Commands
{
    public class Personer : BaseHandler<Personer.Request>
    {
        public Personer()
            : base("/rest/v1/personer")
        {
        }

        public class Request : JsonFunctions
        {
            public List<string> SSNs { get; set; }

            public Request(string ssn)
            {
                SSNs = new List<string>() { ssn };
            }

            public Request(List<string> ssnList)
            {
                // Lists over 1000 keep only the first 1000 and the rest are dropped. Shorter lists
                // are stored by reference, not copied.
                if (ssnList.Count > 1000)
                {
                    SSNs = ssnList.GetRange(0, 1000);
                }
                else
                {
                    SSNs = ssnList;
                }
            }

            public object GetJsonBody(int adjustValue = 0)
            {
                // adjustValue is ignored, since only authorization depends on clock offsets.
                return JsonConvert.SerializeObject(SSNs);
            }
        }
    }
}
