namespace OPUS.BusinessLogic.Validation
{
    /// <summary>
    /// Defines a contract for validating a CSV row, to see if it is eligible to be
    /// exported to Sofie or not.
    /// 
    /// Note, the CSV to Sofie is in reality a Kela version, which introduces the
    /// wrinkle that this validation exists, since some rules in Kela are slightly different
    /// from those in Sofie (and some are even related to some diagnosis/product
    /// combinations).
    /// 
    /// Note 2, this rule exists for both CSV and DFI (Finnish EDI), since 'Guard Rows'
    /// invoicing is vaildated by reading a CSV stream, the purpose of validation is the
    /// same (all rows are ok except any bad ones, which are skipped and not exported).
    /// </summary>
    public interface IInvoicedRowValidator
    {
        /// <summary>
        /// Validates a row, returning a ValidationResult to indicate whether the
        /// row is OK (empty error string) or not (error string has a description of that).
        /// </summary>
        ValidationResult Validate(KelaInvoicedRow rowToValidate, KelaInvoicedRowCollection allRows);
    }

    /// <summary>
    /// Defines the region where exclusivity rules apply
    /// </summary>
    public enum ExclusivityRegion
    {
        /// <summary>
        /// Exclusivity is checked per region, so two rows clash only within the same mouth, tooth
        /// or half jaw.
        /// </summary>
        Mouth, 
        Tooth, 
        HalfJaw 
    }
}
