// UICommunication reads its rows with row["..."].NotDBNullString()/.NotDBNullInt(): the extension form of 022's Functions.NotDBNullString/NotDBNullInt (those stay plain methods: VB callers use them unqualified).
// Namespace OPUS.UI.Main, so that the reports and screens in its sub-namespaces that read rows this way (rptFiSV3_1015) see it too.
using OPUS.General;

namespace OPUS.UI.Main
{
    internal static class DBNullExtensions
    {
        internal static string NotDBNullString(this object o)
        {
            return Functions.NotDBNullString(o);
        }

        internal static int NotDBNullInt(this object o)
        {
            return Functions.NotDBNullInt(o);
        }

        // RecordTextUI reads the insurance rates this way.
        internal static decimal NotDBNullDecimal(this object o)
        {
            return Functions.NotDBNullDecimal(o);
        }
    }
}
