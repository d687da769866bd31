/*
 * Null-tolerant helpers that lazily create or refill collections through ref parameters. They
 * create missing instances with Activator, which needs a public parameterless constructor.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    public class CollectionHelper
    {
        public static IEnumerator GetEnumerator(ICollection col, ref IEnumerator enumerator)
        {
            // A null collection returns null and leaves enumerator untouched. Otherwise the first
            // call caches a new enumerator, and later calls return that same one.
            if (col == null)
                return null;
            if (enumerator == null)
                enumerator = col.GetEnumerator();
            return enumerator;
        }

        public static void Copy<T>(IList source, ref T target) where T : class, IList
        {
            if (source == null)
                return;
            
            if (target == null)
                target = (T)System.Activator.CreateInstance(typeof(T));

            // Clearing first makes this a replace: a target holding [a, b] with source [c] ends as
            // [c].
            target.Clear();
            foreach (var m in source)
            {
                target.Add(m);
            }
        }

        public static void InitCollection<T>(ref T collection) where T : class, ICollection
        {
            if (collection == null)
                collection = (T)System.Activator.CreateInstance(typeof(T));
        }
    }
}
