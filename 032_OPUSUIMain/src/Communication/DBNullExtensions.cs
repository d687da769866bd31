// Written from its caller UICommunication, which reads its rows with row["..."].NotDBNullString()/.NotDBNullInt(): the
// extension form of 022's Functions.NotDBNullString/NotDBNullInt (those stay plain methods: VB callers use them unqualified).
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
    }
}
