/*
 * Provides a surface list dialog with no logic of its own. The list box and both buttons are
 * exposed as properties, so the caller fills the list, reads the checked items and attaches
 * behaviour to OK. OK has no handler or DialogResult here, while Cancel closes the dialog through
 * its DialogResult.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmSurfacePicker : frmBase
    {
        private CheckedListBox checkedListBox1;
        private OpusButton cmdOk;
        private OpusButton cmdCancel;

        public frmSurfacePicker()
            : base()
        {
            this.InitializeComponent();
            // Runs after InitializeComponent, which creates the controls it renames.
            this.Translate();
        }

        public CheckedListBox SurfacePickerCheckedListBox
        {
            get { return this.checkedListBox1; }
        }

        public OpusButton CmdOk
        {
            get { return this.cmdOk; }
        }

        public OpusButton CmdCancel
        {
            get { return this.cmdCancel; }
        }

        ///<summary>
        /// Handle form translation
        ///</summary>
        public override void Translate()
        {
            // If a resource lookup fails, the designer texts such as "&Ok" and "&Cancel" remain,
            // and the error goes only to the trace.
            try
            {
                this.Text = Properties.Resources.frmSurfacePicker_Text;
                this.cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        private void InitializeComponent()
        {
            this.checkedListBox1 = new CheckedListBox();
            this.cmdOk = new OpusButton();
            this.cmdCancel = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            //
            // checkedListBox1
            //
            this.checkedListBox1.CheckOnClick = true;
            this.checkedListBox1.Location = new Point(0, 0);
            this.checkedListBox1.Name = "checkedListBox1";
            this.checkedListBox1.Size = new Size(216, 199);
            this.checkedListBox1.TabIndex = 0;
            //
            // cmdOk
            //
            this.cmdOk.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOk, OPUS.Main.Entity.None);
            this.cmdOk.Location = new Point(50, 208);
            this.cmdOk.Name = "cmdOk";
            this.permissionProvider.SetPermission(this.cmdOk, OPUS.Main.Permission.None);
            this.cmdOk.Size = new Size(80, 32);
            this.cmdOk.TabIndex = 1;
            this.cmdOk.Text = "&Ok";
            //
            // cmdCancel
            //
            this.cmdCancel.DialogResult = DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
            this.cmdCancel.Location = new Point(136, 208);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
            this.cmdCancel.Size = new Size(80, 32);
            this.cmdCancel.TabIndex = 2;
            this.cmdCancel.Text = "&Cancel";
            //
            // frmSurfacePicker
            //
            this.AcceptButton = this.cmdOk;
            this.AutoScaleBaseSize = new Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new Size(218, 248);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.checkedListBox1);
            this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            this.Name = "frmSurfacePicker";
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "Surfaces";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
