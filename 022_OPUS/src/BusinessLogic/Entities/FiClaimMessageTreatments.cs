// For KelaController: a journal row settled under a KELA claim (table FiClaimMessageTreatments).
namespace OPUS.BusinessLogic.Entities
{
    public class FiClaimMessageTreatments
    {
        public int FiClaimMessage_ID { get; set; }
        public int Record_ID { get; set; }
    }
}
