/*
 * Fallback validator that accepts every row and returns a plain no-error result.
 */
namespace OPUS.BusinessLogic.Validation
{
    public class DefaultValidator : IInvoicedRowValidator
    {
        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            return new ValidationResult( false );
        }
    }
}
