// For 032's EPrescriptionNorwayEpicrisisHelper, 007's journal, 006's dialogue: the kind of message being started when the
// patient has a prescription draft in the FM, which picks the warning shown. The members are those the code uses; the
// numbering follows first use.
namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public enum EPrescriptionDraftTypeMessage
    {
        ElectronicRemittance = 1,
        ElectronicRemittanceResponse = 2,
        Remittance = 3,
        RemittanceResponse = 4,
        Epicrisis = 5,
        OrderToDentist = 6
    }
}
