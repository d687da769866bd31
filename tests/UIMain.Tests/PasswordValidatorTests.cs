using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PasswordValidatorTests
    {
        private static bool Validate(OpusMembershipProviderType providerType, string password, string confirm,
            out OpusTextBox txtPassword, out OpusTextBox txtConfirm, out OPUSErrorProvider errors)
        {
            OpusGlobal global = OpusGlobal.Instance();
            global.App.MembershipProviderType = providerType;
            global.ActiveMembershipProvider = new OpusMembershipProvider();
            txtPassword = new OpusTextBox { Text = password };
            txtConfirm = new OpusTextBox { Text = confirm };
            errors = new OPUSErrorProvider();
            // The first checks (confirmation, empty, length) come before any setting or history is read.
            return PasswordValidator.ValidatePassword("1", txtPassword, txtConfirm, errors, true);
        }

        // A confirmation that differs is refused and the error is put on the confirmation box; an empty password is
        // refused on the password box.
        [Fact]
        public void AMismatchedConfirmationOrAnEmptyPasswordIsRefusedOnItsOwnBox()
        {
            OpusTextBox txtPassword, txtConfirm;
            OPUSErrorProvider errors;

            Assert.False(Validate(OpusMembershipProviderType.OpusMembershipProvider, "secret1", "secret2", out txtPassword, out txtConfirm, out errors));
            Assert.NotEqual("", errors.GetError(txtConfirm));
            Assert.Equal("", errors.GetError(txtPassword));

            Assert.False(Validate(OpusMembershipProviderType.OpusMembershipProvider, "", "", out txtPassword, out txtConfirm, out errors));
            Assert.NotEqual("", errors.GetError(txtPassword));
            Assert.Equal("", errors.GetError(txtConfirm));
        }

        // With directory sign-in the domain owns the password: nothing is checked, even a mismatch passes.
        [Fact]
        public void DirectorySignInSkipsEveryCheck()
        {
            OpusTextBox txtPassword, txtConfirm;
            OPUSErrorProvider errors;
            try
            {
                Assert.True(Validate(OpusMembershipProviderType.DomainMembershipProvider, "secret1", "other", out txtPassword, out txtConfirm, out errors));
                Assert.Equal("", errors.GetError(txtConfirm));
            }
            finally
            {
                OpusGlobal.Instance().App.MembershipProviderType = OpusMembershipProviderType.None;
            }
        }
    }
}
