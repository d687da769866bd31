/*
 * SignalR hub whose typed IPkiReaderHub clients receive reader status sent by PcScReader through
 * IHubContext. It declares no client-callable methods.
 */
using Microsoft.AspNetCore.SignalR;
using Rallavik.Service.Domain.Features.Pki;

namespace Rallavik.Service.Infrastructure.Pki
{
    public class PkiReaderHub : Hub<IPkiReaderHub>
    {
        private readonly ISmartCardReader _reader;

        public PkiReaderHub(ISmartCardReader reader)
        {
            _reader = reader;
        }
    }
}
