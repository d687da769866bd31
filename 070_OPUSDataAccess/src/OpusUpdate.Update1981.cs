/*
 * Declares update 1981 with an empty body, so running it changes nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1981, OpusAppVer.Opus71, 1981, OPUS.Main.OpusBuild.General)]
        public void Update1981()
        {
        }
    }
}
