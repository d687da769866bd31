/*
 * Base for two-way converters between a business type and a data type: subclasses supply
 * single-item conversions, and the list overloads apply them to every element and return new
 * lists.
 */
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Adapters
{
    internal abstract class AdapterBase<TBusiness, TData>
        where TBusiness : new() where TData : new()
    {
        internal abstract TBusiness ToBusiness(TData data);
        internal abstract TData ToData(TBusiness business);

        internal List<TBusiness> ToBusiness(IEnumerable<TData> result)
        {
            return result.Select(ToBusiness).ToList();
        }

        internal List<TData> ToData(IEnumerable<TBusiness> result)
        {
            return result.Select(ToData).ToList();
        }
    }
}
