/*
 * Fails a row with a Kela fee when another row with a fee, treated on the same calendar day, has a
 * code starting with one of the exclusive prefixes. The comparison is limited to a chosen region:
 * anywhere in the mouth, the same tooth, or the same half jaw. The message lists the conflicting
 * codes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Validation
{
    public class MutuallyExclusiveValidator : IInvoicedRowValidator
    {
        private readonly ICollection<string> _exclusiveCodes;
        private readonly ExclusivityRegion _region;

        public MutuallyExclusiveValidator( ICollection<string> exclusiveCodes , ExclusivityRegion region = ExclusivityRegion.Mouth)
        {
            _exclusiveCodes = exclusiveCodes;
            _region = region;
        }

        public ValidationResult Validate( KelaInvoicedRow rowToValidate , KelaInvoicedRowCollection allRows )
        {
            if(rowToValidate.HasBeenReversed)
                 return new ValidationResult( false );

             //No fee = no validation
            if( rowToValidate.KelaFee <= 0 )
                return new ValidationResult( false );

            // Rows without a treatment date never match. For Tooth, nullable equality treats two
            // missing tooth numbers as the same tooth. Prefixes compare case-sensitively, so "A1"
            // matches "A12" but not "a12".
            IEnumerable<KelaInvoicedRow> rowsWithSameTeeth =
                allRows.Where(
                    row => row.RowId != rowToValidate.RowId &&
                           !row.HasBeenReversed &&
                           row.KelaFee > 0 &&
                           ( _region == ExclusivityRegion.Mouth ||
                             ( _region == ExclusivityRegion.Tooth && row.ToothNumber == rowToValidate.ToothNumber ) ||
                             ( _region == ExclusivityRegion.HalfJaw && SameHalfJaw( rowToValidate , row ) ) ) &&
                           ( ( rowToValidate.TreatedDate.HasValue && row.TreatedDate.HasValue && row.TreatedDate.Value.Date == rowToValidate.TreatedDate.Value.Date ) )
                           && _exclusiveCodes.Any( code => row.TreatmentCode.StartsWith( code ) ) );



            // Materialises the filter once, so that Any and the code list below do not evaluate it
            // twice.
            IList<KelaInvoicedRow> problemRows = rowsWithSameTeeth as IList<KelaInvoicedRow>
                ?? rowsWithSameTeeth.ToList();

            if( !problemRows.Any() )
                return new ValidationResult(false);

            // Codes are de-duplicated and sorted, so C, A, C becomes "A, C".
            var problemCodes = problemRows.Select( x => x.TreatmentCode ).Distinct().OrderBy(x => x);

            string problemCodeString = String.Join( ", " , problemCodes.ToArray() );


            string message = string.Format(Resources.TreatmentCodeCannotBeCombined , rowToValidate.TreatmentCode ,problemCodeString);
            
            return new ValidationResult(true, new []{message});
        }

        /// <summary>
        /// A row without a tooth number never shares a half jaw. Otherwise the values that
        /// Utilities.GetJaw returns for the two teeth are compared.
        /// </summary>
        private bool SameHalfJaw( KelaInvoicedRow currentRow , KelaInvoicedRow otherRow )
        {
            if( !currentRow.ToothNumber.HasValue )
                return false;
            
            if( !otherRow.ToothNumber.HasValue )
                return false;


            return Utilities.GetJaw( otherRow.ToothNumber.Value ) == Utilities.GetJaw( currentRow.ToothNumber.Value );
        }
    }

    
}
