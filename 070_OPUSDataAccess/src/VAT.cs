namespace OPUS.DataAccess
{
    /// <summary>
    /// VATID keys of the predefined VAT rows (OpusDBPredef.PopulateVAT: row 1 is ResText_Low, row 2 ResText_High);
    /// Update1265 writes the translated names back to these rows.
    /// </summary>
    public enum VAT
    {
        Low = 1,
        High = 2,
    }
}
