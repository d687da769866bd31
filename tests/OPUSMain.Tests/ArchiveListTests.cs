using System.Reflection;
using System.Runtime.Serialization;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Main;
using OPUS.UI.General;
using Xunit;

namespace OPUSMain.Tests
{
    public class ArchiveListTests
    {
        // The archive list's column boxes (phone, occupation, personal number, a patient's last examination/BW) choose the
        // columns its query reads:
        // frmArchiveList.GetSelectedColumns hands GetArchiveList the selection, and the fetcher turns it into columns.
        [Fact]
        public void TickedColumnsReachTheArchiveQuery()
        {
            var form = (frmArchiveList)FormatterServices.GetUninitializedObject(typeof(frmArchiveList));
            Tick(form, "chkSSN", false);
            Tick(form, "chkTel", true);
            Tick(form, "chkOccupation", true);
            Tick(form, "chkLastExamBW", true);
            var selection = (ArchiveListSelection)typeof(frmArchiveList).GetMethod("GetSelectedColumns", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(form, new object[] { ActorType.Patient });

            var fetcher = (MainFetcher)FormatterServices.GetUninitializedObject(typeof(MainFetcher));
            var columns = (string)typeof(MainFetcher).GetMethod("GetSQLSelectedColumns", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(fetcher, new object[] { selection });

            Assert.Equal(", P.Home, P.[Work], P.Profession, P.ExaminationDate, P.BWDate", columns);
        }

        private static void Tick(frmArchiveList form, string box, bool ticked)
        {
            typeof(frmArchiveList).GetField(box, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, new OpusCheckBox { Checked = ticked });
        }
    }
}
