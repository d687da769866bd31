namespace OPUS.DataAccess
{
    using OPUS.Main;

    internal partial class OpusUpdate
    {
        /// <summary>
        /// Turns letter account types into numbers, for example 'A' becomes 1 and 'C' becomes 4,
        /// and only when the Account table exists.
        /// </summary>
        [OpusDB(1970, OpusAppVer.Opus71, 1970, OPUS.Main.OpusBuild.General)]
        public void Update1970()
        {
            if (DM.ObjectExist(ObjectType.Table, "Account", "Account"))
            {
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=1 WHERE AccountType='A'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=2 WHERE AccountType='L'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=3 WHERE AccountType='I'");
                MSSQLDM.ExecuteSQL("UPDATE Account SET AccountType=4 WHERE AccountType='C'");
            }
        }
    }
}
