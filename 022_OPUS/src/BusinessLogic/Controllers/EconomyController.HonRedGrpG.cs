// For 056 frmOPUS.UpdateAccountsNorwayAddHonRedGrpG, for each business with an active licence: It adds the Norwegian
// account "discount and other sales income reduction, group D2/D3" to the business's accounts when missing: internal
// account 312, external 3281, type 1, owner 1, as 007's account defaults give it (clsAccountItem: the Norwegian standard
// and Bellaren plans), the name BellarenEconomyExternalAccount's.
using OPUS.BusinessLogic.Const;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        private const int HonRedGrpGInternNo = 312;
        private const int HonRedGrpGExternNo = 3281;

        /// <summary>
        /// The accounts belong to the business's licence (Account.Accounting_ID); the business's actor id names which
        /// business the caller walks through.
        /// </summary>
        public void AddHonRedGrpGAccount(int businessActorId, int businessLicenseId)
        {
            AddAccountIfMissing(businessLicenseId, HonRedGrpGInternNo, HonRedGrpGExternNo, BellarenEconomyExternalAccount.HonRedGrpG_Text, 1, 1);
        }
    }
}
