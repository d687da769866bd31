/*
 * Wraps file content and a password as a message whose Data holds the file content. It can be
 * built from checked values or from the two-item parameter list a deserializer produces.
 * GetArguments returns the same two values in that order.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.DentalInfoIntegration
{
    public class DentalInfoFileMessage : DentalInfoMessage
    {
        public DentalInfoFileMessage(string messageContent, string password)
        {
            if (messageContent == null) throw new ArgumentNullException("messageContent");
            if (password == null) throw new ArgumentNullException("password");

            MessageType = MessageTypeEnum.File;
            File = messageContent;
            Password = password;

            ArgumentCount = 2;
        }

        public DentalInfoFileMessage(IList<string> messageParameters)
        {
            MessageType = MessageTypeEnum.File;
            // The order must match GetArguments: index 0 is the password and index 1 the file, or
            // a round trip swaps them.
            Password = messageParameters[0];
            File = messageParameters[1];

            ArgumentCount = 2;
        }

        public string File
        {
            get
            {
                return Data;
            }
            set
            {
                if (string.IsNullOrWhiteSpace(value))
                    throw new ArgumentException("messageContent");
                Data = value;
            }
        }

        public override string[] GetArguments()
        {
            return new[]
            {
                Password,
                File
            };
        }
    }
}
