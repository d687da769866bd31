// The handlers of Print > Insurance forms (the designer wires them): the claim forms and bills of 2007-2010, printed
// blank by 007's Service as the sibling items of the same menu are (PrintClassic, frmOPUS.Openers.cs): IA 05-06.12 and 05-06.20 (PrintIA050612/050620), the bills IA 05-06.14 and 05-06.16
// (PrintIA050614/050616), the collective claims IA 05-06.18 and 05-06.22 of 2008 and 2009 (PrintIA050618/050622/050622_09).
using System;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void mnuSkjemaTandbhdl_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050612);
        }

        private void mnuSkjemaTandbhdl08_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050620);
        }

        private void mnuRegningTandbhl_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050614);
        }

        private void mnuRegningKjeveOrt_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050616);
        }

        private void mnuSamleregningTrygdekontor_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050618);
        }

        private void mnuSamleregningTrygdekontor08_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050622);
        }

        private void mnuSamleregningTrygdekontor09_Click(object sender, EventArgs e)
        {
            PrintClassic(ClassicServiceObject.PrintIA050622_09);
        }
    }
}
