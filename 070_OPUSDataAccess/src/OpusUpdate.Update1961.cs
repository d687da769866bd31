/*
 * Declares update 1961 with an empty body, so running it changes nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1961, OpusAppVer.Opus70, 1961, OPUS.Main.OpusBuild.General)]
        public void Update1961()
        {
        }
    }
}
