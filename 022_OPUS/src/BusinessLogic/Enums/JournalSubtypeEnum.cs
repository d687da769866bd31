// For 007's Journal.CancelRemittance: the kind of an electronic message's journal row, which the row's Kode tells:
// 22150 the electronic referral, 22850 its received reply (the codes Journal's delete treats so).
namespace OPUS.BusinessLogic.Enums
{
    public enum JournalSubtypeEnum
    {
        RemittanceRefferal = 22150,
        RemittaceResponse = 22850
    }
}
