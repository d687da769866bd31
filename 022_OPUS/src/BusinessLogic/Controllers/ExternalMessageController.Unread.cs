// For 056's frmOPUS.TimerEventProcessor, the count on the message centre's button: the messages of a business in the
// message central that are still unread up to a time. The read state is the one the message centre sets (006:
// DialogueController.SetDialogStatus, RemittanceController.SetRemittanceStatus write the status name into
// MessageCentral.DialogueStatus / RemittanceStatus).
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ExternalMessageController
    {
        /// <summary>The number of the business's dialogues and remittances that are unread and dated up to the given time.</summary>
        public int GetAllUnreadMessages(int businessActorID, DateTime upTo)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@Business_ID", businessActorID),
                new SqlParameter("@UpTo", upTo),
                new SqlParameter("@DialogueUnread", DialogueStatusEnum.UNREAD.ToString()),
                new SqlParameter("@RemittanceUnread", RemittanceStatusEnum.UNREAD.ToString())
            };
            return DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM MessageCentral WHERE Business_ID = @Business_ID AND MessageDate <= @UpTo " +
                "AND (DialogueStatus = @DialogueUnread OR RemittanceStatus = @RemittanceUnread)", null, parameters);
        }
    }
}
