// 032's MainActorBaseUI stores the actor's account type (smallint AccountType) as these values and reads "1" as Plus
// (postal giro) and "2" as Bank (setOptAccountTypeValues).
namespace OPUS.Main
{
    public enum ActorAccountType : short
    {
        Plus = 1,
        Bank = 2
    }
}
