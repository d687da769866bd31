/*
 * Holds all invoiced rows of one check and runs each row's validator against the whole list. It
 * then exposes the gathered messages and an overall error flag, both of which leave out reversed
 * rows.
 */
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Validation
{
    public class KelaInvoicedRowCollection : List<KelaInvoicedRow>
    {
        public void ValidateRows()
        {
            var validators = new Validators();
            foreach( KelaInvoicedRow kelaInvoicedRow in this)
            {
                // Passing this lets each validator compare the row with the others. The row itself
                // is also in the list, which is why validators exclude it by RowId.
                kelaInvoicedRow.ValidationResult =  validators.GetValidatorInstance(kelaInvoicedRow.TreatmentCode, kelaInvoicedRow.TreatedDate).Validate( kelaInvoicedRow , this );
            }
        }

        public IList<string> ErrorMessages
        {
            get { return this.Where( row => !row.HasBeenReversed ).Where( row => row.ValidationResult != null ).SelectMany( row => row.ValidationResult.ErrorMessages ).ToList(); }
        }

        public IList<string> ValidationMessages
        {
            // Reads each unreversed row's result, so ValidateRows must have run first.
            get { return this.Where( row => !row.HasBeenReversed ).SelectMany( row => row.ValidationResult.ValidationMessages ).ToList(); }
        }

        public bool HasErrors()
        {
            return this.Where( row => !row.HasBeenReversed && row.ValidationResult != null && row.ValidationResult.HasError ).Count() > 0;
        }
    }
}
