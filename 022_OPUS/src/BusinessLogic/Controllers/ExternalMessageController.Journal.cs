// 007's Journal (s8): a deleted journal row's message leaves the message central (its Record_ID row), as SlettLinje
// asks for referral and reply rows (22160, 22810).
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ExternalMessageController
    {
        public void DeleteMessageCentralRow(int recordID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@Record_ID", recordID) };
            DatabaseFactory.ExecuteNonQuery("DELETE FROM MessageCentral WHERE Record_ID = @Record_ID", null, parameters);
        }
    }
}
