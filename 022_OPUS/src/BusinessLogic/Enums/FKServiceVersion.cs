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
        VersionFKInterface2b_8 = 8,
        // V1..V7: the same versions under the names of the 006/032 screens, which call the web methods
        // numbered one higher (V1 -> _V2 ... V7 -> _V8), as VersionFKInterface2ab_1 (-> _V2) ... 2b_8 (-> _V8) do
        V1 = VersionFKInterface2ab_1,
        V2 = VersionFKInterface2ab_2,
        V3 = VersionFKInterface2b_1,
        V4 = VersionFKInterface2b_2,
        V5 = VersionFKInterface2b_3,
        V6 = VersionFKInterface2b_5,
        V7 = VersionFKInterface2b_8,
        // Version1..Version7: the same versions under the names of 018's frmSeFKPatientActor, which calls the web
        // methods numbered one higher (Version1 -> TandenCheckPatient_V2/TandenRegisterPatient_V2 ... Version7 -> _V8)
        Version1 = VersionFKInterface2ab_1,
        Version2 = VersionFKInterface2ab_2,
        Version3 = VersionFKInterface2b_1,
        Version4 = VersionFKInterface2b_2,
        Version5 = VersionFKInterface2b_3,
        Version6 = VersionFKInterface2b_5,
        Version7 = VersionFKInterface2b_8
    }
}
