/*
 * Declares a private data holder nested in frmTVR2008 that pairs a treatment code and an integer
 * subsidy type with decimal amounts; it has no logic of its own.
 */
using System.Windows.Forms;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        private class TreatmentRow
        {
            public string TreatmentCode { get; set; }
            public int SubsidyType { get; set; }
            /// <summary>
            /// Decimal keeps these amounts in base ten, so sums of prices avoid binary
            /// floating-point rounding.
            /// </summary>
            public decimal Price { get; set; }
            public decimal ReferencePrice { get; set; }
            public decimal PatientPrice { get; set; }
            public decimal ATB { get; set; }
            public decimal STB { get; set; }
            public decimal STE { get; set; }
            public decimal HCP { get; set; }
        }
    }
}
