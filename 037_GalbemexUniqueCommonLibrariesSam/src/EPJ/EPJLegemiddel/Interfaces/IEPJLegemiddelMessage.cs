// IEPJLegemiddelMessage (a message that carries the EPJ medication component) is named only by the PO message bases'
// declarations; nothing calls through it, so it names the message only.
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel.Interfaces
{
    public interface IEPJLegemiddelMessage
    {
    }
}
