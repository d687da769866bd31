/*
 * Orders CboItemOpus items by ascending ID, returning 0, 1 or -1.
 */
using System.Collections.Generic;
using OPUS.UI.General;

namespace OPUS.PayTerminals
{
    public class CboOpusComparer : IComparer<CboItemOpus>
    {
        /// <summary>
        /// Internal, so only this assembly can create instances.
        /// </summary>
        internal CboOpusComparer()
        {
        }

        /// <summary>
        /// Explicit implementation, reachable only through an IComparer&lt;CboItemOpus&gt;
        /// reference.
        /// </summary>
        int IComparer<CboItemOpus>.Compare(CboItemOpus x, CboItemOpus y)
        {
            if (x.ID == y.ID) return 0;
            if (x.ID > y.ID) return 1;
            return -1;
        }
    }
}
