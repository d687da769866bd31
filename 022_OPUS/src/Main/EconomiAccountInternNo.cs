// Written from its callers: the members are those the code uses; each value is the Account table's InternNo code
// where the first commit ties the member to one (007 clsAccounts keys its rows by InternNo and looks them up by member).
namespace OPUS.Main
{
    public enum EconomiAccountInternNo
    {
        // Codes by 022 EconomyLanvivioExternalAccountNo's external number and text per member, the same pair as in
        // 007 clsAccountItem.2.vb's President table (Case code -> ExternNo, AccountName).
        Cash = 100,
        Card = 101,
        Payable = 103,
        PayableNotInvoiced = 104,
        Bank = 105,
        POST = 106,
        SFU = 107,
        SFUNotInvoiced = 108,
        PayedFK = 155,
        LossFK = 156,
        Vat1 = 200,
        Vat2 = 201,
        Fee = 300,
        FinanceInc = 302,
        Interest = 305,
        FeeFK = 306,
        CentrInbet = 308,
        Technician = 309,
        Loss = 400,
        Sales12 = 406,
        Sales25 = 407,
        // Codes by account name in 007 clsAccountItem's tables (Landsting, Utestående, Fakturert, InbetMFaktura, Lt
        // andel, Försäljning/Salgsinntekter avgiftsfri, Tap på fordringer lav/høy sats, Rabatt, Särredovisat Landsting).
        Landsting = 301,
        OutStanding = 150,
        Invoiced = 151,
        InbetMFaktura = 153,
        FeeLandsting = 307,
        Sales = 303,
        Loss12 = 411,
        Loss25 = 412,
        Discount = 500,
        FeeSpecialCounty = 997,
        InvoicedSpecialCounty = 998,
        OutStandingSpecialCounty = 999,
        // Codes by 070's upgrade SQL: Kassadifferens (OpusUpdate.19) and Presentkort 3113 (OpusUpdate.6).
        CashDiff = 310,
        GiftCertificate2 = 702,
        // No code in the first commit: numbers new (below 100, clear of every Account code).
        CashCard = 3,
        ChangesFeeFK = 14,
        CentralPayment = 15,
        OtherFinanceInc = 20,
        GiftCertificate = 21,
        DayCashIncoming = 22,
        InvoicedFK = 26,
        InvoiceFees = 25,
        AnBet = 32,
        RecycledCustomerLoss = 35,
        AdmFee = 45,
        FeeStrict = 46,
        ChildDentalCare = 48,
        OtherIncoming = 49,
        HygienistFee = 50,
        AssistantFee = 51,
        PatientFee = 52,
        // 039's frmImport (LANVIVIO import of bank and post giro, currency, PRINO and savings rows) uses them; no code
        // in the first commit: numbers new.
        BG = 53,
        PG = 54,
        Valutakonto = 55,
        PRINO = 56,
        Bosparmedel = 57,
        // 007's clsAccounts checks that the accounts of the Bellaren and SIE economies exist (cash shortfall, means of
        // payment, credit and incoming-payment accounts); no code in the first commit: numbers new.
        GiroAvgang = 58,
        KasseAutomater = 59,
        Fordringer = 60,
        Betalinger = 61
    }
}
