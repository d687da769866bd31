// Stand-in for the COM server "eResept.Forskrivningsmodul.1" (the Norwegian e-prescription module, FM),
// which 021's ProxyForskrivningsModul creates by ProgID and calls late-bound. The module itself is not
// on this machine: every call answers as an absent COM server does, with a COMException, so the
// caller's own error handling (InvokeFm) runs.
using System.Runtime.InteropServices;

namespace eResept
{
    [ComVisible(true)]
    [ProgId("eResept.Forskrivningsmodul.1")]
    public class Forskrivningsmodul
    {
        private const int REGDB_E_CLASSNOTREG = unchecked((int)0x80040154);

        private static string NotInstalled()
        {
            throw new COMException("The Forskrivningsmodul (FM) is not installed on this machine.", REGDB_E_CLASSNOTREG);
        }

        public string LesAntallMeldingerForSignering(string xml) { return NotInstalled(); }
        public string LesCave(string xml) { return NotInstalled(); }
        public string LesSisteVibCaveOppdatering(string xml) { return NotInstalled(); }
        public string LesTakst(string xml) { return NotInstalled(); }
        public string LesVarerIBruk(string xml) { return NotInstalled(); }
        public string LesVarslinger(string xml) { return NotInstalled(); }
        public string Lukk(string xml) { return NotInstalled(); }
        public string SkrivBrukerInfo(string xml) { return NotInstalled(); }
        public string SkrivCave(string xml) { return NotInstalled(); }
        public string SkrivKorrespondanseInfo(string xml) { return NotInstalled(); }
        public string SlaSammenPasienter(string xml) { return NotInstalled(); }
        public string StartInbox(string xml) { return NotInstalled(); }
        public string StartPasient(string xml) { return NotInstalled(); }
    }
}
