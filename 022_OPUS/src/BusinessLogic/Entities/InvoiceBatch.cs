/*
 * Adds an invoice count, an amount sum and a short name to an exported invoice batch.
 */
using System.Data;

namespace OPUS.BusinessLogic.Entities
{
    public class InvoiceBatch : ExportedInvoiceBatchEntity
    {
        public int _NumOfInvoices { get; set; }
        public double _SumInBatch { get; set; }
        public string _ShortName { get; set; }
        public DataTable Table { get; set; }

        public InvoiceBatch()
        {
        }

        /// <summary>
        /// The base constructor maps the shared columns first; these three are cast directly, so
        /// DBNull there throws.
        /// </summary>
        public InvoiceBatch(DataRow row)
            : base(row)
        {
            this._NumOfInvoices = (int)row["NumOfInvoices"];
            this._SumInBatch = (double)row["SumInBatch"];
            this._ShortName = (string)row["ShortName"];
            this.Table = row.Table;
        }
    }
}
