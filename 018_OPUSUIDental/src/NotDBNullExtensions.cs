// frmSeFKPatientActor and frmTVR2008.RowSubsidies.Competing.cs call 022's Functions.NotDBNull* conversions
// in the extension form (row["X"].NotDBNullString()), which Functions does not offer. Functions itself cannot take
// it: the VB parts (039) call Functions' members unqualified, which would then bind to the extension on Me. These
// hand on to Functions.
using OPUS.General;

namespace OPUS.UI.Dental
{
    internal static class NotDBNullExtensions
    {
        public static string NotDBNullString(this object o) { return Functions.NotDBNullString(o); }
        public static int NotDBNullInt(this object o) { return Functions.NotDBNullInt(o); }
        public static bool NotDBNullBool(this object o) { return Functions.NotDBNullBool(o); }
    }
}
