/*
 * Receives the sender, the recipient and the message details for an application receipt in one
 * call.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces
{
	public interface IApprecInfoConsumer
	{
		void SetApprecInfo(HcpInfo sender, HcpInfo recipient, MessageInfo messageInfo);
	}
}
