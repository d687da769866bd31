/*
 * Hands a request that failed back to the caller, flagged as an error.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
  [DataContract]
  public class FailedResponse : Response
  {
    public FailedResponse() : base()  {
   }

    /// <summary>
    /// Only this constructor sets HasError; the parameterless form leaves it false until it is set.
    /// </summary>
    public FailedResponse(Request pRequest) : base()
    {
      FailedRequest = pRequest;
      HasError = true;
    }

    [DataMember(Order = 1)]
    public Request FailedRequest { get; set; }
  }
}
