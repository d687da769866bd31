// ExternalMessage.IsMessageType/GetMessageType of another version: they detect the type through 037's
// MessageSerializer.AutoDetectMessageType; ExternalMessage.Namespace.cs holds the copy that builds.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Enums;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using System.Xml.Linq;
using ToolsMessageType = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType;

namespace OPUS.BusinessLogic.Entities
{
    public partial class ExternalMessage
    {
        /// <summary>
        /// True when the detected kind equals type. Each call detects the kind from XmlMessage
        /// afresh, so the NotImplementedException thrown for an unsupported kind reaches this
        /// caller too.
        /// </summary>
        public bool IsMessageType(ExternalMessageTypesEnum type)
        {
            return GetMessageType() == type;
        }

        public ExternalMessageTypesEnum GetMessageType()
        {
            // This default is returned where no case assigns. For example, a Medaxess message
            // whose convenience class is none of the three booking classes returns APPREC_HELFO.
            var type = ExternalMessageTypesEnum.APPREC_HELFO;

            ToolsMessageType m;
            var ms = new MemoryStream();
            var sw = new StreamWriter(ms);
            sw.Write(this.XmlMessage);
            // The writer buffers its text, so this flush is what puts the XML into ms before
            // detection and the Medaxess handler read it.
            sw.Flush();
            m = MessageSerializer.AutoDetectMessageType(ms, true);
            switch (m)
            {
                case ToolsMessageType.appointmentBook:
                    // An appointment-book message counts as a co-payment reply only when
                    // EgenandelSvar appears anywhere in its text; any other appointment-book
                    // message throws.
                    if (this.XmlMessage.Contains("EgenandelSvar"))
                    {
                        type = ExternalMessageTypesEnum.EGENANDELSVAR;
                    }
                    else
                    {
                        throw new NotImplementedException("Unknown enum: " + m.ToString());
                    }
                    break;
                case ToolsMessageType.apprec:
                    type = ExternalMessageTypesEnum.APPREC;
                    break;
                case ToolsMessageType.dialog:
                    // Dialogue messages are typed further by GetDialogueType rather than by the
                    // detected kind alone.
                    type = GetDialogueType();
                    break;
                case ToolsMessageType.kithRemmitanceResponse:
                    type = ExternalMessageTypesEnum.REMITTANCE_RESPONSE;
                    break;
                case ToolsMessageType.kithEnvelope:
                    type = ExternalMessageTypesEnum.REMITTANCE_KITH;
                    break;
                case ToolsMessageType.MedaxessHandler:
                    // The handler reads the same stream that detection used.
                    var mxHandler = new MedaxessHandler(ms, true);
                    var mx = mxHandler.GetConvenienceClass();
                    if (mx is MedaxessBookingReservation)
                    {
                        type = ExternalMessageTypesEnum.TIMEBOOKING;
                    }
                    else if (mx is MedaxessBookingExport)
                    {
                        type = ExternalMessageTypesEnum.TIMESLOT_EXPORT;
                    }
                    else if (mx is MedaxessBookingReceipt)
                    {
                        type = ExternalMessageTypesEnum.TIMESLOT_EXPORT_RECEIPT;
                    }
                    // Without a convenience class, the body type from the header decides. A
                    // bodyType of "appointment-request" gives TIMEREQUEST; any other body type
                    // keeps the default.
                    if (mx == null)
                    {
                        String headerName = "";
                        String bodyType = "";
                        mxHandler.GetBodyType(out headerName, out bodyType);
                        if (bodyType == "appointment-request")
                            type = ExternalMessageTypesEnum.TIMEREQUEST;
                    }
                    break;
                // Any other detected kind throws, so callers must expect NotImplementedException
                // for message kinds not listed here.
                default:
                    throw new NotImplementedException("Unknown enum: " + m.ToString());
            }
            return type;
        }
    }
}
