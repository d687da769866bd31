// frmPrintRecallCard (and UIScheduler.AddRowsToAutoInvoiceAndDoInvoice, NullToDecimal) calls 022's Functions.NotDBNull*
// and OpusConvertDBNull.NullTo* conversions in the extension form (row["X"].NotDBNullInt()); 022 has them only as plain
// methods (018 holds the same for its own screens; Functions cannot take them, see there). These hand on to 022's conversions.
using OPUS.General;

namespace OPUS.UI.Scheduler
{
    internal static class NotDBNullExtensions
    {
        public static string NotDBNullString(this object o) { return Functions.NotDBNullString(o); }
        public static int NotDBNullInt(this object o) { return Functions.NotDBNullInt(o); }
        public static byte NotDBNullByte(this object o) { return Functions.NotDBNullByte(o); }
        public static int NullToInt(this object o) { return OpusConvertDBNull.NullToInt(o); }
        public static string NullToString(this object o) { return OpusConvertDBNull.NullToString(o); }
        public static byte NullToByte(this object o) { return OpusConvertDBNull.NullToByte(o); }
        public static decimal NullToDecimal(this object o) { return OpusConvertDBNull.NullToDecimal(o); }
    }
}
