/*
 * Combines several row validators so that a row fails when any one of them fails. Every validator
 * runs, with no short-circuit, and all their error and warning messages are concatenated in list
 * order. An empty list gives no error.
 */
using System.Collections.Generic;
using System.Linq;

namespace OPUS.BusinessLogic.Validation
{
    public class OrValidator : IInvoicedRowValidator
    {
        private readonly List<IInvoicedRowValidator> _validators;

        public OrValidator( List<IInvoicedRowValidator> validators )
        {
            _validators = validators;
        }

        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            var validationResults = _validators.Select( journalRowValidator2 => journalRowValidator2.Validate( rowToValidate , allRows ) ).ToList();

            return new ValidationResult( validationResults.Any( res => res.HasError ) ,
                                         validationResults.SelectMany( row => row.ErrorMessages ),
                                         null ,
                                         validationResults.SelectMany( row => row.WarningMessages ));
        }
    }
}
