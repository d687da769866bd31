/*
 * Provider kinds with the explicit values 8 and 9, and transaction kinds Payment (0) and Refund
 * (1).
 */
namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;
#nullable disable

public enum PayTerminalTypeCloud
{
    Belrirex = 8,
    SwedbankPay = 9
}

public enum TransactionTypeEnum
{
    Payment,
    Refund
}
#nullable restore
