
/*
 * Four debit categories, each tagged with a one-letter code, a DEB-prefixed code and an English
 * label.
 */
namespace Rallavik.SkaPa
{
    public enum DebitCategoryCodeType
    {
        [SkaPaOpusValue("N", "DEBNORM", "Normal debit")]
        NormalDebit,
        [SkaPaOpusValue("A", "DEBABO", "Subscription dental care")]
        SubscriptionDentalCare,
        [SkaPaOpusValue("B", "DEBBARN", "Child dental care. Age 0-19")]
        ChildDentalCare,
        [SkaPaOpusValue("P", "DEBPAT100", "Patient pay 100%")]
        PatientPay100Percent
    }
}
