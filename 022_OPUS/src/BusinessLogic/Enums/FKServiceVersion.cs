// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FKServiceVersion
    {
        v1 = 1,
        VersionFKInterface2ab_1 = 2,
        VersionFKInterface2ab_2 = 3,
        VersionFKInterface2b_1 = 4,
        VersionFKInterface2b_2 = 5,
        VersionFKInterface2b_3 = 6,
        VersionFKInterface2b_5 = 7,
        VersionFKInterface2b_8 = 8
    }
}
