/*
 * Holds one exported invoice batch record, filled either by property setters or from a DataRow
 * whose columns carry the same names without the leading underscore.
 */
using System;
using System.Data;

namespace OPUS.BusinessLogic.Entities
{
    public class ExportedInvoiceBatchEntity
    {
        public Guid _ExportedInvoiceBatchGUID { get; set; }
        public DateTime _ExportedDate { get; set; }
        public int _User_ID { get; set; }
        public string _FileFormat { get; set; }
        public string _StatusBeforeExport { get; set; }
        public bool _Active { get; set; }
        public DateTime _SentDate { get; set; }


        public ExportedInvoiceBatchEntity()
        {

        }

        /// <summary>
        /// All columns except SentDate are cast directly, so a DBNull or mistyped value there
        /// throws InvalidCastException.
        /// </summary>
        public ExportedInvoiceBatchEntity(DataRow row)
        {
            this._ExportedInvoiceBatchGUID = (Guid)row["ExportedInvoiceBatchGUID"];
            this._ExportedDate = (DateTime)row["ExportedDate"];
            this._User_ID = (int)row["User_ID"];
            this._FileFormat = (string)row["FileFormat"];
            this._StatusBeforeExport = (string)row["StatusBeforeExport"];
            this._Active = (bool)row["Active"];

            // A null SentDate leaves the property at DateTime.MinValue.
            if (!Convert.IsDBNull(row["SentDate"])) { this._SentDate = (DateTime)row["SentDate"]; }
        }
    }
}
