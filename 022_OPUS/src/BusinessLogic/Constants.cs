// 062's cls_HELFO.IsBlockedForEea looks up the TKassen row of the unknown patient with it, where 023's twin passes the same
// actor (-32000, the MainActor row of ActorType -32000 that the claim writers read) as a number.
namespace OPUS.BusinessLogic
{
    public static class Constants
    {
        public const int UnknownActorId = -32000;
    }
}
