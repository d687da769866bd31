// frmPaymentSpecification reads and writes the ClaimType column of SeClaimMessage under these
// names. The column holds 022's SeClaimMessageType (1 the claim, that the Tanden SQL selects as
// "ClaimType = 1"; 2 the correction case).
namespace OPUS.UI.Dental
{
    public enum ClaimType : short
    {
        Initial = (short)OPUS.Main.SeClaimMessageType.Claim,
        Correction = (short)OPUS.Main.SeClaimMessageType.CorrectionCase,
        // new: the claim message the payment specification's auto-correction makes for a paid claim Opus holds no
        // message of; no other SQL or enum gives its number, so it follows SeClaimMessageType's last (6).
        Invoicing = 7
    }
}
