/*
 * Declares update 1985 with an empty body, so running it changes nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1985, OpusAppVer.Opus70, 1985, OPUS.Main.OpusBuild.General)]
        public void Update1985()
        {
        }
    }
}
