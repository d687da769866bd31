/*
 * Internal header handler contract for EPJ messages. It joins the message head, shared party
 * handling and application receipt support with a tree of documents. Documents are added at the
 * top level or under a parent id, and they are selected or fetched by component id.
 * GetNextDocumentNode walks the tree, reporting each node's metadata together with its number of
 * children.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.Interfaces;
using App = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces
{
    internal interface IEPJMsgHeadHandler : IMsgHeadHandler,
                                            ICommonHandler,
                                            IAppRecSupport
    {
        string AddTopLevelDocument(IEPJMessage message);
        string AddDocument(string parentId, IEPJMessage message);
        void TargetTopLevelDocumentNode();
        void TargetDocumentNode(string komponentId);
        bool GetNextDocumentNode(out basiskomponenttype? basiskomponenttype, out string komponenttype, out informasjonskategori? informasjonskategori, out string komponentId, out int numberOfChildren);

		IEPJMessage GetDocument(string komponentId);
}
}
