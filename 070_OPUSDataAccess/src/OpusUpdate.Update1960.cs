/*
 * Declares update 1960 with an empty body, so running it changes nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1960, OpusAppVer.Opus70, 1960, OPUS.Main.OpusBuild.General)]
        public void Update1960()
        {
        }
    }
}
