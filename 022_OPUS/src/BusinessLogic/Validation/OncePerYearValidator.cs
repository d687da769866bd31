/*
 * Fails a row with a Kela fee when another row with a fee, whose code starts with the configured
 * group (ignoring case), was treated in the same calendar year. The row's own code is not tested
 * against the group, and a row without a treatment date is an error.
 */
using System;
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class OncePerYearValidator : IInvoicedRowValidator
    {
        private readonly string _groupToCheck;

        /// <summary>
        /// The group must not be null: StartsWith throws ArgumentNullException for a null prefix as
        /// soon as another row reaches that test.
        /// </summary>
        public OncePerYearValidator( string groupToCheck)
        {
            _groupToCheck = groupToCheck;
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
                return new ValidationResult(true , new[]{"This row is missing a treatment date. This should not be possible for rows that are invoiced"});

            // Years are calendar years, not a rolling twelve months. A December and the following
            // January never conflict, while a January and a December of the same year do.
            int matches = allRows.Count( row => row.RowId != rowToValidate.RowId
                                             && row.TreatmentCode.StartsWith( _groupToCheck , StringComparison.InvariantCultureIgnoreCase )
                                             && row.TreatedDate.HasValue
                                             && !row.HasBeenReversed
                                             && row.KelaFee > 0
                                             && row.TreatedDate.Value.Year == rowToValidate.TreatedDate.Value.Year );

            string errorMessage = string.Format(Resources.DuplicateTreatmentOnTheSameYear , rowToValidate.TreatmentCode , rowToValidate.RegisteredDate.Year);
            
            if( matches > 0 )
                return new ValidationResult( true , new[] { errorMessage } , new[] { "TreatedDate", "TreatmentCode" });

            return new ValidationResult(false);
        }
    }
}
