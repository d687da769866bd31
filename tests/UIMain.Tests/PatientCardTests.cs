using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PatientCardTests
    {
        // The guardian's role caption on the card: the parental-responsibility text of the code with its first letter
        // upper case; code 6 has a role text of its own; no role or an unknown code gives no caption.
        [Fact]
        public void GuardianRoleCaptionsFollowTheResponsibilityCodes()
        {
            string father = PatientUIBase.GetStringParentalResponsibilityType(3);
            Assert.NotEqual("", father);
            Assert.Equal(char.ToUpper(father[0]) + father.Substring(1), PatientUIBase.GetStringParentRole(3));
            Assert.NotEqual(PatientUIBase.GetStringParentalResponsibilityType(6), PatientUIBase.GetStringParentRole(6));
            Assert.NotEqual("", PatientUIBase.GetStringParentRole(6));
            Assert.Equal("", PatientUIBase.GetStringParentRole(null));
            Assert.Equal("", PatientUIBase.GetStringParentRole(9));
        }
    }
}
