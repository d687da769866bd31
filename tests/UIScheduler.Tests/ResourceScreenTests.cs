using System;
using System.Runtime.Serialization;
using Xunit;

namespace UIScheduler.Tests
{
    public class ResourceScreenTests
    {
        // The resource screen opens (its tree with the folder images of each TreeImage) and goes on to fetch the
        // resources from the server, which without a login answers with its own error.
        [Fact]
        public void ResourceScreenOpensUpToTheServersLogin()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            Exception e = Record.Exception(() => ui.GetResourceForm());
            Assert.IsType<System.Security.VerificationException>(e);
            Assert.Equal("You are not logged in.", e.Message);
        }
    }
}
