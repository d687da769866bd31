/*
 * Read-only snapshot of one invoiced journal row for the validators to read, plus one settable
 * slot where KelaInvoicedRowCollection.ValidateRows stores that row's outcome.
 */
using System;

namespace OPUS.BusinessLogic.Validation
{
    public class KelaInvoicedRow
    {

        public KelaInvoicedRow( int rowId , string treatmentCode , DateTime registeredDate , int? toothNumber , string toothSurface , string rowText , double kelaFee , double feeAmount , DateTime? treatedDate , bool hasBeenReversed , int examinationInterval )
        {
            RowId = rowId;
            TreatmentCode = treatmentCode;
            RegisteredDate = registeredDate;
            ToothNumber = toothNumber;
            ToothSurface = toothSurface;
            RowText = rowText;
            KelaFee = kelaFee;
            FeeAmount = feeAmount;
            // Derived once, at construction: a FeeAmount of 100 and a KelaFee of 30 give a patient
            // share of 70.
            PatientAmount = feeAmount - kelaFee;
            TreatedDate = treatedDate;
            HasBeenReversed = hasBeenReversed;
            ExaminationInterval = examinationInterval;
        }

        public string TreatmentCode
        {
            get;
            private set;
        }

        /// <summary>
        /// Validators compare RowId to skip the row being checked, because the collection they
        /// receive also contains that row.
        /// </summary>
        public int RowId
        {
            get;
            private set;
        }

        public DateTime RegisteredDate
        {
            get;
            private set;
        }

        public DateTime? TreatedDate
        {
            get;
            private set;
        }

        public int? ToothNumber
        {
            get;
            private set;
        }

        public string ToothSurface
        {
            get;
            private set;
        }

        public string RowText
        {
            get;
            private set;
        }

        /// <summary>
        /// The validators' fee checks treat zero or below as nothing to validate, so a fee that was
        /// read as missing and stored as 0 switches those checks off for the row.
        /// </summary>
        public double KelaFee
        {
            get;
            private set;
        }

        public double FeeAmount
        {
            get;
            private set;
        }

        public double PatientAmount
        {
            get;
            private set;
        }

        /// <summary>
        /// The only public setter. It stays null until ValidateRows assigns it.
        /// </summary>
        public ValidationResult ValidationResult
        {
            get;
            set;
        }

        /// <summary>
        /// Reversed rows are skipped both as the row being validated and as the rows it is compared
        /// with.
        /// </summary>
        public bool HasBeenReversed
        {
            get;
            private set;
        }

        public int ExaminationInterval
        {
            get;
            private set;
        }
    }
}
