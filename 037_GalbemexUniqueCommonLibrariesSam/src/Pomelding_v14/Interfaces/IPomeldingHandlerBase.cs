// IPomeldingHandlerBase of the PO component 1.4 is named only by PoV14meldingHandlerBase's declaration; nothing calls
// through it, so it names the message only (as ISysvakHendelseRequest does).
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v14.Interfaces
{
    public interface IPomeldingHandlerBase : IMessage
    {
    }
}
