// OpusGlobal.StartFKInfoWaitAnimation (007's record, after an FK claim reversal is sent; 018's claim window): the FK
// patient-info button tells that the update against FK runs. StartFKInfoWaitAnimation is the one of the left-out copy
// frmOPUS.PatientGlobalEvents.Competing.cs; its StartFKPatientInfoAnimation calls a button animation
// (OpusButton.StartAnimation) that 067's button lacks, so it is done here: 018's FK animation frames,
// one each 200 ms, for 50 seconds, after which the button shows its image again.
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.Dental;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private Timer _fkPatientInfoAnimation;

        private void StartFKInfoWaitAnimation(object sender, EventArgs e)
        {
            toolTip.SetToolTip(this.cmdFKPatientInfo, "Uppdatering mot FK sker detta tar ca 40 sekunder");
            // The animation runs for its 50 seconds (no refresh of the FK patient data stops it in this version).
            this.StartFKPatientInfoAnimation();
        }

        private void StartFKPatientInfoAnimation()
        {
            ImageList frames = UISeTVR2008.GetFKAnimationImageList();
            Image image = this.cmdFKPatientInfo.Image;
            DateTime end = DateTime.Now.AddMilliseconds(50000);
            int frame = 0;
            if (_fkPatientInfoAnimation != null)
                _fkPatientInfoAnimation.Dispose();
            _fkPatientInfoAnimation = new Timer { Interval = 200 };
            _fkPatientInfoAnimation.Tick += (s, e) =>
            {
                if (DateTime.Now < end)
                {
                    this.cmdFKPatientInfo.Image = frames.Images[frame++ % frames.Images.Count];
                    return;
                }
                ((Timer)s).Stop();
                this.cmdFKPatientInfo.Image = image;
            };
            _fkPatientInfoAnimation.Start();
        }
    }
}
