// DialogueController.SendDialogue, moved here unchanged from DialogueController.cs: it sends
// Dialogue.ToKITHXml, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are not in the first commit).
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.DA;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Entities;
using System.Xml.Linq;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.BusinessLogic.Properties;
using System.Collections.ObjectModel;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class DialogueController
    {
        public bool SendDialogue(Dialogue dialogue, MessageHeaderInfo header, MessageRoutingTypeEnum sendMode, DialogueFormModesEnum mode)
        {

            // XmlMessage is produced first and MessageBase64 is its UTF-8 Base64 form. The two
            // must stay in step, because every later lookup reads from the Base64 copy.
            dialogue.XmlMessage = dialogue.ToKITHXml(header, mode);
            byte[] bytes = Encoding.UTF8.GetBytes(dialogue.XmlMessage);
            dialogue.MessageBase64 = Convert.ToBase64String(bytes);

            if (mode == DialogueFormModesEnum.NEW)
            { // sets conversation GUID til the newly created on
                // A new thread uses the message's own MsgId as its conversation GUID, so later
                // replies share it. This must run after MessageBase64 is built, because the Id is
                // read from that encoding.
                dialogue.RefToConversationGUID = Guid.Parse(GetExternalMessageId(dialogue));
            }

            if (sendMode == MessageRoutingTypeEnum.INTERNAL)
            {
                try
                {
                    dialogue = ExportDialogue(dialogue);
                    dialogue.MessageStatus = MessageStatusEnum.SENT;
                    ImportInternalDialogue(dialogue);
                    return true;
                }
                catch (Exception e)
                {
                    // Any failure is rethrown as a plain Exception carrying only the message text,
                    // so the original type and stack are not kept.
                    throw new Exception("Exception: " + e.Message);
                }
            }
            else if (sendMode == MessageRoutingTypeEnum.EXTERNAL)
            {
                try
                {
                    // The row is written before transmission, so it exists even if sending fails.
                    // SendToGalbemex reports failure only on the returned object and not on the
                    // stored row, and this method still returns true.
                    dialogue = ExportDialogue(dialogue);
                    SendToGalbemex(dialogue, header);
                    dialogue.MessageStatus = MessageStatusEnum.SENT;
                    return true;
                }
                catch (Exception e)
                {
                    throw new Exception("Exception: " + e.Message);
                }
            }

            // Reached only for a routing type other than INTERNAL or EXTERNAL, and nothing is
            // saved or sent in that case.
            return false;
        }
    }
}
