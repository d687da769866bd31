/*
 * Splits a list into consecutive chunks of at most size items; e.g. 250 items with size 100 give
 * chunks of 100, 100 and 50.
 */
using System.Collections.Generic;

namespace OPUS.UI.Main.Helper
{
    public static class ListExtension
    {
        public static List<List<T>> SplitList<T>(this List<T> me, int size = 100)
        {
            var list = new List<List<T>>();
            for (int i = 0; i < me.Count; i += size)
                list.Add(me.GetRange(i, System.Math.Min(size, me.Count - i)));
            return list;
        }
    }
}
