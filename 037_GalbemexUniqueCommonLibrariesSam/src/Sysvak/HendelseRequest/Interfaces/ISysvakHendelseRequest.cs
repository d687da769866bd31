// ISysvakHendelseRequest is named only by SysvakHendelseRequestHandler's declaration; nothing calls through it.
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest.Interfaces
{
    public interface ISysvakHendelseRequest : IMessage
    {
    }
}
