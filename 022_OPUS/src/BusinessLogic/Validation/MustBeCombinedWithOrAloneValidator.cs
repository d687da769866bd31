using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Validation
{
    /// <summary>
    /// Accepts a paid row when another paid row the same day belongs to one of the needed code
    /// groups.
    /// </summary>
    public class MustBeCombinedWithOrAloneValidator : IInvoicedRowValidator
    {
        private readonly ICollection<string> _neededCodeGroups;
        private readonly string _validationErrorMessage;

        //"neededCodeGroups" denotes the treatment code groups allowed. Use wildcards as specified in the "TakstStartsWith" parameter, e.g. "08250D*"
        public MustBeCombinedWithOrAloneValidator( ICollection<string> neededCodeGroups , string validationErrorMessage )
        {
            _neededCodeGroups = neededCodeGroups;
            _validationErrorMessage = validationErrorMessage;
        }

        /// <summary>
        /// Codes in the needed groups are matched by prefix with StartsWith.
        /// </summary>
        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
             if(rowToValidate.HasBeenReversed)
                 return new ValidationResult( false );

             //No fee = no validation
            if( rowToValidate.KelaFee <= 0 )
                return new ValidationResult( false );

            //More than 1 group on the same day CAN exist => no error

            var otherValidCodesToTheDay =
                allRows.Any(
                row => row.RowId != rowToValidate.RowId
                   && row.TreatedDate.HasValue
                   && !row.HasBeenReversed
                   && row.KelaFee > 0
                   && ( ( rowToValidate.TreatedDate.HasValue && row.TreatedDate.Value.Date == rowToValidate.TreatedDate.Value.Date ) )
                   && _neededCodeGroups.Any( code => row.TreatmentCode.StartsWith( code ) ) );

            // One matching row on the same day is enough to accept the row.
            if( otherValidCodesToTheDay )
                return new ValidationResult( false );
            
            // Any other unreversed row with a fee and the same treatment date counts here; rows without a treatment
            // date never match.
            bool invalidTreatmentsToThisTreatmentCodeTheSameDay = allRows.Any(
                row => row.RowId != rowToValidate.RowId
                   && row.TreatedDate.HasValue
                   && !row.HasBeenReversed
                   && row.KelaFee > 0
                   && ( ( rowToValidate.TreatedDate.HasValue && row.TreatedDate.Value.Date == rowToValidate.TreatedDate.Value.Date ) ) );

            if(invalidTreatmentsToThisTreatmentCodeTheSameDay)
                return new ValidationResult(true, new []{_validationErrorMessage});
            
            return new ValidationResult(false);
        }
    }
}
