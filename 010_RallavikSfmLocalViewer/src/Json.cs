/*
 * Defines the JSON shapes exchanged with the pipe client and the web page. Request is read from
 * each pipe line and TokenMessage from page messages. The response classes are serialized back as
 * replies or pushed as events, and TokenResponse is the only one built from another type.
 */
using Newtonsoft.Json;

namespace Rallavik.SfmLocalViewer
{
    /// <summary>
    /// Fields missing from a request keep their defaults, so a missing screenWidth or screenHeight
    /// reads as 0 and hide reads as false. The whole request JSON is also posted unchanged to the
    /// page.
    /// </summary>
    public class Request
    {
        [JsonProperty("command")]
        public string Command { get; set; }

        [JsonProperty("url")]
        public string Url { get; set; }

        [JsonProperty("portal")]
        public string Portal { get; set; }

        [JsonProperty("windowTitle")]
        public string WindowTitle { get; set; }

        [JsonProperty("hide")]
        public bool Hide { get; set; }
        
        [JsonProperty("screenWidth")]
        public int ScreenWidth { get; set; }
        
        [JsonProperty("screenHeight")]
        public int ScreenHeight { get; set; }
        
        [JsonProperty("organizationNumber")]
        public string OrganizationNumber { get; set; }

        [JsonProperty("pointOfCare")]
        public string PointOfCare { get; set; }

        [JsonProperty("userAgent")]
        public string UserAgent { get; set; }

        [JsonProperty("logFileName")]
        public string LogFileName { get; set; }

        [JsonProperty("userDataFolder")]
        public string UserDataFolder { get; set; }
    }
    
    /// <summary>
    /// Each of these four command-only responses serializes to a single command property. Callers
    /// set it to logout, loginTimeout, close and cancel respectively.
    /// </summary>
    public class LogoutResponse
    {
        [JsonProperty("command")]
        public string Command { get; set; }
    }
    
    public class LoginTimeoutResponse
    {
        [JsonProperty("command")]
        public string Command { get; set; }
    }

    public class CloseViewResponse
    {
        [JsonProperty("command")]
        public string Command { get; set; }
    }
    
    public class CancelActionResponse
    {
        [JsonProperty("command")]
        public string Command { get; set; }
    }

    public class TokenResponse
    {
        /// <summary>
        /// Renames page fields for the client: accessToken becomes code and patientTicketID becomes
        /// patientTicket. The kind is passed separately as login, refresh or the page's error kind.
        /// </summary>
        public TokenResponse(string kind, TokenMessage message)
        {
            Command = kind;
            Code = message.AccessToken;
            PatientTicket = message.PatientTicketId;
            SfmUrl = message.SfmUrl;
        }

        [JsonProperty("command")]
        public string Command { get; set; }

        [JsonProperty("code")]
        public string Code { get; set; }

        [JsonProperty("patientTicket")]
        public string PatientTicket { get; set; }

        [JsonProperty("sfmUrl")]
        public string SfmUrl { get; set; }
    }

    public class TokenMessage
    {
        [JsonProperty("kind")]
        public string Kind { get; set; }

        [JsonProperty("accessToken")]
        public string AccessToken { get; set; }

        [JsonProperty("patientTicketID")]
        public string PatientTicketId { get; set; }
        
        [JsonProperty("sfmUrl")]
        public string SfmUrl { get; set; }
    }
}
