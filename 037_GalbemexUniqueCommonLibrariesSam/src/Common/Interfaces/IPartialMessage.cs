// IPartialMessage is named by the payload handlers' interfaces (IDialogmeldingHandler, IDialogmelding11Handler,
// IEPJMessage, IIncomeRequestHandler) and VederlagstrekkHandler's "IPartialMessage implementation" region, which
// implements exactly IMessage's MessageType, MessageVersion and Validate: a message carried inside a MsgHead, that
// has no message id of its own (the counterpart of ICompleteMessage).
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces
{
	public interface IPartialMessage : IMessage
	{
	}
}
