/*
 * Request and response pair for fetching arrival registration message settings. The request
 * carries no data. The response returns one settings set for English and one for the native
 * language.
 */
namespace Rallavik.Online.OnlineBooking.Commands.ArrivalRegistration
{
	using System.Runtime.Serialization;
	using Rallavik.Online.Infrastructure.Messaging;
	using Rallavik.Online.OnlineBooking.Model.ArrivalRegistration;

	public static class GetArrivalRegistrationSettings
    {
        [DataContract]
        public class Request : IRequest<Response>
        {
            public Request() { }
        }

        [DataContract]
        public class Response : BaseResponse
        {
            /// <summary>
            /// The parameterless constructor leaves both settings null, for serializers and for
            /// callers that fill the properties later.
            /// </summary>
            public Response() { }

            public Response(MessageSettings englishSettings, MessageSettings nativeSettings)
            {
                this.EnglishSettings = englishSettings;
                this.NativeSettings = nativeSettings;
            }

            [DataMember(Order = 1)]
            public MessageSettings EnglishSettings { get; set; }

            [DataMember(Order = 2)]
            public MessageSettings NativeSettings { get; set; }
        }
    }
}
