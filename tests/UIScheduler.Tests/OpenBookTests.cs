using System;
using System.Drawing;
using Xunit;

namespace UIScheduler.Tests
{
    public class OpenBookTests
    {
        // The main window opens the appointment book (frmOPUS.OpenScheduler) through the facade made over its client area
        // and GetSchedulerForm; the facade first reads the planner's settings from the server, which without a login
        // answers with its own error.
        [Fact]
        public void TheBookOpensAsTheMainWindowOpensItUpToTheServersLogin()
        {
            Exception e = Record.Exception(() =>
                new OPUS.UI.Scheduler.UIScheduler(new Rectangle(0, 0, 1200, 800)).GetSchedulerForm(new Size(1200, 800)));
            Assert.True(e is System.Security.VerificationException, e?.ToString());
            Assert.Equal("You are not logged in.", e.Message);
        }
    }
}
