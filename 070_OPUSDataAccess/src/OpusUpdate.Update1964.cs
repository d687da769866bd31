/*
 * Declares update 1964 with an empty body, so running it changes nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1964, OpusAppVer.Opus70, 1964, OPUS.Main.OpusBuild.General)]
        public void Update1964()
        {
        }
    }
}
