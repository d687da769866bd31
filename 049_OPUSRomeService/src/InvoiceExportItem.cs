/*
 * A mutable holder for one invoice in an export: the constructor copies all eight arguments into
 * fields, and each property reads or writes one field with no checks.
 */
using System;

namespace OPUS.Rome.Service
{
    public class InvoiceExportItem
    {
        int _invoiceId;
        int _businessActorId;
        int _actorId;
        /// <summary>
        /// Filled from the constructor's gridRowIndex and exposed as GridRowIndex.
        /// </summary>
        int _gridRodIndex;
        /// <summary>
        /// Nullable, so an item can carry no export date; every other value is required by the
        /// constructor.
        /// </summary>
        DateTime? _exportDate;
        /// <summary>
        /// Held as a double, so amounts carry binary floating-point rounding.
        /// </summary>
        double _remainingAmount;
        Int16 _status;
        DateTime _dueDate;

        public InvoiceExportItem(
            int invoiceId,
            int businessActorId,
            int actorId,
            int gridRowIndex,
            DateTime? exportDate,
            double remainingAmount, 
            Int16 status, 
            DateTime dueDate)
        {
            _invoiceId = invoiceId;
            _businessActorId = businessActorId;
            _actorId = actorId;
            _gridRodIndex = gridRowIndex;
            _exportDate = exportDate;
            _remainingAmount = remainingAmount;
            _status = status;
            _dueDate = dueDate;
            
        }

        /// <summary>
        /// Setters change only this object; nothing here writes back to an invoice or a grid.
        /// </summary>
        public int InvoiceId
        {
            get { return _invoiceId; }
            set { _invoiceId = value; }
        }

        public int BusinessActorId
        {
            get { return _businessActorId; }
            set { _businessActorId = value; } 
        }

        public int ActorId
        {
            get { return _actorId; }
            set { _actorId = value; }
        }

        public int GridRowIndex
        {
            get { return _gridRodIndex; }
            set { _gridRodIndex = value; }
        }

        public DateTime? ExportDate
        {
            get { return _exportDate; }
            set { _exportDate = value; }
        }

        public double RemainingAmount
        {
            get { return _remainingAmount; }
            set { _remainingAmount = value; }
        }

        public Int16 Status
        {
            get { return _status; }
            set { _status = value; }
        }

        public DateTime DueDate
        {
            get { return _dueDate; }
            set { _dueDate = value; }
        }

    }
}
