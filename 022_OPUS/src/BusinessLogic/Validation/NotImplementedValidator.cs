/*
 * Fails every row it is given, reversed or not and whatever its fee, with a message naming the
 * treatment code.
 */
namespace OPUS.BusinessLogic.Validation
{
    public class NotImplementedValidator : IInvoicedRowValidator
    {
        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            return new ValidationResult(true , new[]
            {
                string.Format( "The validation is not implemented for treatments fo type {0}." , rowToValidate.TreatmentCode )
            });
        }
    }
}
