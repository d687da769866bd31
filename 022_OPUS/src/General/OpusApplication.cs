// The running program's identity that the database manager (068) and the about box (038) read through this base type,
// and that each program's OpusApp (009, 053) carries. The programs' own Internal/Build/Country properties are meant
// to override these (until they do, they hide them: warning CS0114).
namespace OPUS.General
{
    public class OpusApplication
    {
        private bool _internal;
        private OPUS.Main.OpusBuild _build;
        private OPUS.Main.OpusCountry _country;

        public virtual bool Internal
        {
            get { return _internal; }
            set { _internal = value; }
        }

        public virtual OPUS.Main.OpusBuild Build
        {
            get { return _build; }
            set { _build = value; }
        }

        public virtual OPUS.Main.OpusCountry Country
        {
            get { return _country; }
            set { _country = value; }
        }
    }
}
