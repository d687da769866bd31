/*
 * Sets a new password for one membership user and stores an encrypted copy in an ExternalUserRow.
 * PasswordValidator checks the two password boxes on every text change and whenever either box
 * loses focus, and checks them again on OK with different flags. Only when that last check passes
 * does btnOK_Click reset the membership password, change it from the generated value to the typed
 * one, update the user and write the encrypted text into the row. The dialog result is OK only
 * when ChangePassword succeeds.
 */
using System;
using System.Web.Security;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main.User
{       
    public partial class frmUserResetPassword : frmBase            
    {
        private string _userName = "";
        private MembershipProvider _membershipProvider;
        private bool _checkStrongPassword;
        /// <summary>
        /// The row is held by reference, so the Password written in btnOK_Click is visible through
        /// the caller's row object.
        /// </summary>
        private OPUS.Data.Main.UserDS.ExternalUserRow _externalUserRow;
       

        public frmUserResetPassword(
            string userName, 
            MembershipProvider membershipProvider, 
            ref OPUS.Data.Main.UserDS.ExternalUserRow externalUserRow, 
            bool checkStrongPassword)
        {
            InitializeComponent();
            // Runs right after InitializeComponent so the resource texts replace the designer's
            // fixed English captions.
            Translate();
            _externalUserRow = externalUserRow;
            _userName = userName;            
            _membershipProvider = membershipProvider;
            _checkStrongPassword = checkStrongPassword;
        }  
        
        public override void Translate()
        {
            this.Text = OPUS.UI.Main.Properties.Resources.dialogChangePassword_Text;
            this.lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password;
            this.lblConfirmPassword.Text = OPUS.UI.General.Properties.Resources.ResText_ConfirmPassword;
            this.btnClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            this.btnOK.Text = OPUS.UI.General.Properties.Resources.cmdSave_Text;
        }

        
        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                // The external user ID, as a string, is the first argument, and all three flags
                // are true here. When validation fails nothing else happens and the form stays
                // open.
                if (PasswordValidator.ValidatePassword(
                        _externalUserRow.ExternalUserID.ToString(),
                        this.txtPassword, 
                        this.txtConfirmPassword, 
                        this.errorProvider, 
                        true, 
                        true,
                        true))
                {
                    // Passing false to GetUser leaves the user's activity timestamp unchanged.
                    // ResetPassword returns a newly generated password, which then serves as the
                    // old password for ChangePassword, so the user's current password never has to
                    // be known.
                    MembershipUser mUser = _membershipProvider.GetUser(_userName, false);
                    string strOldPW = mUser.ResetPassword();
                    if (mUser.ChangePassword(strOldPW, this.txtPassword.Text))
                    {

                        // The comment only reaches the store through the UpdateUser call that
                        // follows.
                        mUser.Comment = "Password Changed";                        
                        _membershipProvider.UpdateUser(mUser);

                        //Man maste aven uppdatera userns losenord i Opus anv falt
                        Cryptography crpt = new Cryptography();
                        _externalUserRow.Password = crpt.EncryptToString(this.txtPassword.Text);

                        // Setting DialogResult on a modal form closes it once this handler
                        // returns, which is after the information box has been dismissed.
                        this.DialogResult = System.Windows.Forms.DialogResult.OK;
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.PasswordControler_dialogMsg1);

                    }
                    else
                    {
                        // A false result from ChangePassword also closes the dialog, with Cancel.
                        this.DialogResult = System.Windows.Forms.DialogResult.Cancel;                        
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmUser_ChangePasswordFailed);
                    }
                }
           }
            catch (Exception ex)
            {
                // No DialogResult is set on an exception, so the form stays open after
                // HandleError.
                HandleError(ex);
            }
        }

        /// <summary>
        /// The last flag is false here, while the Leave handlers and the confirm box's TextChanged
        /// handler pass true.
        /// </summary>
        private void txtPassword_TextChanged(object sender, EventArgs e)
        {
            PasswordValidator.ValidatePassword(
                _externalUserRow.ExternalUserID.ToString(),
                this.txtPassword, 
                this.txtConfirmPassword,
                this.errorProvider, 
                false,
                true,
                false);
        }

        private void txtConfirmPassword_TextChanged(object sender, EventArgs e)
        {
            PasswordValidator.ValidatePassword(
                _externalUserRow.ExternalUserID.ToString(),
                this.txtPassword, 
                this.txtConfirmPassword,
                this.errorProvider, 
                false,
                true,
                true);
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            // Setting Cancel first means the caller sees Cancel even though Close is also called.
            this.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Close();            
        }

        private void txtConfirmPassword_Leave(object sender, EventArgs e)
        {
            PasswordValidator.ValidatePassword(
                _externalUserRow.ExternalUserID.ToString(),
                this.txtPassword, 
                this.txtConfirmPassword,
                this.errorProvider, 
                false,
                true,
                true);

        }

        private void txtPassword_Leave(object sender, EventArgs e)
        {
            PasswordValidator.ValidatePassword(
                _externalUserRow.ExternalUserID.ToString(),
                this.txtPassword, 
                this.txtConfirmPassword,
                this.errorProvider, 
                false,
                true,
                true);
        }

        private void frmUserResetPassword_Shown(object sender, EventArgs e)
        {
            // Puts the cursor in the first password box as soon as the form appears.
            this.txtPassword.Focus();
        }         

    }
}
