/*
 * Norwegian account description texts held as compile-time constants. C# inlines const values into
 * the code that uses them, so changing a text needs those callers rebuilt.
 */
namespace OPUS.BusinessLogic.Const
{
    public class BellarenEconomyExternalAccount
    {
        public const string Fee_Text = "Salgsinntekt, unntatt avgiftsplikt";
        public const string Technician_Text = "Teknikerinntekt, unntat avgiftplikt";
        /// <summary>
        /// Landsting_Text and HonRedGrpG_Text differ from Discount_Text only by their group suffix,
        /// so callers choose among them by constant name.
        /// </summary>
        public const string Landsting_Text = "Rabatt og annen salgsinntektsreduksjon gr. D1";
        public const string HonRedGrpG_Text = "Rabatt og annen salgsinntektsreduksjon gr. D2/D3";
        public const string OutStanding_Text = "Utestående";
        public const string Cash_Text = "Kontant";
        public const string Card_Text = "Kort";
        public const string Post_Text = "Post";
        public const string Bank_Text = "Bankinnskudd";
        public const string Sales_Text = "Salgsinntekter, avgiftfrie";
        public const string Sales12_Text = "Salgsinntekter avgiftspliktig, lav sats";
        public const string Sales25_Text = "Salgsinntekter avgiftspliktig, høy sats";
        public const string Loss_Text = "Tap på fordringer";
        public const string Loss12_Text = "Tap på fordringer lav sats";
        public const string Loss25_Text = "Tap på fordringer høy sats";
        public const string Interest_Text = "Renter";
        public const string FinanceInc_Text = "Gebyrer";
        public const string Discount_Text = "Rabatt og annen salgsinntektsreduksjon";
    }
}
