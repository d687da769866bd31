// Members of frmOPUS.11.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.IO.Ports;
using System.ComponentModel;
using System.Data;
using System.Drawing.Text;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Dental;
using OPUS.Global;
using OPUS.Original;
using Rallavik.KRR;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using UltraWinGrid = Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler;
using Rallavik.BusinessLogic;
using OPUS.Main.Properties;
using Rallavik.EPrescription.Finnish;
using Resources = OPUS.Main.Properties.Resources;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {


        // waits for: ValidateRequest, which waits itself
        private object OpusGlobal_ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                return this.ValidateRequest(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }
        }


    }
}
