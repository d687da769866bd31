/*
 * Calls UpdateField on BusinessActor.IBANNr when ObjectExist returns true for it, then calls
 * CreateSP for InsertBusiness and UpdateBusiness whether or not the column exists.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1986, OpusAppVer.Opus70, 1986, OPUS.Main.OpusBuild.General)]
        public void Update1986()
        {
            if (DM.ObjectExist(ObjectType.Column, "BusinessActor", "IBANNr"))
            {
                DM.UpdateField("BusinessActor", "IBANNr");
            }
            DM.CreateSP("InsertBusiness");
            DM.CreateSP("UpdateBusiness");
        }
    }
}
