/*
 * Calls CreateField for Journal.Color only when ObjectExist returns false for that column;
 * otherwise the update does nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1963, OpusAppVer.Opus71, 1963, OPUS.Main.OpusBuild.General)]
        public void Update1963()
        {
            if (!this.DM.ObjectExist(ObjectType.Column, "Journal", "Color"))
            {
                this.DM.CreateField("Journal", "Color");
            }
        }
    }
}
