using System;
using System.Data;

namespace Rallavik.BusinessLogic.Helpers {
    /// <summary>
    /// DataRow と DataSet を操作するためのヘルパです。DataRow::Item の番兵値 DBNull.Value を null
    /// に変換するほか、<see cref="Nullable"/><see cref="Int32"/>、
    /// <see cref="Nullable"/><see cref="DateTime"/>、
    /// <see cref="Nullable"/><see cref="Guid"/> の列を取得する専用メソッドを提供します。
    /// </summary>
    public static class DataRowHelper {
        /// <summary>
        /// DataSet の最初のテーブル、最初の行、最初の列を返します。DataSet が
        /// null であるか、いずれかのコレクションが空の場合は null を返します。
        /// </summary>
        public static object FirstCell(DataSet ds) {
            // The checks short-circuit in this order, so each index is only read after its
            // collection is known to be non-empty.
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0
                || ds.Tables[0].Columns.Count == 0) {
                return null;
            }

            return ds.Tables[0].Rows[0][0];
        }

        /// <summary>
        /// 指定した列の値を<see cref="Nullable"/><see cref="Int32"/>として返します。DataRow::Item
        /// の DBNull.Value は null に変換されます。
        /// </summary>
        public static Int32? GetInt(DataRow r, string col) {
            // An unknown column name throws instead of returning null.
            object o = r[col];
            // Convert.ToInt32 rounds fractional values to the nearest even number, so 2.5 gives 2
            // and 3.5 gives 4. Values outside the Int32 range throw OverflowException.
            return (o != DBNull.Value) ? Convert.ToInt32(o) : null;
        }

        /// <summary>
        /// 指定した列の値を文字列として返します。DataRow::Item の DBNull.Value は
        /// null に変換されます。
        /// </summary>
        public static string GetStr(DataRow r, string col) {
            object o = r[col];
            return (o != DBNull.Value) ? o.ToString() : null;
        }

        /// <summary>
        /// 指定した列の値を<see cref="Boolean"/>として返します。DataRow::Item の
        /// DBNull.Value は false に変換されます。
        /// </summary>
        public static Boolean GetBool(DataRow r, string col) {
            object o = r[col];
            // Numeric values give true when non-zero. Strings must be "True" or "False", ignoring
            // case, or a FormatException is thrown.
            return (o != DBNull.Value) ? Convert.ToBoolean(o) : false;
        }

        /// <summary>
        /// 指定した列の値を<see cref="Nullable"/><see cref="DateTime"/>として返します。
        /// DataRow::Item の DBNull.Value は null に変換されます。
        /// </summary>
        public static DateTime? GetDate(DataRow r, string col) {
            object o = r[col];
            return (o != DBNull.Value) ? Convert.ToDateTime(o) : null;
        }

        /// <summary>
        /// 指定した列の値を<see cref="Nullable"/><see cref="Guid"/>として返します。
        /// DataRow::Item の DBNull.Value は null に変換されます。
        /// </summary>
        public static Guid? GetGuid(DataRow r, string col) {
            object o = r[col];
            // The unboxing cast needs the stored value to be exactly a Guid. A string or byte[]
            // column throws InvalidCastException, unlike the Convert calls in the other getters.
            return (o != DBNull.Value) ? (Guid)o : null;
        }

        /// <summary>
        /// 指定した列の値を バイト配列として返します。 DataRow::Item の DBNull.Value
        /// は null に変換されます。
        /// </summary>
        public static byte[] GetBytes(DataRow r, string col) {
            object o = r[col];
            // Throws InvalidCastException if the column does not hold a byte array.
            return (o != DBNull.Value) ? (byte[])o : null;
        }
    }
}
