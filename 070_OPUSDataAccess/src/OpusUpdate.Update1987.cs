/*
 * Runs exactly the same steps as update 1986: the guarded UpdateField on BusinessActor.IBANNr,
 * then CreateSP for InsertBusiness and UpdateBusiness.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1987, OpusAppVer.Opus70, 1987, OPUS.Main.OpusBuild.General)]
        public void Update1987()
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
