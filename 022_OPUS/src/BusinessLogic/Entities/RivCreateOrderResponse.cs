/*
 * Reports whether order creation succeeded, with error id and message.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class RivCreateOrderResponse
    {
        public int ErrorId;
        public string ErrorMessage;
        public bool Success;
    }
}
