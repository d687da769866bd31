/*
 * Checks how long ago a row with a Kela fee was treated. Past the error age in months the row
 * fails; past the warning age it only gets a warning. A row without a treatment date is an error.
 */
using System;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class MaxAgeValidator : IInvoicedRowValidator
    {
        /// <summary>
        /// Both limits are counts of months added to the treatment date.
        /// </summary>
        private readonly int _errorAge;
        private readonly int _warningAge;

        public MaxAgeValidator( int errorAgeInMonths , int warningAgeInMonths )
        {
            _errorAge = errorAgeInMonths;
            _warningAge = warningAgeInMonths;
        }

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

            // AddMonths keeps the day but clamps it to the month end, so the 31st plus one month
            // lands on the 30th of a 30-day month. Today must be strictly later, so the limit day
            // itself still passes.
            DateTime errorDate = rowToValidate.TreatedDate.Value.AddMonths(_errorAge).Date;
            if( DateTime.Today > errorDate )
                return new ValidationResult( true , new[] { Resources.TreatmentTooOldForKelaReimbursement });

            DateTime warningDate = rowToValidate.TreatedDate.Value.AddMonths(_warningAge).Date;
            // Reached only when the error limit still holds. The warning goes in the fourth
            // argument, and the result stays free of errors.
            if( DateTime.Today > warningDate )
                return new ValidationResult( false , null , null ,
                    new[] { Resources.TreatmentNeedsToBeSentAsSoonAsPossible });


            return new ValidationResult(false);
        }
    }
}
