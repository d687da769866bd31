namespace OPUS.BusinessLogic.Extensions
{
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using OPUS.BusinessLogic.Entities;
    using System;

    /// <summary>
    /// Helpers that read only the first table of a DataSet, plus typed reads of a single value that
    /// treat DBNull as default.
    /// </summary>
    public static class SQLExtensionClass
    {
        /// <summary>
        /// Returns a list of ExportedInvoice.
        /// </summary>
        /// <returns>List of ExportedInvoice</returns>
        public static List<InvoiceExported> ToInvoiceExported(this DataSet ds)
        {
            var exportedInvoices = new List<InvoiceExported>();

            // Every method here assumes Tables[0] exists. An empty DataSet throws.
            foreach(DataRow row in ds.Tables[0].Rows)
            {
                exportedInvoices.Add(new InvoiceExported(row));
            }

            return exportedInvoices;
        }

        public static List<InvoiceBatch> ToExportedInvoiceBatch(this DataSet ds)
        {
            List<InvoiceBatch> invoiceBatches = new List<InvoiceBatch>();

            foreach (DataRow row in ds.Tables[0].Rows)
            {
                invoiceBatches.Add(new InvoiceBatch(row));
            }

            return invoiceBatches;
        }

        public static List<InvoiceExported> ToExportedInvoices(this DataSet ds)
        {
            List<InvoiceExported> invoices = new List<InvoiceExported>();
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                invoices.Add(new InvoiceExported(row));
            }

            return invoices;
        }

        /// <summary>
        /// Converts a list to a database formattet table (for example 1, 2, 3, 4, 5 etc.)
        /// </summary>
        /// <param name="list">The list which holds the values</param>
        /// <returns>Returns a string formatted as a database table</returns>
        public static string ToStringArray(this List<int> list)
        {
            if (list == null)
            {
                throw new Exception("List is null.");
            }

            // Produces a comma list with no spaces, for example 1,2,3. An empty list gives an
            // empty string.
            return String.Join(",", list.ToArray());
        }

        public static bool HasData(this DataSet ds)
        {
            if (ds.Tables[0].Rows.Count > 0)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        public static T GetValue<T>(this DataSet ds, string keyColumn, string keyValue, string valueColumn)
        {
            // Keys are compared as strings, so the key must match the column's ToString exactly.
            // If no row matches, First throws InvalidOperationException.
            DataRow dr = ds.Tables[0].AsEnumerable().Where(a => a[keyColumn].ToString() == keyValue).First();
            // ChangeType throws InvalidCastException on DBNull and does not work for a nullable T.
            return (T)Convert.ChangeType(dr[valueColumn], typeof(T));
        }

        /// <summary>Gets the value in the first row of the table of the specified column if not NULL</summary>
        /// <returns>The value of the column in the first row or null.</returns>
        public static object FirstRowOrDefault(this DataTable table, string columnName)
        {
            if (table == null)
            {
                throw new ArgumentNullException("table");
            }

            if (table.Rows.Count == 0)
            {
                return null;
            }

            // Throws ArgumentException when the column does not exist. A missing column is not
            // treated as null.
            object value = table.Rows[0][columnName];

            if (value != DBNull.Value)
            {
                return value;
            }

            return null;
        }

        /// <summary>Gets the value of the first row of the table and the specified column if not NULL</summary>
        /// <returns>The value or the default value of type T.</returns>
        public static T FirstRowOrDefault<T>(this DataTable table, string columnName)
        {
            if (table == null)
            {
                throw new ArgumentNullException("table");
            }

            if (table.Rows.Count == 0)
            {
                return default(T);
            }

            return table.Rows[0].NotDBNull<T>(columnName);
        }

        /// <summary>Gets the value of the first row of the table and the specified column from the first table in the dataset if not NULL</summary>
        /// <returns>The value or the default value of type T.</returns>
        public static T FirstRowOrDefault<T>(this DataSet dataset, string tableName, string columnName)
        {
            if (dataset == null)
            {
                throw new ArgumentNullException("dataset");
            }

            // A table that is missing gives default(T) instead of throwing.
            if (!dataset.Tables.Contains(tableName))
            {
                return default(T);
            }

            DataTable dt = dataset.Tables[tableName];

            if (dt == null)
            {
                return default(T);
            }

            return dt.FirstRowOrDefault<T>(columnName);
        }

        /// <summary>Gets the value of the first row of the first table and the specified column from the first table in the dataset if not NULL</summary>
        /// <returns>The value or the default value of type T.</returns>
        public static T FirstRowOrDefault<T>(this DataSet dataset, string columnName)
        {
            if (dataset == null)
            {
                throw new ArgumentNullException("dataset");
            }

            if (dataset.Tables.Count == 0)
            {
                return default(T);
            }

            DataTable dt = dataset.Tables[0];

            if (dt == null)
            {
                return default(T);
            }

            return dt.FirstRowOrDefault<T>(columnName);
        }

        /// <summary>If the value of the specified column in a row is not NULL return it</summary>
        /// <returns>The value from the row or the default value for type T</returns>
        public static T NotDBNull<T>(this DataRow row, string columnName)
        {
            if (row == null)
            {
                throw new ArgumentNullException("row");
            }
            
            object val = row[columnName];

            // A non-null row value is assumed here. DataRow stores null as DBNull, so the cell
            // value itself is never null.
            if (val.GetType() == typeof(DBNull))
            {
                return default(T);
            }
            else
            {
                // could be an enum
                if (typeof(T).IsEnum)
                {
                    // Enum columns are parsed from the value's text, so both a stored name and a
                    // stored number work.
                    return val.ToString().ParseEnum<T>();
                }

                // This is an unboxing cast, so T must match the stored type exactly. For example,
                // an int column read as long throws InvalidCastException.
                return (T)val;
            }
        }
    }
}
