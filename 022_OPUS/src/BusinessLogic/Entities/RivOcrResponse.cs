/*
 * Reports success, error id and message, plus payment records as text.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class RivOcrResponse
    {
        public int ErrorId;
        public string ErrorMessage;
        public bool Success;
        public string PaymentRecords;
    }
}
