/*
 * Requires a row with a Kela fee to be the only treatment with a fee on its treatment day,
 * whatever the other rows' codes are. A missing treatment date is itself an error.
 */
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class OnlyTreatmentThatDayValidator : IInvoicedRowValidator
    {
        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
             if(rowToValidate.HasBeenReversed)
                 return new ValidationResult( false );

             //No fee = no validation
            if( rowToValidate.KelaFee <= 0 )
                return new ValidationResult( false );

             //Possible fix for HBG-1851: validation cannot work correctly without the treatment date
            if( !rowToValidate.TreatedDate.HasValue )
                    return new ValidationResult(true, new []{"This row is missing a treatment date. This should not be possible for rows that are invoiced"});

            // Only the Date part is compared, so different times on the same day still conflict.
            // Other rows without a treatment date are ignored.
            bool otherTreatmentsTheSameDay = allRows.Any(
                row => row.RowId != rowToValidate.RowId
                   && row.TreatedDate.HasValue
                   && !row.HasBeenReversed
                   && row.KelaFee > 0
                   &&  row.TreatedDate.Value.Date == rowToValidate.TreatedDate.Value.Date );

           if(!otherTreatmentsTheSameDay)
               return new ValidationResult(false);

            string errorMessage = string.Format(Resources.TreatmentNeedsToOnlyTreatmentThatDay , rowToValidate.TreatmentCode);
            // These field names are passed with the message to mark the date and the code.
            var errorFields = new []{"Date" , "TreatmentCode"};
            return new ValidationResult(true, new[] { errorMessage } , errorFields);
        }
    }
}
