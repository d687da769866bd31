/*
 * Flags a row that has a Kela fee when other rows in the same collection that also have a fee
 * carry treatment codes outside a given whitelist, and names those codes in the message. Reversed
 * rows and rows without a fee are skipped, both as the row being checked and as the rows it is
 * compared with.
 */
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class CanOnlyBeCombinedWithValidator : IInvoicedRowValidator
    {
        private readonly ICollection<string> _whiteList;

        public CanOnlyBeCombinedWithValidator( ICollection<string> whiteList )
        {
            _whiteList = whiteList;
        }

        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
             if(rowToValidate.HasBeenReversed)
                 return new ValidationResult( false );

             //No fee = no validation
            if( rowToValidate.KelaFee <= 0 )
                return new ValidationResult( false );

            // One other unreversed, non-whitelisted row with a fee is enough to fail, and the same
            // filter is repeated below to collect the codes. Dates are not compared, so the whole
            // collection counts.
            bool otherValidatableRowsFound = allRows.Any( row => row.RowId != rowToValidate.RowId
                                                            && !row.HasBeenReversed
                                                            && row.KelaFee > 0
                                                            && !_whiteList.Contains( row.TreatmentCode ));

            //Cannot be combined with other treatments? Then no validation needed
            if(!otherValidatableRowsFound)
                return new ValidationResult( false );


            var problemCodes = allRows
                .Where( row => row.RowId != rowToValidate.RowId )
                .Where( row => !row.HasBeenReversed && row.KelaFee > 0 && !_whiteList.Contains( row.TreatmentCode ) )
                .Select( row => row.TreatmentCode )
                .ToList()
                .Distinct();


            // Distinct codes are kept in first-seen order and joined without spaces, so rows coded
            // B, A, B give "B,A".
            string problemCodeString = string.Join( "," , problemCodes.ToArray() );

            string message = string.Format(Resources.TreatmentCodeCannotBeCombined , rowToValidate.TreatmentCode ,problemCodeString);

            return new ValidationResult( true , new[] { message } );
        }
    }
}
