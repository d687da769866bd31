/*
 * Copies each rptTekster row of Type 100 as a new Type 101 row with the same RID, Overskrift and
 * Tekst. TypeTekst comes from the rptTekster_101 resource, spliced in as a quoted literal.
 */
namespace OPUS.DataAccess
{
    using System;
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1990, OpusAppVer.Opus70, 1990, OPUS.Main.OpusBuild.General)]
        public void Update1990()
        {
            this.MSSQLDM.ExecuteSQL("INSERT INTO rptTekster (RID, Type, TypeTekst, Overskrift, Tekst) SELECT RID, 101, '" + Properties.Resources.rptTekster_101 + "', Overskrift, Tekst FROM rptTekster WHERE [Type] = 100");
        }
    }
}
