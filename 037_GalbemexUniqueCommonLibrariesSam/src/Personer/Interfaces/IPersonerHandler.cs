// IPersonerHandler is named only by PersonerHandler's declaration, and MessageSerializer hands the handler on as an
// IMessage; nothing calls through the interface itself.
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer.Interfaces
{
    public interface IPersonerHandler : IMessage, ICommonMessage
    {
    }
}
