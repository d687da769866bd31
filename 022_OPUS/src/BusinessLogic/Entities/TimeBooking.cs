/*
 * Wraps an external message whose payload is Base64-encoded UTF-8 XML describing a booking, and
 * reads booking details out of it. The payload is decoded and parsed on first use into one cached
 * document that all readers share, so later changes to MessageBase64 are not seen by it.
 * GetFreeText builds a readable summary and turns any parse error into a line of text. Each
 * internal Get method reads one element or attribute and, on any failure, logs through the lazily
 * created logger and returns a fallback value.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;
using OPUS.BusinessLogic.Enums;
using Rallavik.BusinessLogic.Helpers;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;

namespace OPUS.BusinessLogic.Entities
{
    public class TimeBooking : ExternalMessage
    {
        private ServiceLogger<TimeBooking> _logger;

        private XmlDocument _xml;

        /// <summary>
        /// Created on first access when none was assigned, so a caller can set its own logger
        /// through the setter before any Get method runs.
        /// </summary>
        internal ServiceLogger<TimeBooking> logger
        {
            get
            {
                if ( _logger == null )
                {
                    _logger = new ServiceLogger<TimeBooking>();
                }
                return _logger;
            }
            set { _logger = value; }
        }

        public string Message64AsString
        {
            // Throws FormatException when MessageBase64 is not valid Base64; invalid UTF-8 bytes
            // become replacement characters rather than an error.
            get { return Encoding.UTF8.GetString( Convert.FromBase64String( MessageBase64 ) ); }
        }

        public byte[] Message64ToXmlAsBytes
        {
            get { return Convert.FromBase64String( MessageBase64 ); }
        }

        private XmlDocument xml
        {
            get
            {
                if ( _xml == null )
                {
                    _xml = new XmlDocument();
                    _xml.LoadXml( Message64AsString );
                }
                return _xml;
            }
        }

        /// <summary>
        /// Short date and time follow the current culture, so the text differs between machines
        /// with different regional settings.
        /// </summary>
        public string Date
        {
            get { return MessageDate.ToShortDateString(); }
        }

        public string Time
        {
            get { return MessageDate.ToShortTimeString(); }
        }

        public string Status
        {
            get { return TimeBookingStatus.ToString(); }
        }

        public TimeBooking()
        {

        }

        /// <summary>
        /// Copies every field of the given message and starts the booking as unread, so a received
        /// message can be viewed as a booking.
        /// </summary>
        public TimeBooking( ExternalMessage message )
        {
            ErrorMessage = message.ErrorMessage;
            MessageBase64 = message.MessageBase64;
            MessageDate = message.MessageDate;
            MessageDirection = message.MessageDirection;
            MessageGUID = message.MessageGUID;
            MessageStatus = message.MessageStatus;
            MessageType = message.MessageType;
            ReceiverName = message.ReceiverName;
            ReceiverTopOrganization = message.ReceiverTopOrganization;
            RefToConversationGUID = message.RefToConversationGUID;
            RefToParentGUID = message.RefToParentGUID;
            SenderName = message.SenderName;
            SenderTopOrganization = message.SenderTopOrganization;
            XmlMessage = message.XmlMessage;
            Record_ID = message.Record_ID;
            TimeBookingStatus = TimeBookingStatusEnum.Unread;
        }

        public TimeBookingStatusEnum TimeBookingStatus { get; set; }

        public string GetFreeText()
        {
            var builder = new StringBuilder();
            try
            {
                DateTime? sentTime = null;
                var lastname = "";
                var firstname = "";
                var period = "";
                var meetingId = "";
                var resourceId = "";
                var ssn = "";
                var cellPhone = "";

                bool successfull;
                // MedaxessHandler reads the decoded bytes separately from the cached XmlDocument.
                // Its result only decides whether a summary is built: when GetConvenienceClass
                // returns null, the method returns an empty string.
                var medio = MedaxessHandler.Create( new MemoryStream( Message64ToXmlAsBytes ), false, out successfull );
                if ( medio.GetConvenienceClass() != null )
                {
                    try
                    {
                        // A missing tag makes the list indexer return null, so InnerText throws
                        // NullReferenceException; that reaches the outer catch and yields only the
                        // error line. With start 08:00 and end 08:30, the period reads "08:00 -
                        // 08:30".
                        period = xml.GetElementsByTagName( "start" )[ 0 ].InnerText + " -  "
                                 + xml.GetElementsByTagName( "end" )[ 0 ].InnerText;
                        meetingId = xml.GetElementsByTagName( "description" )[ 0 ].InnerText;
                        resourceId = xml.GetElementsByTagName( "resourceid" )[ 0 ].InnerText;
                        ssn = xml.GetElementsByTagName( "ssn" )[ 0 ].InnerText;
                        firstname = xml.GetElementsByTagName( "firstname" )[ 0 ].InnerText;
                        lastname = xml.GetElementsByTagName( "lastname" )[ 0 ].InnerText;
                        cellPhone = xml.GetElementsByTagName( "cellphone" )[ 0 ].InnerText;
                    }
                    catch(Exception ex)
                    {
                        throw ex;
                    }
                    // AppendLine writes the label and a line break, so the period appears on the
                    // line after "Time: "; the status at the end follows the same pattern.
                    builder.AppendLine("Time: ").Append(period);
                    builder.AppendLine("").AppendLine("");
                    builder.AppendLine("Info: ").AppendLine("");
                    builder.AppendLine("Resource ID: " + resourceId);
                    builder.AppendLine("SSN             : " + ssn);
                    builder.AppendLine("Name          : " + firstname + " " + lastname);
                    builder.AppendLine("Cell phone  : " + cellPhone);
                    builder.AppendLine("Description : " + meetingId);

                    if ( sentTime != null )
                    {
                        builder.AppendLine( "Sent: " )
                            .AppendFormat( "{0} {1}", sentTime.Value.ToShortDateString(),
                                          sentTime.Value.ToShortTimeString() );
                    }

                    builder.AppendLine("").AppendLine("Status: ").Append(TimeBookingStatus.ToString());
                }
            }
            catch (Exception e)
            {
                // Any exception, including a Base64 or XML error, becomes text appended after
                // whatever was already built, so callers get a string in every case.
                builder.AppendLine("Error while parsing: " + e.Message);
            }

            return builder.ToString();
        }

        internal Guid GetOriginalGUID()
        {
            try
            {
                // Reads the id attribute of the first bookingmessage element. A missing element or
                // attribute, or text that is not a GUID, is logged and gives Guid.Empty.
                return Guid.Parse( xml.GetElementsByTagName( "bookingmessage" )[ 0 ].Attributes[ "id" ].InnerText );
            }
            catch(Exception e)
            {
                logger.Error("GetOriginalGUID",e);
                return Guid.Empty;
            }
        }

        internal int GetMAUserID()
        {
            try
            {
                // int.Parse uses the current culture and rejects values outside the Int32 range;
                // such values end in the fallback of -1.
                return
                    int.Parse( xml.GetElementsByTagName( "bookingmessage" )[ 0 ].Attributes[ "mauserid" ].InnerText );
            }
            catch ( Exception e )
            {
                logger.Error( "GetMAUserID", e );
                return -1;
            }
        }

        internal string GetResourceID()
        {
            try
            {
                // Unlike the name, SSN and phone getters, failure here returns null rather than an
                // empty string.
                return xml.GetElementsByTagName("resourceid")[0].InnerText;
            }
            catch(Exception e)
            {
                logger.Error("GetResourceID", e);
                return null;
            }
        }

        internal DateTime GetStartDate()
        {
            try
            {
                // DateTime.Parse follows the current culture and also accepts ISO 8601 text. Any
                // failure yields DateTime.MinValue, which callers must check for.
                return DateTime.Parse(xml.GetElementsByTagName("start")[0].InnerText);
            }
            catch (Exception e)
            {
                logger.Error("GetStartDate", e);
                return DateTime.MinValue;
            }
        }

        internal DateTime GetEndDate()
        {
            try
            {
                return DateTime.Parse(xml.GetElementsByTagName("end")[0].InnerText);
            }
            catch (Exception e)
            {
                logger.Error("GetEndDate", e);
                return DateTime.MinValue;
            }
        }

        internal string GetFirstName()
        {
            try
            {
                // This and the getters below read the inner text of the first matching tag and
                // return an empty string on failure, so an empty element and a missing one look
                // the same to the caller.
                return xml.GetElementsByTagName("firstname")[0].InnerText;
            }
            catch (Exception e)
            {
                logger.Error("GetFirstName", e);
                return string.Empty;
            }
        }

        internal string GetLastName()
        {
            try
            {
                return xml.GetElementsByTagName("lastname")[0].InnerText;
            }
            catch (Exception e)
            {
                logger.Error("GetLastName", e);
                return string.Empty;
            }
        }

        internal string GetSSN()
        {
            try
            {
                return xml.GetElementsByTagName("ssn")[0].InnerText;
            }
            catch (Exception e)
            {
                logger.Error("GetSSN", e);
                return string.Empty;
            }
        }

        internal string GetCellPhone()
        {
            try
            {
                return xml.GetElementsByTagName("cellphone")[0].InnerText;
            }
            catch (Exception e)
            {
                logger.Error("GetCellPhone", e);
                return string.Empty;
            }
        }
    }
}
