// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum EconomyType
    {
        None = 0,
        Unknown = 0,
        President = 1,
        IntelliCount = 2,
        Extended = 3,
        Chnegeit = 4,
        Remisys_MedHealth = 5,
        OPEN_EK = 6,
        P = 7,
        O = 8,
        B = 9,
        G = 10,
        E = 11,
        R = 12,
        H = 13,
        HD = 14,
        HJ = 15,
        R6 = 16,
        Turnover = 17,
        RecallandPM = 18,
        Tandvard = 19,
        HOGIA = 20,
        Swedish = 21,
        Normal = 22,
        QuavoRo = 23,
        Drataren = 24,
        SJUKINTYGM = 25,
        TRIO = 26,
        // Added for 039's Evlevan.Main (cash day-book): used there, standing nowhere; values new.
        economySwedenTandOrtopedi = 27,
        economySwedenLANVIVIOFunk = 28,
        economySwedenOrtopedi = 29,
        economySwedenLANVIVIO = 30,
        // 039's frmAvstamning.vb tests Opus_Assistant where frmAvstamning.LoadAndButtons.vb tests EconomyType 4: the same type.
        Opus_Assistant = Chnegeit,
        // 039's frmMain (and frmRegistrera's ekBeställning, the booking economy) use it; value new.
        Booking = 31,
        // 039's frmRegistervård (the account types the owner may choose); value new.
        CompanyOwner = 32,
        // Added for 056's frmOPUS.Translate (economy button): NoEconomy is None; Classic (the classic economy module) new.
        NoEconomy = None,
        Classic = 33,
        // 007's frmTannlanradex reads its risk codes from CodeX in this economy (with MajorApplicationType.BookingSoftware); new.
        CapitationWithManualFee = 34,
        // 007's frmJrLinje shows the deflection report button in this economy (the external Solvono one); new.
        ExtSolvono = 35,
        // 056's main window names its economy button after the SIE export in this type; no other code gives a value: new, the next unused number.
        SIE5_UsingSIE5Only = 36,
        // 007's frmCfgAccLink looks for the account file of these economies' exports; no other code gives a value:
        // new, the next unused numbers.
        UKVP = 37,
        Ekspederingsapoteket = 38
    }
}
