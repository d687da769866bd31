/*
 * Calls UpdateField on MessageCentral.XmlMessage only when ObjectExist returns true for that
 * column, the reverse of the guard used before CreateField elsewhere here.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1965, OpusAppVer.Opus70, 1965, OPUS.Main.OpusBuild.General)]
        public void Update1965()
        {
            if(this.DM.ObjectExist(ObjectType.Column,"MessageCentral","XmlMessage"))
            {
                this.DM.UpdateField("MessageCentral","XmlMessage");
            }
        }
    }
}
