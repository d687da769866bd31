// The members are those the code uses; the numbering follows first use.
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
        Version7 = VersionFKInterface2b_8,
        // The names of 018's frmTVR2008 pieces, each dispatching to the web methods _V2 .. _V8 as the names above:
        // release dates (SuperValidateTVR), interface numbers (SendPreAssessmentClaimRequest) and the FK
        // interface releases (TandenGetMessage)
        V2008_03 = VersionFKInterface2ab_1,
        V2008_09 = VersionFKInterface2ab_2,
        V2010_03 = VersionFKInterface2b_1,
        V2012_10 = VersionFKInterface2b_2,
        V2014_02 = VersionFKInterface2b_3,
        V2018_04 = VersionFKInterface2b_5,
        V2023_01 = VersionFKInterface2b_8,
        V08_00 = VersionFKInterface2ab_1,
        V09_00 = VersionFKInterface2ab_2,
        V10_00 = VersionFKInterface2b_1,
        V11_00 = VersionFKInterface2b_2,
        V12_00 = VersionFKInterface2b_3,
        V13_00 = VersionFKInterface2b_5,
        V14_00 = VersionFKInterface2b_8,
        FKServiceVersionFi52 = VersionFKInterface2ab_1,
        FKServiceVersionFi521SP1 = VersionFKInterface2ab_2,
        FKServiceVersionFi524SP1 = VersionFKInterface2b_1,
        FKServiceVersionFi4250 = VersionFKInterface2b_2,
        FKServiceVersionFi610 = VersionFKInterface2b_3,
        FKServiceVersionFi74 = VersionFKInterface2b_5,
        FKServiceVersionFi80 = VersionFKInterface2b_8,
        // The names of 018's frmTVR2008List pieces, each dispatching to _V2 .. _V8 as the names above: release
        // months (FillPaymentList, updateFromFK), response groups (mnuGetClaimID_Click) and interface releases
        // (the status change's TandenGetMessage/updateSeClaimMessage)
        Jan2016 = VersionFKInterface2ab_1,
        Mar2016 = VersionFKInterface2ab_2,
        Jan2018 = VersionFKInterface2b_1,
        Jan2021 = VersionFKInterface2b_2,
        Apr2024 = VersionFKInterface2b_3,
        ProgramDentalTrainingV2 = VersionFKInterface2b_5,
        ProgramDentalTrainingV3 = VersionFKInterface2b_8,
        Gruppl5 = VersionFKInterface2ab_1,
        Gruppl7 = VersionFKInterface2ab_2,
        Gruppl10 = VersionFKInterface2b_1,
        Gruppl13 = VersionFKInterface2b_2,
        Gruppl16 = VersionFKInterface2b_3,
        Gruppl19 = VersionFKInterface2b_5,
        Gruppl22 = VersionFKInterface2b_8,
        Version4_5_116 = VersionFKInterface2ab_1,
        Version4_6 = VersionFKInterface2ab_2,
        Version4_7 = VersionFKInterface2b_1,
        Version4_8 = VersionFKInterface2b_2,
        Version4_9 = VersionFKInterface2b_3,
        Version5_0 = VersionFKInterface2b_5,
        Version6_0 = VersionFKInterface2b_8,
        // 007's frmJrLinje.GetATBNumber: interface 2.0 counts the ATB amounts, 2.2 and later flag them; the first two
        // interface-2 versions in order.
        Version20 = VersionFKInterface2ab_1,
        Version22 = VersionFKInterface2ab_2,
        // 055's frmToday (the FK patient check of today's patients) names the versions by the web method each calls
        // (v2_0 -> TandenCheckPatients_V2 ... v8_0 -> _V8), as Version1..Version7 above.
        v2_0 = VersionFKInterface2ab_1,
        v3_0 = VersionFKInterface2ab_2,
        v4_0 = VersionFKInterface2b_1,
        v5_0 = VersionFKInterface2b_2,
        v6_0 = VersionFKInterface2b_3,
        v7_0 = VersionFKInterface2b_5,
        v8_0 = VersionFKInterface2b_8,
        // 018's frmSubscription2008List: the FK release dates, each dispatching to _V2 .. _V8 as the names above
        R20080902 = VersionFKInterface2ab_1,
        R20090410 = VersionFKInterface2ab_2,
        R20091001 = VersionFKInterface2b_1,
        R20100512 = VersionFKInterface2b_2,
        R20111001 = VersionFKInterface2b_3,
        R20140220 = VersionFKInterface2b_5,
        R20170331 = VersionFKInterface2b_8
    }
}
