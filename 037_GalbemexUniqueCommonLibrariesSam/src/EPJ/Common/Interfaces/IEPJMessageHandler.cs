/*
 * Joins EPJ component metadata with cursor navigation and adds reading and writing of meta info.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.Interfaces
{
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.Common.XmlClasses;

    public interface IEPJMessageHandler : IEPJMessage, ICommonMessage
    {
        /// <summary>
        /// GetMetaInfo returns the type and the category as nullable enums, so they may come back
        /// null; the AddMetaInfo overloads take either the id and the reference, or the reference
        /// alone.
        /// </summary>
        void GetMetaInfo(out basiskomponenttype? basiskomponenttype, out string komponenttype, out informasjonskategori? informasjonskategori, out string komponentId, out string referanseViktigTilleggsinfo);
        void AddMetaInfo(string komponentId, string referanseViktigTilleggsinfo);
        void AddMetaInfo(string referanseViktigTilleggsinfo);
    }
}
