namespace QuaroLin
{
    /// <summary>
    /// Sale transaction information carried by PaymentTransaction.SaleTransactionInformationXO
    /// (no member of it is read by the library).
    /// </summary>
    public class SaleTransactionInformationXO
    {
    }
}
