// ISysvakSokRequest is named only by SysvakSokRequestHandler's declaration; nothing calls through it.
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest.Interfaces
{
    public interface ISysvakSokRequest : IMessage
    {
    }
}
