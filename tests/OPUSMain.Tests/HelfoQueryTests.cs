using System;
using System.Diagnostics;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.Main.NavEgenandel;
using OPUS.UI.General;
using Xunit;

namespace OPUSMain.Tests
{
    public class HelfoQueryTests
    {
        // The exemption-card query (the main window's HELFO button) reads HELFO's stored answer: a free card named in it,
        // none, or a message it cannot read.
        [Theory]
        [InlineData("<MsgHead><Document><RefDoc><Content><EgenandelSvarV2><FrikortSvar>1</FrikortSvar></EgenandelSvarV2></Content></RefDoc></Document></MsgHead>", EgenandelSvarStatus.HasFreeCard)]
        [InlineData("<MsgHead><Document><RefDoc><Content><EgenandelSvarV2><Status>0</Status></EgenandelSvarV2></Content></RefDoc></Document></MsgHead>", EgenandelSvarStatus.NoFreeCard)]
        [InlineData("<MsgHead><Document><RefDoc><Content>", EgenandelSvarStatus.Error)]
        public void ReplyGivesTheCardStatus(string xml, EgenandelSvarStatus status)
        {
            Assert.Equal(status, new HelfoController().GetEgenandelSvarStatus(xml));
        }

        // After the query is sent, the wait for HELFO's answer reads the message store; when that read fails (here it stops
        // at the connection), the user is told that no answer came and the HELFO button is enabled again.
        [Fact]
        public void FailedReplyCheckTellsTheUserAndFreesTheButton()
        {
            SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
            var button = new OpusButton { Enabled = false };
            var handler = new NavEgenandelHandler();
            typeof(NavEgenandelHandler).GetField("_helfoButton", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(handler, button);
            string seen = MenuOpenerTests.Dialogs(null, () =>
            {
                typeof(NavEgenandelHandler).GetMethod("WaitForReply", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(handler, null);
                var waited = Stopwatch.StartNew();
                while (!button.Enabled && waited.Elapsed < TimeSpan.FromSeconds(30))
                {
                    Application.DoEvents();
                    Thread.Sleep(50);
                }
            });
            Assert.True(button.Enabled);
            Assert.Contains("OPUS_Helfo_FreeCardErrorReply", seen);
            button.Dispose();
        }
    }
}
