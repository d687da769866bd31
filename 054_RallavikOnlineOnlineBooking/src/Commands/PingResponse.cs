/*
 * Returns a client version string on top of the fields shared by every response.
 */
using System.Runtime.Serialization;


namespace Rallavik.Online.OnlineBooking.Commands
{
    
    [DataContract]
    public class PingResponse : Response
    {

        [DataMember(Order= 2)]
        public string ClientVersion
        {  get;
            set;
        }
    }
}
