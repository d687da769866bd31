/*
 * Repeats update 1970's letter-to-number mapping of Account.AccountType under the same table
 * check. It then deletes every Account row whose ExternNo is NULL or an empty string. The IS NULL
 * test is needed because comparing NULL with '' matches nothing.
 */
namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        [OpusDB(1975, OpusAppVer.Opus71, 1975, OPUS.Main.OpusBuild.General)]
        public void Update1975()
        {
            if (DM.ObjectExist(ObjectType.Table, "Account", "Account"))
            {
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
                MSSQLDM.ExecuteSQL("Delete from Account where ExternNo is null or Externno = ''");
            }
        }
    }
}
