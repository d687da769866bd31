/*
 * Serves as a shared registration-card form: InitializeComponent lays out its controls, and
 * Translate then sets their captions from resource strings. Almost every control event is caught
 * by a private handler that re-raises it through a public event of this form, so code using the
 * form attaches to those events rather than to the controls. Each forwarding handler wraps the
 * raise in try/catch and passes failures to the base HandleError. Its only logic of its own
 * unlocks the municipality code and city boxes while the address-differs box is checked.
 */
using System;
using System.Windows.Forms;
using OPUS.UI.General;
using System.Diagnostics;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.UI.Main.Properties;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public partial class frmMainActorBase : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Each event in this group is raised only by the matching private handler in the Custom
        /// Events region, with the original sender and event args passed through unchanged.
        /// </summary>
        public event System.EventHandler ActiveBox_Click;
        public event System.EventHandler PostalCode_Leave;
        public event System.EventHandler MunicipalityCode_Leave;
        public event System.EventHandler MunicipalityCode_TextChanged;
        public event System.EventHandler ComboMunicipalityCode_IndexChanged;
        public event System.EventHandler OPUSssnControl_Leave;
        public event System.EventHandler PostalCode_Enter;
        public event System.EventHandler Email_TextChanged;
        public event System.EventHandler Email_DoubleClick;
        public event System.EventHandler ChangePicture_Click;
        public event System.EventHandler RemovePicture_Click;
        public event System.EventHandler Bank_Checked;
        public event System.EventHandler Plus_Checked;
        public event System.EventHandler AddressDiffer_Changed;
        public event System.EventHandler GuiElement_DataChanged;
        public event System.EventHandler EmailPRIVILIX_TextChanged;

        /// <summary>
        /// These mirror buttonPanel1's events of the same names one to one. CancelButton_click is
        /// the one spelled with a lower-case c, so subscribers must use that exact name.
        /// </summary>
        public event System.EventHandler ToolBoxButton_Click;
        public event System.EventHandler MoveFirstButton_Click;
        public event System.EventHandler MovePreviousButton_Click;
        public event System.EventHandler MoveNextButton_Click;
        public event System.EventHandler MoveLastButton_Click;
        public event System.EventHandler DeleteButton_Click;
        public event System.EventHandler NewButton_Click;
        public event System.EventHandler SaveButton_Click;
        public event System.EventHandler PrintButton_Click;
        public event System.EventHandler OKButton_Click;
        public event System.EventHandler CancelButton_click;

        #region Constructors and Destructor
        public frmMainActorBase()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            // Translate writes into controls that InitializeComponent creates, so it must run
            // second. Run first, it would hit a null control at its second assignment, and its own
            // catch would leave every later caption untranslated.
            Translate();
        }

        #endregion
        #region Form Events
        private void frmMainActorBase_Load(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region ButtonPanel Events
        /// <summary>
        /// Forwards the tool box button click to the subscribers of ToolBoxButton_Click, if any.
        /// </summary>
        /// <param name="sender">Button object</param>
        /// <param name="e">Event data</param>
        private void buttonPanel1_ToolBoxButton_Click(object sender, System.EventArgs e)
        {
            // Every handler in this form follows this pattern: raise the public event if anyone
            // subscribed, and route any exception to HandleError.
            try
            {
                // With no subscriber the click does nothing; the form has no default behaviour for
                // any panel button.
                if (this.ToolBoxButton_Click != null)
                {
                    this.ToolBoxButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                // An exception thrown by a subscriber ends here instead of propagating into the
                // button panel's event dispatch. Any subscribers after the failing one in the
                // invocation list are not called.
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// The record navigation buttons (first, previous, next, last) only notify; which record to
        /// show is decided entirely by the subscriber.
        /// </summary>
        private void buttonPanel1_MoveFirstButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MoveFirstButton_Click != null)
                {
                    this.MoveFirstButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_MovePreviousButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MovePreviousButton_Click != null)
                {
                    this.MovePreviousButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_MoveNextButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MoveNextButton_Click != null)
                {
                    this.MoveNextButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_MoveLastButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MoveLastButton_Click != null)
                {
                    this.MoveLastButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Delete is forwarded like the others, with no confirmation step on the form itself; any
        /// prompt must come from the subscriber.
        /// </summary>
        private void buttonPanel1_DeleteButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.DeleteButton_Click != null)
                {
                    this.DeleteButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_NewButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.NewButton_Click != null)
                {
                    this.NewButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Save and OK are separate events. The form does not raise one for the other, so a
        /// subscriber that wants OK to save must handle both.
        /// </summary>
        private void buttonPanel1_SaveButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.SaveButton_Click != null)
                {
                    this.SaveButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_PrintButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.PrintButton_Click != null)
                {
                    this.PrintButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_OKButton_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.OKButton_Click != null)
                {
                    this.OKButton_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void buttonPanel1_CancelButton_Click(object sender, EventArgs e)
        {
            try
            {
                // Checks and raises CancelButton_click, the lower-case spelling declared above,
                // not a property of the button panel.
                if (this.CancelButton_click != null)
                {
                    this.CancelButton_click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }
        #endregion
        #region Framework methods
        /// <summary>
        /// Translates the forms labels and controls
        /// </summary>
        public override void Translate()
        {
            try
            {
                // Needed only for the MajorType test that chooses the age label text below.
                OpusGlobal global = OpusGlobal.Instance();
                //form caption
                this.Text = Resources.ResText_RegCard;

                //group boxes / frames
                this.grbStatus.Text = Resources.frmMainActorBase_grbStatus_Text;
                // Captions come from two resource sets: shared ones from
                // General.Properties.Resources and form-specific ones from this assembly's
                // Resources.
                this.chkActive.Text = General.Properties.Resources.ResText_Active;
                this.Frame3.Text = Resources.ResText_RegDate;
                this.Frame4.Text = Resources.frmPatientBase_Frame4_Text;
                // A colon is appended in code to most labels. The municipality label, the
                // address-differs box and the two radio buttons take their resource text as is.
                this._lblContact_5.Text = General.Properties.Resources.ResText_Email + ":";
                this.grpAddress.Text = General.Properties.Resources.ResText_Address;
                this.lblPostalCode.Text = Resources.ResText_PostalCode + ":";
                this.lblCity.Text = Resources.ResText_City + ":";
                this.lblAddress1.Text = Resources.ResText_Address1 + ":";
                this.lblAddress2.Text = Resources.ResText_Address2 + ":";
                this.opusGroupBox5.Text = General.Properties.Resources.ResText_Details;
                this.lblFirstName.Text = General.Properties.Resources.ResText_FirstName + ":";
                this.lblLastName.Text = General.Properties.Resources.ResText_LastName + ":";
                this.lblMainActoralNo.Text = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber + ":";
                this.lblTitle.Text = General.Properties.Resources.ResText_Title + ":";
                this.lblSex.Text = General.Properties.Resources.ResText_Sex + ":";
                this.lblAccount.Text = General.Properties.Resources.ResText_AccountNumber + ":";
                this.opusGroupBox1.Text = Resources.frmPatientBase_opusGroupBox1_Text;
                this.fraDetails.Text = Resources.frmPatientBase_fraDetails_Text;
                this.opusLabel7.Text = Resources.frmPatientBase_opusLabel7_Text + ":";
                this.lblInitials.Text = General.Properties.Resources.ResText_Initials + ":";
                this.lblCompanyName.Text = General.Properties.Resources.ResText_BusinessName + ":";
                this.lblOrgNo.Text = General.Properties.Resources.ResText_OrgNoShort + ":";
                // For a Dental application the age label reads as the age-group text followed by
                // ":". For any other MajorType it uses the plain age text.
                if (global.App.MajorType == MajorApplicationType.Dental)
                    this.lblAge.Text = General.Properties.Resources.ResText_AgeGroup + ":";
                else
                    this.lblAge.Text = General.Properties.Resources.ResText_Age + ":";
                this.lblMunicipality.Text = Resources.frmMainActorBase_lblMunicipality_Text;
                this.lblMunicipalityCode.Text = Resources.ResText_MunicipalityCode + ":";
                this.chkAddressDiffer.Text = Resources.frmMainActorBase_chkAddressDiffer_Text;
                this.optBank.Text = Resources.frmBusiness_optBank_Text;
                this.optPlus.Text = Resources.frmBusiness_optPlus_Text;
            }
            catch (Exception exp)
            {
                // If a lookup throws partway through, captions assigned before it are translated,
                // and the rest keep their designer texts, such as "Registration Card" or "Sted".
                // The failure goes only to trace output, not to HandleError.
                Trace.WriteLine("Exception: " + exp.Message);
            }
        }

        #endregion
        #region Custom Events
        /// <summary>
        /// Fires when focus leaves the postal code box, whether or not its text changed.
        /// </summary>
        private void txtPostalCode_Leave(object sender, System.EventArgs e)
        {
            try
            {
                if (this.PostalCode_Leave != null)
                {
                    this.PostalCode_Leave(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Unlike the other handlers this one is public, so code outside the form can invoke the
        /// OPUSssnControl_Leave forwarding directly as well as through the control's Leave event.
        /// </summary>
        public void opusSSN_Leave(object sender, System.EventArgs e)
        {
            try
            {
                if (this.OPUSssnControl_Leave != null)
                {
                    this.OPUSssnControl_Leave(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void txtMunicipalityCode_Leave(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MunicipalityCode_Leave != null)
                {
                    this.MunicipalityCode_Leave(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// TextChanged also fires when code assigns Text. A subscriber that writes a different
        /// value into txtMunicipalityCode re-enters this handler and raises the event again.
        /// </summary>
        private void txtMunicipalityCode_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.MunicipalityCode_TextChanged != null)
                {
                    this.MunicipalityCode_TextChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// cboMunicipalityCode sits at the same position as txtMunicipalityCode and starts hidden.
        /// SelectedIndexChanged fires on any change of selection, including one made in code or by
        /// data binding.
        /// </summary>
        private void cboMunicipalityCode_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.ComboMunicipalityCode_IndexChanged != null)
                {
                    this.ComboMunicipalityCode_IndexChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Paired with txtPostalCode_Leave: subscribers get one event as focus enters the postal
        /// code box and one as it leaves.
        /// </summary>
        private void txtPostalCode_Enter(object sender, System.EventArgs e)
        {
            try
            {
                if (this.PostalCode_Enter != null)
                {
                    this.PostalCode_Enter(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Raised on a double-click in the visible e-mail box; the form does nothing else with it.
        /// </summary>
        private void txtEmail_DoubleClick(object sender, System.EventArgs e)
        {
            try
            {
                if (this.Email_DoubleClick != null)
                {
                    this.Email_DoubleClick(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Raised on every change to the e-mail text, so a subscriber sees each keystroke, not just
        /// the finished address.
        /// </summary>
        private void txtEmail_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.Email_TextChanged != null)
                {
                    this.Email_TextChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// txtEmailPRIVILIX sits at the same position as txtEmail and starts hidden. Which of the two is
        /// shown is decided by the screens built on this form.
        /// </summary>
        private void txtEmailPRIVILIX_TextChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.EmailPRIVILIX_TextChanged != null)
                {
                    this.EmailPRIVILIX_TextChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// The picture buttons and the picture box start hidden, so these click events can only
        /// arrive after something makes the buttons visible.
        /// </summary>
        private void cmdChangePicture_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.ChangePicture_Click != null)
                {
                    this.ChangePicture_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Despite the event's name, CheckedChanged fires on any change of Checked, including one
        /// set in code, not only on a user click.
        /// </summary>
        private void chkActive_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.ActiveBox_Click != null)
                {
                    this.ActiveBox_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void cmdRemovePicture_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (this.RemovePicture_Click != null)
                {
                    this.RemovePicture_Click(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// optBank and optPlus share the fraDetails container, so they act as one radio group.
        /// Switching from Bank to Post raises Bank_Checked (now unchecked) and Plus_Checked (now
        /// checked); subscribers should test Checked.
        /// </summary>
        private void optBank_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.Bank_Checked != null)
                {
                    this.Bank_Checked(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        /// <summary>
        /// Mirrors optBank_CheckedChanged for the option whose text is "Post" in the designer.
        /// </summary>
        private void optPlus_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.Plus_Checked != null)
                {
                    this.Plus_Checked(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void component_DataChanged(object sender, System.EventArgs e)
        {
            try
            {
                if (this.GuiElement_DataChanged != null)
                {
                    this.GuiElement_DataChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        private void chkAddressDiffer_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                // Checked unlocks both the municipality code and city boxes; unchecked locks them
                // again. This matches the designer, where the box starts unchecked and both fields
                // start read-only.
                this.txtMunicipalityCode.ReadOnly = !this.chkAddressDiffer.Checked;
                this.txtCity.ReadOnly = !this.chkAddressDiffer.Checked;
                // The ReadOnly states are set before AddressDiffer_Changed is raised, so
                // subscribers already see the boxes locked or unlocked. An exception in a
                // subscriber does not undo them.
                if (AddressDiffer_Changed != null)
                {
                    AddressDiffer_Changed(sender, e);
                }
            }
            catch (Exception ex)
            {
                base.HandleError(ex);
            }
        }

        #endregion


    }
}
