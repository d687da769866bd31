/*
 * Fails a row with a Kela fee when another row with a fee was treated on the same calendar day
 * with the same code, or with a code starting with a configured group. The check can be limited to
 * rows on the same tooth. A row without a treatment date is an error.
 */
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class OncePerDayValidator : IInvoicedRowValidator
    {
        private readonly string _groupToCheck;
        private readonly bool _validatePerTooth;
        private readonly bool _exactMatch;

        public OncePerDayValidator(string groupToCheck = null, bool validatePerTooth = false)
        {
            _groupToCheck = groupToCheck;
            _validatePerTooth = validatePerTooth;
            // Exact matching applies only when no group is given. An empty group instead matches
            // other rows whose codes start with this row's own code.
            _exactMatch = groupToCheck == null;
        }

        public ValidationResult Validate(KelaInvoicedRow rowToValidate, KelaInvoicedRowCollection allRows)
        {
            if (rowToValidate.HasBeenReversed)
                return new ValidationResult(false);

            //No fee = no validation
            if (rowToValidate.KelaFee <= 0)
                return new ValidationResult(false);

            //Possible fix for HBG-1851: validation cannot work correctly without the treatment date
            if( !rowToValidate.TreatedDate.HasValue )
                return new ValidationResult( true , new[] { "This row is missing a treatment date. This should not be possible for rows that are invoiced" } );

            // With group "X", a row coded X1 conflicts with an X2 treated the same day; with no
            // group, it conflicts only with another X1. In per-tooth mode, nullable equality makes
            // two rows without tooth numbers count as the same tooth.
            string codeToMatch = string.IsNullOrEmpty(_groupToCheck) ? rowToValidate.TreatmentCode : _groupToCheck;
            
            //Find number of matches. 
            int numberOfMatches = allRows.Count(row => row.RowId != rowToValidate.RowId
                                                       && !row.HasBeenReversed
                                                       && row.KelaFee > 0
                                                       && (!_validatePerTooth || row.ToothNumber == rowToValidate.ToothNumber)
                                                       && CodeMatch(row, codeToMatch)
                                                       && row.TreatedDate.HasValue
                                                       && row.TreatedDate.Value.Date == rowToValidate.TreatedDate.Value.Date );

            string errorMessage = string.Format(Resources.DuplicateTreatmentOnTheSameDay , rowToValidate.TreatmentCode , rowToValidate.RegisteredDate.ToShortDateString());

            // A single other match is enough to fail. The field names TreatedDate and
            // TreatmentCode are passed along with the message.
            if (numberOfMatches > 0)
                return new ValidationResult(true, new[] { errorMessage } , new[] { "TreatedDate", "TreatmentCode" });

            return new ValidationResult(false);
        }

        /// <summary>
        /// Prefix matching uses the culture-sensitive, case-sensitive StartsWith overload.
        /// </summary>
        private bool CodeMatch(KelaInvoicedRow row, string codeToMatch)
        {
            if (_exactMatch)
                return row.TreatmentCode == codeToMatch;
            else
                return row.TreatmentCode.StartsWith(codeToMatch);
        }
    }
}
