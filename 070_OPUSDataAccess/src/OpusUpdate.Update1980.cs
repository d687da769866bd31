/*
 * Adds CustomerActor.AlternativeID when ObjectExist returns false for it. It then always calls
 * CreateView for Customer and CreateSP for SelectCustomer, UpdateCustomer and InsertCustomer, in
 * that order.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1980, OpusAppVer.Opus71, 1980, OPUS.Main.OpusBuild.General)]
        public void Update1980()
        {
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "AlternativeID"))
            {
                DM.CreateField("CustomerActor", "AlternativeID");
            }
            DM.CreateView("Customer");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");         
        }
    }
}
