using Microsoft.SqlServer.Management.Smo;
using OPUS.DataAccess;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// How SmoFunctions restores the sets a backup file's header lists.
    /// </summary>
    public class BackupTests
    {
        [Fact]
        public void DifferentialSet_IsRestoredAsDatabase()
        {
            // RESTORE HEADERONLY gives BackupType 5 for a differential database backup.
            SmoFunctions.BackupSet set = new SmoFunctions.BackupSet(2, "Opus", (SmoFunctions.BackupType)5, System.DateTime.Now, 1024, "opus");
            Assert.Equal(RestoreActionType.Database, set.RestoreActionType);
        }
    }
}
