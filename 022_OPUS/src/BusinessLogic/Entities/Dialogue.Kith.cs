// Dialogue.ToKITHXml, moved here unchanged from Dialogue.cs: it builds the message through KITHXmlHelper's
// MsgHeadHandler builders, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are not in the first commit).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Enums;
using System.Xml.Linq;
using System.IO;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    public partial class Dialogue : ExternalMessage
    {
        /// <summary>
        /// Returns null for any routing type other than INTERNAL or EXTERNAL.
        /// </summary>
        public string ToKITHXml(MessageHeaderInfo header, DialogueFormModesEnum mode)
        {
            switch (this.MessageRoutingType)
            {
                case MessageRoutingTypeEnum.INTERNAL:
                    return KITHXmlHelper.KITHXmlDialogueInternal(this, header, mode);
                case MessageRoutingTypeEnum.EXTERNAL:
                    return KITHXmlHelper.KITHXmlDialogueExternal(this, header, mode);
                default:
                    return null;
            }
        }
    }
}
