/*
 * Carries a payment serial number fixed by the constructor; the private setter keeps handlers from
 * changing it.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    public class OpenIcelandSjukraPaymentHistoryEventArgs : EventArgs
    {
        public OpenIcelandSjukraPaymentHistoryEventArgs(int paymentSerialNumber)
        {
            this.PaymentSerialNumber = paymentSerialNumber;
        }

        public int PaymentSerialNumber { get; private set; }
    }
}
