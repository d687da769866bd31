/*
 * Calls CreateField for TSkjema.chkZirkoniumKrone only when ObjectExist returns false for that
 * column; otherwise the update leaves the schema alone.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1984, OpusAppVer.Opus70, 1984, OPUS.Main.OpusBuild.General)]
        public void Update1984()
        {
            if (!DM.ObjectExist(ObjectType.Column, "TSkjema", "chkZirkoniumKrone"))
            {
                DM.CreateField("TSkjema", "chkZirkoniumKrone");
            }
        }
    }
}
