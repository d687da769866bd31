using System;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class FKClaimRuleTests
    {
        // ATB (the general dental care subsidy) applies to a claim only when the patient's SIO registration date,
        // read from the digits of the FK commentary, lies before the claim period's start date.
        [Fact]
        public void ATBIsEnabledOnlyWhenTheCommentaryDateIsBeforeTheStartDate()
        {
            UISeTVR2008 ui = new UISeTVR2008();
            DateTime start = new DateTime(2017, 1, 1);

            Assert.True(ui.IsATBEnabledCheckByDate("Registrerad 2016-12-15 hos FK", start));
            Assert.False(ui.IsATBEnabledCheckByDate("20170101", start));
            Assert.False(ui.IsATBEnabledCheckByDate("20170315 registrerad", start));
            Assert.False(ui.IsATBEnabledCheckByDate("ingen registrering", start));
        }
    }
}
