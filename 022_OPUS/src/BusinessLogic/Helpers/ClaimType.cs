// 062's cls_HELFO.IsBlockedForEea skips claims of no refund type (TKassen.Regningtype 0, the refund types' Ingen;
// 023's twin writes "Regningtype <> 0").
namespace OPUS.BusinessLogic.Helpers
{
    public enum ClaimType
    {
        NoRef = 0
    }
}
