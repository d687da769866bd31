/*
 * Two contracts: one supplies the sender, receivers, message details and own organization idents
 * that an application receipt needs, and the other accepts extra id and type pairs.
 */
using System.Collections.Generic;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec
{
    public interface IApprecInfoProvider
    {
        HcpInfo GetAppRecSenderInfo();
        HcpInfo GetAppRecReceiverInfo();
        List<HcpInfo> GetAppRecOtherReceiverInfo();
        MessageInfo GetApprecMessageInfo();
        List<OrganizationIdent> GetMyOrganizationIdents();
    }

    public interface IHcpIdContainer
    {
        void AddAdditionalId(string id, string type);
    }
}
