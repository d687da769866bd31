// For 006's ctrlRemittanceResponse: the kinds of a remittance response, whose codes the response's status
// (ServRprt_Status) stores: F complete (final), P preliminary, A supplement.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceResponseType
    {
        complete = 1,
        preliminary = 2,
        supplement = 3
    }
}
