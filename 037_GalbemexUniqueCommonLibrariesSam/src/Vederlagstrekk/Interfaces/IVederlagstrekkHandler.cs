// IVederlagstrekkHandler is named only by VederlagstrekkHandler's declaration; nothing calls through it. It is the
// handler's interface as a partial message (the handler implements IPartialMessage beside it).
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk.Interfaces
{
    public interface IVederlagstrekkHandler : IPartialMessage
    {
    }
}
