// Gap: SysvakHandlerBase, the base of the Sysvak handlers (found through the Sysvak.CommonTypes namespace they import).
// Written from its heirs: they override MessageType and MessageVersion and the MessageHandler members; the message
// surface (IMessage, as MessageSerializer hands the handlers on) and Validate, which no heir writes, sit here.
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.CommonTypes
{
    public abstract class SysvakHandlerBase : MessageHandler, IMessage
    {
        public abstract MessageType MessageType { get; }

        public abstract MessageVersion MessageVersion { get; }

        public void Validate()
        {
            SerializeMessage(true);
        }
    }
}
