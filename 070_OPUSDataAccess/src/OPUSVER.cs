/*
 * Maps each application release to the database schema version that release expects, using one
 * constant per release and a switch in GetDBVer. Several releases share a schema version: 6.0 and
 * 6.1 both give 1516, 6.2 and 6.5 give 1859, and 7.1, 7.2 and 8.0 all give 3099. Equal results
 * therefore do not mean equal releases.
 */
using OPUSAppVer = OPUS.DataAccess.OpusAppVer;

namespace OPUS.DataAccess
{
    public struct OPUSVER
    {
        public const short OpusDBVer51 = 0;
        public const short OpusDBVer60 = 1516;
        public const short OpusDBVer61 = 1516;
        public const short OpusDBVer62 = 1859;
        public const short OpusDBVer65 = 1859;
        public const short OpusDBVer70 = 2069;
        public const short OpusDBVer71 = 3099;
        public const short OpusDBVer72 = 3099;
        public const short OpusDBVer80 = 3099;
        public const int StartDBVer = 510226;
 
        /// <summary>
        /// Returns the constant for the given release. For example, Opus70 yields 2069.
        /// </summary>
        public static short GetDBVer(OPUSAppVer appVer)
        {
            // Starts at 0, the same as OpusDBVer51, although every path through the switch assigns
            // it.
            short dbVer = 0;
            switch (appVer)
            {
                case OPUSAppVer.Opus51:
                    dbVer = OPUSVER.OpusDBVer51;
                    break;
                case OPUSAppVer.Opus60:
                    dbVer = OPUSVER.OpusDBVer60;
                    break;
                case OPUSAppVer.Opus61:
                    dbVer = OPUSVER.OpusDBVer61;
                    break;
                case OPUSAppVer.Opus62:
                    dbVer = OPUSVER.OpusDBVer62;
                    break;
                case OPUSAppVer.Opus65:
                    dbVer = OPUSVER.OpusDBVer65;
                    break;
                case OPUSAppVer.Opus70:
                    dbVer = OPUSVER.OpusDBVer70;
                    break;
                case OPUSAppVer.Opus71:
                    dbVer = OPUSVER.OpusDBVer71;
                    break;
    case OPUSAppVer.Opus72:
                    dbVer = OPUSVER.OpusDBVer72;
                    break;
                    #region case.OPUSAppVer.Opus80
                case OPUSAppVer.Opus80:
                    dbVer = OPUSVER.OpusDBVer80;
                    break;
                #endregion
                    #region default
                // Any release value without its own case falls back to the 5.1 value, which is 0.
                default:
                    dbVer = OPUSVER.OpusDBVer51;
                    break;
                #endregion
            }
            return dbVer;
        }
    }
}
