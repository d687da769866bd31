// Written from its callers: the members are those the code uses; the numbering follows first use.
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
        // Added for 056's frmOPUS.Translate (economy button): NoEconomy is None; Classic (the classic economy module) new.
        NoEconomy = None,
        Classic = 31
    }
}
