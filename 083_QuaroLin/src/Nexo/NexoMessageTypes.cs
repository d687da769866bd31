/*
 * Payment kind, normal or refund, and the input kinds a request can ask for, numbered from 0.
 */
namespace QuaroLin.Nexo
{
    public enum PaymentTypes
    {
        Normal,
        Refund
    }

    public enum InputRequestType
    {
        GetAnyKey,
        GetConfirmation,
        SiteManager,
        TextString,
        DigitString,
        DecimalString,
        GetFunctionKey,
        Password
    }
}
