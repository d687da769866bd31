// Message.IsMessageType/GetMessageType of another version: they detect the type through 037's
// MessageSerializer.AutoDetectMessageType; Message.Namespace.cs holds the copy that builds.
    using OPUS.BusinessLogic.Enums;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Runtime.Serialization;
    using System.Text;
    using System.Xml.Linq;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace OPUS.BusinessLogic.DataContracts
{
    public partial class Message
    {
        /// <summary>
        /// Checking if the instance of the Message matches a certain message type
        /// </summary>
        /// <param name="type"> ExternalMessageTypesEnum to check for </param>
        /// <returns> true if this the instance is a match, false otherwise</returns>
        public bool IsMessageType(ExternalMessageTypesEnum type)
        {
            return this.GetMessageType() == type;
        }

        /// <summary>
        /// Get the message type for this message
        /// </summary>
        /// <returns> ExternalMessageTypesEnum for this message instance</returns>
        public ExternalMessageTypesEnum GetMessageType()
        {
            // Only when XmlMessage is null is it decoded from MessageBase64 as UTF-8, and the
            // result is kept on the instance.
            if (this.XmlMessage == null)
            {
                this.XmlMessage = Encoding.UTF8.GetString(Convert.FromBase64String(this.MessageBase64));
            }

            // Drops any text before the first '<' so parsing starts at the markup; if there is no
            // '<', IndexOf gives -1 and Substring throws.
            int pos = this.XmlMessage.IndexOf('<');
            if (pos != 0)
            {
                this.XmlMessage = this.XmlMessage.Substring(pos);
            }

            // This starting value is always replaced by the switch or an exception, so it is never
            // returned.
            ExternalMessageTypesEnum enumValue = ExternalMessageTypesEnum.APPREC_HELFO;
            MessageType type;
            MemoryStream correctedXmlStream = new MemoryStream();

            try
            {
                // Make sure not to catch if an UTF-8 BOM should be missing
                using (StreamWriter tempWriter = new StreamWriter(correctedXmlStream))
                {
                    tempWriter.Write(this.XmlMessage);
                    tempWriter.Flush();

                    // The stream is passed right after writing; AutoDetectMessageType must handle
                    // the position itself.
                    type = MessageSerializer.AutoDetectMessageType(correctedXmlStream, true);
                }
            }
            catch (FatalAndNegativeAppRecException)
            {
                // The error likely came from an XML document that miss the utf-8 BOM
                // try again, but this time we emulate what win xp does by default and use ISO_8859-1 as the encoding
                // if we omit it it will jam the native windows character encoding in by default.
                // that should fix the xml documents missing the utf-8 bom.
                correctedXmlStream = new MemoryStream();
                // On the retry the text is written as ISO-8859-1, not the writer's UTF-8 default.
                using (StreamWriter tempWriter = new StreamWriter(correctedXmlStream, Encoding.GetEncoding("ISO-8859-1")))
                {
                    tempWriter.Write(this.XmlMessage);
                    tempWriter.Flush();

                    // A second failure here is not caught and goes to the caller.
                    type = MessageSerializer.AutoDetectMessageType(correctedXmlStream, true);
                }
            }

            switch (type)
            {
                case Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.archivemessage:
                    enumValue = ExternalMessageTypesEnum.APPREC;
                    break;

                case Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.dialogmessage:
                    enumValue = ExternalMessageTypesEnum.DIALOGUE_GENERAL;
                    break;

                case Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.remittancemessageresponse:
                    enumValue = ExternalMessageTypesEnum.REMITTANCE_RESPONSE;
                    break;

                case Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.remittancemessagesend:
                    enumValue = ExternalMessageTypesEnum.REMITTANCE_KITH;
                    break;

                case Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType.timebookingmessage:
                    enumValue = ExternalMessageTypesEnum.TIMEBOOKING;
                    break;

                // Any type without a mapping throws, so new library types need a case here.
                default: throw new NotImplementedException("Unknown enum: " + type);
            }

            return enumValue;
        }
    }
}
