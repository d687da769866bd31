/*
 * Pairs numeric ledger account numbers with Swedish description texts, matched by name, so Fee
 * goes with Fee_Text and Vat1 with Vat1_Text. All are const, so their values are inlined into
 * callers at compile time and changing one needs those callers rebuilt. Several names share one
 * number and several share one text, so a number or a text cannot be mapped back to a single
 * constant name.
 */
namespace OPUS.BusinessLogic.Const
{
    public class EconomyLanvivioExternalAccountNo
    {
        public const int DayCashIncoming = 1582;        //Avr.konto dagskassa
        public const int GiftCertificate2 = 3113;       //presentkort
        public const int ChildDentalCare = 3230;        //Barntandvård
        /// <summary>
        /// PatientFee and FeeFK are both 3300, so a switch using both as case labels will not
        /// compile, and code comparing against either matches both.
        /// </summary>
        public const int PatientFee = 3300;             //Patientavgift
        /// <summary>
        /// HygienistFee, AssistantFee, Fee and RecycledCustomerLoss all equal 3000; any of them
        /// posts to the same account, and no two can be separate case labels.
        /// </summary>
        public const int HygienistFee = 3000;           //Patientavgift
        public const int AssistantFee = 3000;           //Patientavgift
        public const int CashDiff = 3770;               //Kassadifferens
        public const int OtherIncoming = 3996;          //Övr.rörelseintäkter
        public const int ChangesFeeFK = 3320;           //Förändring av fordran försäkringskassa
        public const int Cash = 1911;                   //Kontanter i växelkassa
        public const int Fee = 3000;                    //Patientavgifter
        public const int Vat1 = 2620;                   //Utgående moms 12%
        public const int Vat2 = 2610;                   //Utgående moms 25%
        public const int SFU = 1541;                    //Fordringar hos försäkringskassan inbetalningsfil
        public const int Interest = 8313;               //Dröjsmålsräntor
        /// <summary>
        /// Loss and LossFK share 6350, and their texts match as well.
        /// </summary>
        public const int Loss = 6350;                   //Kundförluster på fordran
        public const int Card = 1581;                   //Kontokort
        public const int POST = 1583;                   //Postgiro
        public const int Bank = 1584;                   //Bankgiro
        public const int Payable = 1520;                //Kundfordringar
        public const int PayableNotInvoiced = 1470;     //Kundfordringar ofakturerade
        public const int SFUNotInvoiced = 1540;         //Fordringar hos försäkringskassan
        public const int FeeFK = 3300;                  //Patientavgifter
        /// <summary>
        /// Technician is the only account here in the 4000 range.
        /// </summary>
        public const int Technician = 4625;             //Upphandlat lab (Opus labkostnad)
        public const int CentrInbet = 1585;             //Central inbetalning
        public const int FinanceInc = 3540;             //Gebyrer
        public const int LossFK = 6350;                 //kund förluster
        public const int RecycledCustomerLoss = 3000;   //Patientavgiter
        public const int PayedFK = 1586;                //Central inbetalning från Försäkringskassan
        public const int Sales12 = 3998;                //Övriga rörelseintäkter 12% moms
        public const int Sales25 = 3610;                //Försäljning varor 25% moms

        /// <summary>
        /// PatientFee_Text, HygienistFee_Text, AssistantFee_Text, Fee_Text and
        /// RecycledCustomerLoss_Text all hold the same text, as do Loss_Text and LossFK_Text.
        /// </summary>
        public const string DayCashIncoming_Text = "Avräkningskonto dagskassainsättning";
        public const string GiftCertificate2_Text = "Presentkort";
        public const string ChildDentalCare_Text = "Barn/ungdomstandvård (TV)";
        public const string PatientFee_Text = "Patientarvode";
        public const string HygienistFee_Text = "Patientarvode";
        public const string AssistantFee_Text = "Patientarvode";
        public const string CashDiff_Text = "Kassadifferens";
        public const string OtherIncoming_Text = "Övriga rörelseintäkter ej moms";
        public const string ChangesFeeFK_Text = "Förändr fordran FK";
        public const string Cash_Text = "Kontant/växelkassa";
        public const string Fee_Text = "Patientarvode";
        public const string Vat1_Text = "Utgående moms 12%";
        public const string Vat2_Text = "Utgående moms 25%";
        public const string SFU_Text = "Fordran FK betalfil";
        public const string Interest_Text = "Ränteintäkt dröjsmålsränta";
        public const string Loss_Text = "Konstaterade kundförluster";
        public const string Card_Text = "Fordringar för kontokort";
        public const string POST_Text = "Avräkningskonto plusgiro";
        public const string Bank_Text = "Bankgiro";
        public const string Payable_Text = "Fordran patient journalsystem";
        public const string PayableNotInvoiced_Text = "Pågående produktion";
        public const string SFUNotInvoiced_Text = "Fordran FK ersättningsbegäran";
        public const string FeeFK_Text = "Intäkt Försäkringskassan";
        public const string Technician_Text = "Opus Teknikerkostnad";
        public const string CentrInbet_Text = "Avräkningskonto centralt inbetalt";
        public const string FinanceInc_Text = "Faktureringsavgift momsfri";
        public const string LossFK_Text = "Konstaterade kundförluster";
        public const string RecycledCustomerLoss_Text = "Patientarvode";
        public const string PayedFK_Text = "Avräkningskonto inbetalt FK";
        public const string Sales12_Text = "Övriga rörelseintäkter 12% moms";
        public const string Sales25_Text = "Försäljning varor 25% moms";
    }
}
