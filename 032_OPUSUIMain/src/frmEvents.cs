/*
 * Sets up an "Events" dialog with a checked list: the constructor builds the controls, then swaps
 * in localized captions, and loading hides Cancel.
 */
using System;

namespace OPUS.UI.Main
{
    public partial class frmEvents : General.frmBase
    {
        public frmEvents()
        {
            InitializeComponent();
            // Runs after InitializeComponent so the buttons exist to relabel.
            Translate();
        }

        private void frmEvents_Load(object sender, System.EventArgs e)
        {
            this._cmdCancel.Visible = false;
        }

        private void Translate()
        {
            // On any failure, the designer captions "Events", "OK" and "Cancel" stay.
            try
            {
                this.Text = Properties.Resources.frmEvents_Text;
                this._cmdOk.Text = General.Properties.Resources.cmdOK_Text;
                this._cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            }
            catch
            {
                //if something goes wrong when translating the labels, do nothing
            }
        }
    }
}
