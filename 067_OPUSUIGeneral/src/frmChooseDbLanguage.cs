/*
 * Shows a dialog for choosing between two cultures, fi-FI and sv-FI, for the database language.
 * The constructor translates the label and button, then fills the combo box with fi-FI preselected
 * only when the current UI culture equals it, otherwise sv-FI. The ShowDialog overload returns the
 * dialog result and writes the chosen culture's IETF tag into its ref argument.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General
{
    public class frmChooseDbLanguage : frmBase
    {
        private System.ComponentModel.IContainer components;
        private OpusComboBox cboLanguages;
        private OpusButton cmdOK;
        private OpusLabel lblHeadline;

        public frmChooseDbLanguage()
        {
            InitializeComponent();

            // Runs after InitializeComponent, because it writes to controls that only exist once
            // that call has created them.
            Translate();

            FillCboLanguages();


        }

        public void FillCboLanguages()
        {
            cboLanguages.Items.Add(System.Globalization.CultureInfo.CreateSpecificCulture("fi-FI"));
            cboLanguages.Items.Add(System.Globalization.CultureInfo.CreateSpecificCulture("sv-FI"));
            cboLanguages.DisplayMember = "DisplayedName";
            cboLanguages.ValueMember = "ID";

            if (System.Globalization.CultureInfo.CurrentUICulture.Equals(System.Globalization.CultureInfo.CreateSpecificCulture("fi-FI")))
            {
                // New CultureInfo instances still select the added items, because the combo box
                // finds them by equality rather than by reference.
                cboLanguages.SelectedItem = System.Globalization.CultureInfo.CreateSpecificCulture("fi-FI");
            }
            else
            {
                cboLanguages.SelectedItem = System.Globalization.CultureInfo.CreateSpecificCulture("sv-FI");
            }
        }

        public System.Windows.Forms.DialogResult ShowDialog(System.Windows.Forms.IWin32Window owner, ref string culture)
        {

            System.Windows.Forms.DialogResult result = base.ShowDialog(owner);
            // The tag is written whatever the result; for example, choosing sv-FI gives "sv-FI".
            culture = ((CultureInfo)cboLanguages.SelectedItem).IetfLanguageTag;
            return result;
        }

        public void Translate()
        {
            this.cmdOK.Text = Resources.cmdOK_Text;
            this.lblHeadline.Text = Resources.frmChooseLanguage_Text;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.cboLanguages = new OpusComboBox();
            this.cmdOK = new OpusButton();
            this.lblHeadline = new OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cboLanguages
            // 
            this.errorProvider.SetAllowEmpty(this.cboLanguages, true);
            this.errorProvider.SetFieldType(this.cboLanguages, FieldType.General);
            this.cboLanguages.FormattingEnabled = true;
            this.cboLanguages.IntegralHeight = false;
            this.cboLanguages.Location = new System.Drawing.Point(13, 39);
            this.errorProvider.SetMaxSize(this.cboLanguages, 0);
            this.errorProvider.SetMinSize(this.cboLanguages, 0);
            this.cboLanguages.Name = "cboLanguages";
            this.cboLanguages.Size = new System.Drawing.Size(317, 21);
            this.cboLanguages.TabIndex = 0;
            // 
            // cmdOK
            // 
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Yes;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(255, 66);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 32);
            this.cmdOK.TabIndex = 1;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = true;
            // 
            // lblHeadline
            // 
            this.lblHeadline.AutoSize = true;
            this.lblHeadline.Location = new System.Drawing.Point(10, 10);
            this.lblHeadline.Name = "lblHeadline";
            this.lblHeadline.Size = new System.Drawing.Size(211, 13);
            this.lblHeadline.TabIndex = 3;
            this.lblHeadline.Text = "Choose which language to use in database";
            // 
            // frmChooseDbLanguage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(342, 104);
            this.ControlBox = false;
            this.Controls.Add(this.lblHeadline);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cboLanguages);
            this.MinimumSize = new System.Drawing.Size(350, 112);
            this.Name = "frmChooseDbLanguage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
