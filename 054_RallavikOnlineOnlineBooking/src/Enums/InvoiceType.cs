/*
 * Invoice kinds with explicit values, which skip 6, 7 and 10 to 49.
 */
namespace Rallavik.Online.OnlineBooking.Enums
{
	public enum InvoiceType : int
	{
		Normal = 0,
		PaymentPlan = 1,
		PaymentPlanInstallment = 2,
		PlannedPaymentPlan = 3,
		PlannedPaymentPlanInstallment = 4,
		GatheredInvoice = 5,
		InterestInvoice = 8,
        PlannedInvoice = 9,
        HelfoInvoice = 50
	}
}
