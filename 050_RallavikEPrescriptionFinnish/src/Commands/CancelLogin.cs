/*
 * Describes the call that cancels a pending smart card login. The request root holds system_id and
 * a nested smart_card_login_cancel element with the login event id, the call is passed to
 * BaseHandler with the cancel path, and the response type is empty.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    public class CancelLogin : BaseHandler<CancelLogin.Request, CancelLogin.Response>
    {
        public CancelLogin()
            : base("/User/SmartCardLoginCancel")
        {
        }

        [SerializeAs(Name = "request")]
        public class Request
        {
            public Request(string systemId, string loginEventId)
            {
                SystemId = systemId;
                // Nesting puts login_event_id inside its own child element instead of beside
                // system_id.
                this.CancelationData = new SmartcardLoginCancel { LoginEventId = loginEventId };
            }

            [SerializeAs(Name = "system_id")]
            public string SystemId { get; set; }
            [SerializeAs(Name = "smart_card_login_cancel")]
            public SmartcardLoginCancel CancelationData { get; set; }
        }

        public class SmartcardLoginCancel
        {
            [SerializeAs(Name = "login_event_id")]
            public string LoginEventId { get; set; }
        }

        public class Response
        {

        }
    }
}
