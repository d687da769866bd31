/*
 * Requires a tooth number on each unreversed row that has a Kela fee. When the number is missing,
 * a message naming the treatment code is returned together with the field name ToothNumber.
 */
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{

    //Correct tooth must be used
    public class HasToothValidator : IInvoicedRowValidator
    {
        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            if( rowToValidate.HasBeenReversed )
                return new ValidationResult( false );

            //No fee = no validation
            if( rowToValidate.KelaFee <= 0 )
                return new ValidationResult( false );

            if ( rowToValidate.ToothNumber == null )
            {
                string errorMessage = string.Format(Resources.ToothNumberNeeded , rowToValidate.TreatmentCode);
                // The result is still built with false, so KelaInvoicedRowCollection.HasErrors
                // does not count it, while the message and field name are still handed to the
                // result.
                return new ValidationResult( false , new[] { errorMessage } , new[] { "ToothNumber" } );
            }
            return new ValidationResult( false );
        }
    }
}
