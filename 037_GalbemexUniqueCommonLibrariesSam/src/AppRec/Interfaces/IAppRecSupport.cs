/*
 * Lets a message push its receiver, sender and original message id into an IAppRecHandler, take
 * the local organization idents, and report whether a receipt is to be created.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces
{
	using System.Collections.Generic;

	public interface IAppRecSupport
	{
		void SetAppRecReceiver(IAppRecHandler appRec);
		void SetAppRecSender(IAppRecHandler appRec);
		void SetOriginalMsgId(IAppRecHandler appRec);
		void SetMyOrganizationIdents(List<OrganizationIdent> idents);
		string OriginalMsgId { get; }
		bool CreateAppRec { get; }
	}
}
