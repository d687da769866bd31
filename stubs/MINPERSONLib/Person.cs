// Stand-in for the MINPERSONLib COM server's Person (the Swedish person registry lookup over the host in x_host; a
// national service, not rebuilt). 007's frmAnnouncementSearch calls it late bound: set the host, user and personnr,
// opfind, then opnext until personnr is empty. No registry answers here: opfind finds no one, so opnext clears the
// fields and the caller's loop ends at once.
namespace MINPERSONLib
{
    public class Person
    {
        public string x_host = "";
        public string user_id = "";
        public string user_psw = "";
        public string personnr = "";
        public string namn_fornamn = "";
        public string namn_efternamn = "";
        public string folka_utadr2 = "";
        public string folka_postnum = "";
        public string folka_postort = "";

        /// <summary>Clears the search and result fields.</summary>
        public void opclear()
        {
            personnr = "";
            opnext();
        }

        /// <summary>Runs the query for personnr; no registry is reachable, so no one is found.</summary>
        public void opfind()
        {
        }

        /// <summary>Moves to the next result; with none found, every result field is empty.</summary>
        public void opnext()
        {
            personnr = namn_fornamn = namn_efternamn = folka_utadr2 = folka_postnum = folka_postort = "";
        }
    }
}
