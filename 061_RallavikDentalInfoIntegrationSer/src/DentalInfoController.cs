/*
 * Gates messages on the patient chosen through SelectPatient and hands each accepted one to the
 * information handler by its type. MessageRecieved answers with the reply of the first failing
 * check, in this order: empty buffer, deserializing, password, file existence, handler failure;
 * otherwise it answers S_Ok. Until SelectPatient and after DeselectPatient every parsed message
 * fails its password check.
 */
using System;

namespace Rallavik.DentalInfoIntegration.Server
{
    /// <summary>
    /// Takes DentalInfo messages for the patient the desktop program has selected and hands them
    /// to its information handler; messages for no or another patient are refused.
    /// </summary>
    public class DentalInfoController
    {
        private readonly IDentalInfoInformationHandler _handler;
        private readonly IDentalInfoMessageSerializer _serializer;
        private readonly IRequestValidator _validator = new RequestValidator();

        public DentalInfoController(IDentalInfoInformationHandler handler)
            : this(handler, new DentalInfoSerializer())
        {
        }

        public DentalInfoController(IDentalInfoInformationHandler handler, IDentalInfoMessageSerializer serializer)
        {
            if (handler == null) throw new ArgumentNullException("handler");
            _handler = handler;
            _serializer = serializer;
        }

        public void SelectPatient(string patient)
        {
            // The patient id is both the password a message must carry and the displayed string;
            // an empty id accepts nothing.
            _validator.AcceptRequestsFrom(patient, patient);
        }

        public void DeselectPatient()
        {
            _validator.DenyRequests();
        }

        /// <summary>
        /// Reads one received message and answers with the reply code for the sender.
        /// </summary>
        public MessageReply MessageRecieved(byte[] data, int dataLength)
        {
            if (data == null || dataLength == 0) return MessageReply.E_MessageEmpty;

            DentalInfoMessage message;
            try
            {
                message = _serializer.Deserialize(data, dataLength);
            }
            catch (ArgumentOutOfRangeException)
            {
                return MessageReply.E_MessageTooLong;
            }
            catch (Exception)
            {
                return MessageReply.E_InvalidFormat;
            }

            // The password is checked only after parsing, so a malformed message gets
            // E_InvalidFormat even with a wrong password.
            if (!_validator.IsRequestValid(message.Password)) return MessageReply.E_InvalidPassword;

            try
            {
                switch (message.MessageType)
                {
                    case DentalInfoMessage.MessageTypeEnum.Text:
                        _handler.TextRecieved(message.Data);
                        break;
                    case DentalInfoMessage.MessageTypeEnum.File:
                        // The file must exist before the handler is asked to upload it; a missing
                        // file never reaches the handler.
                        if (!System.IO.File.Exists(message.Data)) return MessageReply.E_FileNotFound;
                        _handler.FileUploadRequested(message.Data);
                        break;
                    case DentalInfoMessage.MessageTypeEnum.FileAndText:
                        // A FileAndText message that isn't a DentalInfoTextAndFileMessage makes
                        // this cast throw, which is answered with E_ServerProcessingFailure.
                        var textAndFile = (DentalInfoTextAndFileMessage)message;
                        if (!System.IO.File.Exists(textAndFile.Filename)) return MessageReply.E_FileNotFound;
                        _handler.FileUploadRequested(textAndFile.Text, textAndFile.Filename);
                        break;
                }
            }
            catch (Exception)
            {
                return MessageReply.E_ServerProcessingFailure;
            }
            return MessageReply.S_Ok;
        }
    }
}
