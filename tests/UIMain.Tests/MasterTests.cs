using System.Reflection;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class MasterTests
    {
        // The register file's announcement types read into the reasons stored in Announcement.Reason1, the numbers
        // 022's AnnouncementController gives the same types; an unknown type is none.
        [Fact]
        public void TheAnnouncementTypesGiveTheStoredReasons()
        {
            MethodInfo reason = typeof(Master).GetMethod("GetReason", BindingFlags.Instance | BindingFlags.NonPublic);
            var master = new Master();
            foreach (var c in new[] { new object[] { "1H", 1 }, new object[] { "25H", 2 }, new object[] { "41H", 4 }, new object[] { "66H", 8 }, new object[] { "75H", 4 }, new object[] { "99", 0 } })
                Assert.Equal((short)(int)c[1], reason.Invoke(master, new[] { c[0] }));
        }
    }
}
