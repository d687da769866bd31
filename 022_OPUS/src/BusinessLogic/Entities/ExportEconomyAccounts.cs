/*
 * Keeps one double total for each internal account key of EconomiAccountInternNo, so callers can
 * reach an account by enum value instead of by property name. SetAmount overwrites a total,
 * IncreaseAmount adds to it, and GetAmount reads it back. All three switches send each key to the
 * same property, so a value written through one method is seen by the others and by the property
 * itself. A new instance holds 0.0 everywhere and no method resets the totals, so a fresh instance
 * is the only starting point for a clean accumulation.
 */
using Newtonsoft.Json;
#region NRW
using OPUS.BusinessLogic.Attributes;
using OPUS.Main;
namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// The totals are public read-write properties, so each can also be reached by name. If the
    /// object is written with Json.NET default settings, each property name becomes the JSON key.
    /// That makes County, not Landsting, the key for that account, and renaming a property changes
    /// the output.
    /// </summary>
    [InformationHolder]
    public class ExportEconomyAccounts
    {
        /// <summary>
        /// Each total is a plain auto-property with no checks: negative values, NaN and infinities
        /// are stored exactly as given, and a new instance starts at 0.0 in every one.
        /// </summary>
        public double Fee { get; set; }
        /// <summary>
        /// County is the property behind the EconomiAccountInternNo.Landsting key, so a search for
        /// a property named after that key will not find it.
        /// </summary>
        public double County { get; set; }
        /// <summary>
        /// Reached through the FinanceInc key; OtherFinanceIncome further down is likewise reached
        /// through OtherFinanceInc and is a separate total.
        /// </summary>
        public double FinanceIncome { get; set; }
        public double Sales { get; set; }
        public double Vat1 { get; set; }
        public double Vat2 { get; set; }
        public double Cash { get; set; }
        public double Card { get; set; }
        public double CashCard { get; set; }
        public double Payable { get; set; }
        public double PayableNotInvoiced { get; set; }
        public double Bank { get; set; }
        public double POST { get; set; }
        public double SFU { get; set; }
        public double SFUNotInvoiced { get; set; }
        public double Loss { get; set; }
        /// <summary>
        /// Loss12 and Loss25 are totals of their own beside Loss; no method here adds them together
        /// or derives one from another.
        /// </summary>
        public double Loss12 { get; set; }
        public double Loss25 { get; set; }
        public double AdmFee { get; set; }
        public double Interest { get; set; }
        public double FeeFK { get; set; }
        public double FeeLandsting { get; set; }
        public double FeeStrict { get; set; }
        public double CentrInbet { get; set; }
        public double Technician { get; set; }
        public double Invoiced { get; set; }
        public double OutStanding { get; set; }
        public double AnBet { get; set; }
        public double InbetMFaktura { get; set; }
        public double InvoicedFK { get; set; }
        public double PayedFK { get; set; }
        public double LossFK { get; set; }
        public double CashDiff { get; set; }
        public double DayCashIncoming { get; set; }
        public double ChildDentalCare { get; set; }
        public double OtherIncoming { get; set; }
        /// <summary>
        /// Shared by two keys, GiftCertificate and GiftCertificate2, in all three methods, so
        /// amounts booked under either key merge into this one total and cannot be read apart.
        /// </summary>
        public double GiftCertificate { get; set; }
        public double HygienistFee { get; set; }
        public double AssistantFee { get; set; }
        public double PatientFee { get; set; }
        public double ChangesFeeFK { get; set; }
        public double CentralPayment { get; set; }
        public double InvoiceFees { get; set; }
        public double OtherFinanceIncome { get; set; }
        public double RecycledCustomerLoss { get; set; }
        /// <summary>
        /// Sales12 and Sales25 are kept apart from Sales; nothing in this class keeps them in step
        /// or sums them into Sales.
        /// </summary>
        public double Sales12 { get; set; }
        public double Sales25 { get; set; }
        public double InvoicedSpecialCounty { get; set; }
        public double OutStandingSpecialCounty { get; set; }
        public double Discount { get; set; }
        /// <summary>
        /// Last of the totals. Adding an account needs a property here plus a matching case in
        /// SetAmount, IncreaseAmount and GetAmount. Without those cases the key is silently dropped
        /// on write and read back as 0.
        /// </summary>
        public double FeeSpecialCounty { get; set; }

        /// <summary>
        /// Replaces the total for internalAccount with amount, discarding whatever had been
        /// accumulated for that key. A key with no case falls through the switch without effect, so
        /// the value is lost without any error.
        /// </summary>
        public void SetAmount(EconomiAccountInternNo internalAccount, double amount)
        {
            // There is no default branch. SetAmount on an enum value missing from this list leaves
            // every property unchanged, and a later GetAmount for that value returns 0.
            switch (internalAccount)
            {
                case EconomiAccountInternNo.Fee: Fee = amount; break;
                // The key name differs from the property it writes: Landsting sets County.
                case EconomiAccountInternNo.Landsting: County = amount; break;
                case EconomiAccountInternNo.FinanceInc: FinanceIncome = amount; break;
                case EconomiAccountInternNo.Sales: Sales = amount; break;
                case EconomiAccountInternNo.Vat1: Vat1 = amount; break;
                case EconomiAccountInternNo.Vat2: Vat2 = amount; break;
                case EconomiAccountInternNo.Cash: Cash = amount; break;
                case EconomiAccountInternNo.Card: Card = amount; break;
                case EconomiAccountInternNo.CashCard: CashCard = amount; break;
                case EconomiAccountInternNo.Payable: Payable = amount; break;
                case EconomiAccountInternNo.PayableNotInvoiced: PayableNotInvoiced = amount; break;
                case EconomiAccountInternNo.Bank: Bank = amount; break;
                case EconomiAccountInternNo.POST: POST = amount; break;
                case EconomiAccountInternNo.SFU: SFU = amount; break;
                case EconomiAccountInternNo.SFUNotInvoiced: SFUNotInvoiced = amount; break;
                case EconomiAccountInternNo.Loss: Loss = amount; break;
                case EconomiAccountInternNo.Loss12: Loss12 = amount; break;
                case EconomiAccountInternNo.Loss25: Loss25 = amount; break;
                case EconomiAccountInternNo.AdmFee: AdmFee = amount; break;
                case EconomiAccountInternNo.Interest: Interest = amount; break;
                case EconomiAccountInternNo.FeeFK: FeeFK = amount; break;
                case EconomiAccountInternNo.FeeLandsting: FeeLandsting = amount; break;
                case EconomiAccountInternNo.FeeStrict: FeeStrict = amount; break;
                case EconomiAccountInternNo.CentrInbet: CentrInbet = amount; break;
                case EconomiAccountInternNo.Technician: Technician = amount; break;
                case EconomiAccountInternNo.Invoiced: Invoiced = amount; break;
                case EconomiAccountInternNo.OutStanding: OutStanding = amount; break;
                case EconomiAccountInternNo.AnBet: AnBet = amount; break;
                case EconomiAccountInternNo.InbetMFaktura: InbetMFaktura = amount; break;
                case EconomiAccountInternNo.InvoicedFK: InvoicedFK = amount; break;
                case EconomiAccountInternNo.PayedFK: PayedFK = amount; break;
                case EconomiAccountInternNo.LossFK: LossFK = amount; break;
                case EconomiAccountInternNo.CashDiff: CashDiff = amount; break;
                case EconomiAccountInternNo.DayCashIncoming: DayCashIncoming = amount; break;
                case EconomiAccountInternNo.ChildDentalCare: ChildDentalCare = amount; break;
                case EconomiAccountInternNo.OtherIncoming: OtherIncoming = amount; break;
                case EconomiAccountInternNo.GiftCertificate: GiftCertificate = amount; break;
                // Writes the same property as the GiftCertificate case, so
                // SetAmount(GiftCertificate, 100) followed by SetAmount(GiftCertificate2, 50)
                // leaves 50, and GetAmount returns 50 for either key.
                case EconomiAccountInternNo.GiftCertificate2: GiftCertificate = amount; break;
                case EconomiAccountInternNo.HygienistFee: HygienistFee = amount; break;
                case EconomiAccountInternNo.AssistantFee: AssistantFee = amount; break;
                case EconomiAccountInternNo.PatientFee: PatientFee = amount; break;
                case EconomiAccountInternNo.ChangesFeeFK: ChangesFeeFK = amount; break;
                case EconomiAccountInternNo.CentralPayment: CentralPayment = amount; break;
                case EconomiAccountInternNo.InvoiceFees: InvoiceFees = amount; break;
                case EconomiAccountInternNo.OtherFinanceInc: OtherFinanceIncome = amount; break;
                case EconomiAccountInternNo.RecycledCustomerLoss: RecycledCustomerLoss = amount; break;
                case EconomiAccountInternNo.Sales12: Sales12 = amount; break;
                case EconomiAccountInternNo.Sales25: Sales25 = amount; break;
                case EconomiAccountInternNo.InvoicedSpecialCounty: InvoicedSpecialCounty = amount; break;
                case EconomiAccountInternNo.OutStandingSpecialCounty: OutStandingSpecialCounty = amount; break;
                case EconomiAccountInternNo.Discount: Discount = amount; break;
                case EconomiAccountInternNo.FeeSpecialCounty: FeeSpecialCounty = amount; break;
            }
        }

        /// <summary>
        /// Adds amount to the current total for internalAccount with +=, so a negative amount
        /// reduces it. From a new instance, IncreaseAmount(Fee, 200) then IncreaseAmount(Fee, -50)
        /// leaves Fee at 150. Keys without a case are ignored, as in SetAmount.
        /// </summary>
        public void IncreaseAmount(EconomiAccountInternNo internalAccount, double amount)
        {

            // Calls on one instance must not overlap across threads. Each += is a separate read
            // and write with no locking, so two simultaneous additions to the same total can leave
            // only one of them.
            switch (internalAccount)
            {
                case EconomiAccountInternNo.Fee: Fee += amount; break;
                case EconomiAccountInternNo.Landsting: County += amount; break;
                case EconomiAccountInternNo.FinanceInc: FinanceIncome += amount; break;
                case EconomiAccountInternNo.Sales: Sales += amount; break;
                case EconomiAccountInternNo.Vat1: Vat1 += amount; break;
                case EconomiAccountInternNo.Vat2: Vat2 += amount; break;
                case EconomiAccountInternNo.Cash: Cash += amount; break;
                case EconomiAccountInternNo.Card: Card += amount; break;
                case EconomiAccountInternNo.CashCard: CashCard += amount; break;
                case EconomiAccountInternNo.Payable: Payable += amount; break;
                case EconomiAccountInternNo.PayableNotInvoiced: PayableNotInvoiced += amount; break;
                case EconomiAccountInternNo.Bank: Bank += amount; break;
                case EconomiAccountInternNo.POST: POST += amount; break;
                case EconomiAccountInternNo.SFU: SFU += amount; break;
                case EconomiAccountInternNo.SFUNotInvoiced: SFUNotInvoiced += amount; break;
                case EconomiAccountInternNo.Loss: Loss += amount; break;
                case EconomiAccountInternNo.Loss12: Loss12 += amount; break;
                case EconomiAccountInternNo.Loss25: Loss25 += amount; break;
                case EconomiAccountInternNo.AdmFee: AdmFee += amount; break;
                case EconomiAccountInternNo.Interest: Interest += amount; break;
                case EconomiAccountInternNo.FeeFK: FeeFK += amount; break;
                case EconomiAccountInternNo.FeeLandsting: FeeLandsting += amount; break;
                case EconomiAccountInternNo.FeeStrict: FeeStrict += amount; break;
                case EconomiAccountInternNo.CentrInbet: CentrInbet += amount; break;
                case EconomiAccountInternNo.Technician: Technician += amount; break;
                case EconomiAccountInternNo.Invoiced: Invoiced += amount; break;
                case EconomiAccountInternNo.OutStanding: OutStanding += amount; break;
                case EconomiAccountInternNo.AnBet: AnBet += amount; break;
                case EconomiAccountInternNo.InbetMFaktura: InbetMFaktura += amount; break;
                case EconomiAccountInternNo.InvoicedFK: InvoicedFK += amount; break;
                case EconomiAccountInternNo.PayedFK: PayedFK += amount; break;
                case EconomiAccountInternNo.LossFK: LossFK += amount; break;
                case EconomiAccountInternNo.CashDiff: CashDiff += amount; break;
                case EconomiAccountInternNo.DayCashIncoming: DayCashIncoming += amount; break;
                case EconomiAccountInternNo.ChildDentalCare: ChildDentalCare += amount; break;
                case EconomiAccountInternNo.OtherIncoming: OtherIncoming += amount; break;
                case EconomiAccountInternNo.GiftCertificate: GiftCertificate += amount; break;
                // Adds into the same total as the GiftCertificate case:
                // IncreaseAmount(GiftCertificate, 100) then IncreaseAmount(GiftCertificate2, 30)
                // leaves 130, which GetAmount returns for both keys.
                case EconomiAccountInternNo.GiftCertificate2: GiftCertificate += amount; break;
                case EconomiAccountInternNo.HygienistFee: HygienistFee += amount; break;
                case EconomiAccountInternNo.AssistantFee: AssistantFee += amount; break;
                case EconomiAccountInternNo.PatientFee: PatientFee += amount; break;
                case EconomiAccountInternNo.ChangesFeeFK: ChangesFeeFK += amount; break;
                case EconomiAccountInternNo.CentralPayment: CentralPayment += amount; break;
                case EconomiAccountInternNo.InvoiceFees: InvoiceFees += amount; break;
                // OtherFinanceInc adds to OtherFinanceIncome, which stays separate from
                // FinanceIncome.
                case EconomiAccountInternNo.OtherFinanceInc: OtherFinanceIncome += amount; break;
                case EconomiAccountInternNo.RecycledCustomerLoss: RecycledCustomerLoss += amount; break;
                case EconomiAccountInternNo.Sales12: Sales12 += amount; break;
                case EconomiAccountInternNo.Sales25: Sales25 += amount; break;
                // Totals are doubles, so repeated additions round in binary: adding 0.1 to 0.2
                // gives 0.30000000000000004 rather than 0.3. A single NaN amount makes the total
                // NaN for every later addition.
                case EconomiAccountInternNo.InvoicedSpecialCounty:  InvoicedSpecialCounty += amount;break;
                case EconomiAccountInternNo.OutStandingSpecialCounty: OutStandingSpecialCounty += amount; break;
                case EconomiAccountInternNo.Discount: Discount += amount; break;
                case EconomiAccountInternNo.FeeSpecialCounty: FeeSpecialCounty += amount; break;
            }
        }

        /// <summary>
        /// Returns the stored total for internalAccount by reading the same property that SetAmount
        /// and IncreaseAmount write for that key. This keeps the three methods symmetric, with the
        /// one exception of the two gift certificate keys sharing a property.
        /// </summary>
        public double GetAmount(EconomiAccountInternNo internalAccount)
        {
            switch (internalAccount)
            {
                // Each case returns directly, so no break is needed. The double returned is a
                // copy, so changing it in the caller does not touch the stored total.
                case EconomiAccountInternNo.Fee: return Fee;
                // Reads County for the Landsting key, matching the mapping used when writing.
                case EconomiAccountInternNo.Landsting: return County;
                case EconomiAccountInternNo.FinanceInc: return FinanceIncome;
                case EconomiAccountInternNo.Sales: return Sales;
                case EconomiAccountInternNo.Vat1: return Vat1;
                case EconomiAccountInternNo.Vat2: return Vat2;
                case EconomiAccountInternNo.Cash: return Cash;
                case EconomiAccountInternNo.Card: return Card;
                case EconomiAccountInternNo.CashCard: return CashCard;
                case EconomiAccountInternNo.Payable: return Payable;
                case EconomiAccountInternNo.PayableNotInvoiced: return PayableNotInvoiced;
                case EconomiAccountInternNo.Bank: return Bank;
                case EconomiAccountInternNo.POST: return POST;
                case EconomiAccountInternNo.SFU: return SFU;
                case EconomiAccountInternNo.SFUNotInvoiced: return SFUNotInvoiced;
                case EconomiAccountInternNo.Loss: return Loss;
                case EconomiAccountInternNo.Loss12: return Loss12;
                case EconomiAccountInternNo.Loss25: return Loss25;
                case EconomiAccountInternNo.AdmFee: return AdmFee;
                case EconomiAccountInternNo.Interest: return Interest;
                case EconomiAccountInternNo.FeeFK: return FeeFK;
                case EconomiAccountInternNo.FeeLandsting: return FeeLandsting;
                case EconomiAccountInternNo.FeeStrict: return FeeStrict;
                case EconomiAccountInternNo.CentrInbet: return CentrInbet;
                case EconomiAccountInternNo.Technician: return Technician;
                case EconomiAccountInternNo.Invoiced: return Invoiced;
                case EconomiAccountInternNo.OutStanding: return OutStanding;
                case EconomiAccountInternNo.AnBet: return AnBet;
                case EconomiAccountInternNo.InbetMFaktura: return InbetMFaktura;
                case EconomiAccountInternNo.InvoicedFK: return InvoicedFK;
                case EconomiAccountInternNo.PayedFK: return PayedFK;
                case EconomiAccountInternNo.LossFK: return LossFK;
                case EconomiAccountInternNo.CashDiff: return CashDiff;
                case EconomiAccountInternNo.DayCashIncoming: return DayCashIncoming;
                case EconomiAccountInternNo.ChildDentalCare: return ChildDentalCare;
                case EconomiAccountInternNo.OtherIncoming: return OtherIncoming;
                case EconomiAccountInternNo.GiftCertificate: return GiftCertificate;
                // Returns the shared gift certificate total, so this and the GiftCertificate case
                // always give the same number.
                case EconomiAccountInternNo.GiftCertificate2: return GiftCertificate;
                case EconomiAccountInternNo.HygienistFee: return HygienistFee;
                case EconomiAccountInternNo.AssistantFee: return AssistantFee;
                case EconomiAccountInternNo.PatientFee: return PatientFee;
                case EconomiAccountInternNo.ChangesFeeFK: return ChangesFeeFK;
                case EconomiAccountInternNo.CentralPayment: return CentralPayment;
                case EconomiAccountInternNo.InvoiceFees: return InvoiceFees;
                case EconomiAccountInternNo.OtherFinanceInc: return OtherFinanceIncome;
                case EconomiAccountInternNo.RecycledCustomerLoss: return RecycledCustomerLoss;
                case EconomiAccountInternNo.Sales12: return Sales12;
                case EconomiAccountInternNo.Sales25: return Sales25;
                case EconomiAccountInternNo.InvoicedSpecialCounty: return InvoicedSpecialCounty;
                case EconomiAccountInternNo.OutStandingSpecialCounty: return OutStandingSpecialCounty;
                case EconomiAccountInternNo.Discount: return Discount;
                case EconomiAccountInternNo.FeeSpecialCounty: return FeeSpecialCounty;
                // Any key without a case returns 0, which cannot be told apart from an account
                // that is listed but still holds 0.0.
                default: return 0;
            }
        }
    }
    #endregion
}
