/*
 * Delivered is 0, so an unset value of this type reads as Delivered.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess
{
    public enum MedaxessSMSReceiptStatus
    {
        Delivered,					// Delivered
        Failed						// Failed
    }
}
