// For RemittanceController: the remittance accessor of FacadeDB.
namespace OPUS.BusinessLogic.DA
{
    public static partial class FacadeDB
    {
        public static ADO.RemittanceAccessor Remittance
        {
            get { return new ADO.RemittanceAccessor(); }
        }
    }
}
