/*
 * Reads from the first table of a DataSet: whether it has rows, and a converted value from the
 * first row whose key column text matches.
 */
using System;
using System.Data;
using System.Linq;

namespace OPUS.BusinessLogic
{
    [Obsolete("Use OPUS.BusinessLogic.Extensions.SQLExtensionsClass instead")]
    public static class ExtensionsDataSet
    {
        public static Boolean HasData(this DataSet ds)
        {
            if (ds.Tables[0].Rows.Count > 0)
                return true;
            else
                return false;
        }
        public static T GetValue<T>(this DataSet ds, string keyColumn, string keyValue, string valueColumn)
        {
            // First throws InvalidOperationException when no row matches, and an out-of-range
            // error when the DataSet has no tables.
            DataRow Key = ds.Tables[0].AsEnumerable().Where(a => a[keyColumn].ToString() == keyValue).First();
            T value = (T)Convert.ChangeType(Key[valueColumn],typeof(T));
            return value;
        }
    }
}
