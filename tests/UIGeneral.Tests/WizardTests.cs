using OPUS.UI.General.Wizard;
using Xunit;

namespace UIGeneral.Tests
{
    public class WizardTests
    {
        private class Wizard : WizardForm
        {
            public bool NextEnabled { get { return btnNext.Enabled; } }
            public bool FinishEnabled { get { return m_finishButton.Enabled; } }
        }

        // 032's computer wizard shows a disabled Finish (and no Next) until the computer is saved.
        [Fact]
        public void SetWizardButtons_DisabledFinish_EnablesNeitherFinishNorNext()
        {
            using (var wizard = new Wizard())
            {
                wizard.SetWizardButtons(WizardButton.Back | WizardButton.DisabledFinish);

                Assert.False(wizard.FinishEnabled);
                Assert.False(wizard.NextEnabled);
            }
        }
    }
}
