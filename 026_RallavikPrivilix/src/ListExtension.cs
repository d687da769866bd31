/*
 * Splits a list into consecutive copied chunks of at most size items, e.g. 250 items with size 100
 * give 100, 100 and 50; an empty list gives no chunks, and size must be positive.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;


namespace Rallavik.Privilix
{
    public static class ListExtension
    {
        public static List<List<T>> SplitList<T>(this List<T> me, int size = 100)
        {
            var list = new List<List<T>>();
            for (int i = 0; i < me.Count; i += size)
                list.Add(me.GetRange(i, Math.Min(size, me.Count - i)));
            return list;
        }
    }
}
