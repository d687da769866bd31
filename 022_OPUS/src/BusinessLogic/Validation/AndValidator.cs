/*
 * Combines several row validators so that a row is flagged only when every one of them reports an
 * error. Every validator runs first; if any one passes, the combined result carries no error,
 * otherwise their error messages are concatenated in list order.
 */
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Validation
{
    public class AndValidator : IInvoicedRowValidator
    {
        private readonly List<IInvoicedRowValidator> _validators;

        public AndValidator( List<IInvoicedRowValidator> validators )
        {
            _validators = validators;
        }

        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            var validationResults = _validators.Select( journalRowValidator2 => journalRowValidator2.Validate( rowToValidate , allRows ) ).ToList();

            if( !validationResults.All( res => res.HasError ) )
                return new ValidationResult( false );

            return new ValidationResult( true , validationResults.SelectMany( row => row.ErrorMessages ) );
        }
    }
}
