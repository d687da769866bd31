// The account plans that 039's cash day-book creates for its business on load (frmMain_Load): written
// from that caller. LANVIVIO (booking economies): the accounts of EconomyLanvivioExternalAccountNo, each
// constant's number and text under the internal account of its name. SIE (the others): the accounts
// this part's resources name (Account_<number>), each under the internal account, type and owner that
// 007's account defaults (clsAccountItem.GetItemsDefaultValue, the SIE plan) give that number. Only
// the accounts the business lacks are added; the SQL is that of 070's and 039's own account inserts.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using OPUS.BusinessLogic.Const;
using OPUS.BusinessLogic.DA;
using OPUS.Main;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        // 070's LANVIVIO account insert (Update: Presentkort 3113) gives the owner of a LANVIVIO account.
        private const int LanvivioAccountOwner = 2;

        // InternNo, ExternNo, AccountType (null: none), AccountOwner: the SIE plan's accounts.
        private static readonly object[][] SieAccounts =
        {
            new object[] { 100, 1910, 1, 3 }, new object[] { 102, 1581, null, 3 }, new object[] { 103, 1510, null, 1 },
            new object[] { 104, 1582, null, 1 }, new object[] { 105, 1930, 1, 3 }, new object[] { 106, 1920, 1, 3 },
            new object[] { 107, 1589, null, 1 }, new object[] { 108, 1511, null, 1 }, new object[] { 200, 2621, 2, 1 },
            new object[] { 201, 2611, 2, 1 }, new object[] { 300, 3300, 3, 1 }, new object[] { 301, 3180, 1, 1 },
            new object[] { 302, 3450, 3, 1 }, new object[] { 303, 3401, 3, 1 }, new object[] { 305, 8301, 3, 1 },
            new object[] { 306, 3310, null, 1 }, new object[] { 307, 3330, null, 1 }, new object[] { 309, 3301, null, 1 },
            new object[] { 400, 6350, 4, 1 }
        };

        public void CreateLANVIVIOAccounts(int businessLicenseID)
        {
            foreach (FieldInfo field in typeof(EconomyLanvivioExternalAccountNo).GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                EconomiAccountInternNo internNo;
                if (field.FieldType != typeof(int) || !Enum.TryParse(field.Name, out internNo))
                    continue;
                int externNo = (int)field.GetValue(null);
                FieldInfo text = typeof(EconomyLanvivioExternalAccountNo).GetField(field.Name + "_Text");
                // The BAS class of the number: 1 assets, 2 liabilities, 3 income, the others costs.
                int accountType = Math.Min(externNo / 1000, 4);
                AddAccountIfMissing(businessLicenseID, (int)internNo, externNo, text == null ? "" : (string)text.GetValue(null), accountType, LanvivioAccountOwner);
            }
        }

        public void CreateSIEAccounts(int businessLicenseID)
        {
            foreach (object[] account in SieAccounts)
            {
                string name = Properties.Resources.ResourceManager.GetString("Account_" + account[1], Properties.Resources.Culture);
                AddAccountIfMissing(businessLicenseID, (int)account[0], (int)account[1], name, (int?)account[2], (int)account[3]);
            }
        }

        private static void AddAccountIfMissing(int businessLicenseID, int internNo, int externNo, string name, int? accountType, int accountOwner)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@Accounting_ID", businessLicenseID),
                new SqlParameter("@InternNo", internNo),
                new SqlParameter("@ExternNo", externNo.ToString()),
                new SqlParameter("@AccountName", name ?? ""),
                new SqlParameter("@AccountType", (object)accountType ?? DBNull.Value),
                new SqlParameter("@AccountOwner", accountOwner)
            };
            DatabaseFactory.ExecuteNonQuery("IF NOT EXISTS (SELECT NULL FROM Account WHERE Accounting_ID = @Accounting_ID AND InternNo = @InternNo) " +
                "INSERT INTO dbo.Account([Accounting_ID],[InternNo],[ExternNo],[AccountName],[AccountType],[AccountOwner],[Active]) " +
                "VALUES(@Accounting_ID, @InternNo, @ExternNo, @AccountName, @AccountType, @AccountOwner, 1)", null, parameters);
        }
    }
}
