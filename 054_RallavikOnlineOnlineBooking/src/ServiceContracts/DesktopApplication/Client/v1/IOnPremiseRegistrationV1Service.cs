/*
 * Exposes on-premise registration as a WCF contract over web HTTP with JSON: creating an address
 * for database IDs, connecting an address to databases, and disconnecting by address.
 */
using System.Collections.Generic;
using System.ServiceModel;
using System.ServiceModel.Web;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1
{
    /// <summary>
    /// The contract name leaves out the V1 suffix, so clients see IOnPremiseRegistrationService.
    /// </summary>
    [ServiceContract(Name = "IOnPremiseRegistrationService", Namespace = @"http://rallavik.online/api/backend/v1/IOnPremiseRegistrationService")]
    public interface IOnPremiseRegistrationV1Service
    {
        [WebInvoke(Method = "POST", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json)]
        [OperationContract()]
        OnPremiseAddress Create(IEnumerable<System.Guid> pDatabaseIDs);

        /// <summary>
        /// Overloads need distinct operation names, and Wrapped lets both parameters travel as JSON
        /// members of one body.
        /// </summary>
        [WebInvoke(Method = "POST", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json, BodyStyle = WebMessageBodyStyle.Wrapped)]
        [OperationContract(Name = "CreateWithChannelType")]
        OnPremiseAddress Create(IEnumerable<System.Guid> pDatabaseIDs, ChannelType channelType);

        /// <summary>
        /// Wrapped style is needed here because bare style allows only one body parameter.
        /// </summary>
        [WebInvoke(Method = "POST", RequestFormat = WebMessageFormat.Json, ResponseFormat = WebMessageFormat.Json, BodyStyle = WebMessageBodyStyle.Wrapped)]
        [OperationContract()]
        bool Connect(OnPremiseAddress pEndpointDescription, IEnumerable<System.Guid> pDatabases);

        [WebInvoke(Method = "DELETE", ResponseFormat = WebMessageFormat.Json)]
        [OperationContract()]
        void Disconnect(OnPremiseAddress pEndpointDescription);
    }
}
