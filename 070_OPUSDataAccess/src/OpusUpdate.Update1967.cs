/*
 * Renames PermissionEntity 38 by a direct UPDATE that sets Name and Description to the same text;
 * no other row changes.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1967, OpusAppVer.Opus70, 1967, OPUS.Main.OpusBuild.General)]
        public void Update1967()
        {
            this.MSSQLDM.ExecuteSQL("UPDATE PermissionEntity SET Name='Utskrift av pasientopplysninger', Description='Utskrift av pasientopplysninger' WHERE PermissionEntityID=38");
        }
    }
}
