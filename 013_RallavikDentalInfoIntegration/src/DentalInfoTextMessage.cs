/*
 * Holds a text and a password as a two-argument message whose Text is stored in Data; the list
 * constructor takes the password at index 0 and the text at index 1, matching GetArguments.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.DentalInfoIntegration
{
    public class DentalInfoTextMessage : DentalInfoMessage
    {
        public DentalInfoTextMessage(String messageContent, String password)
        {
            // Null inputs throw ArgumentNullException here, while empty or whitespace values are
            // rejected by the Text and Password setters with ArgumentException.
            if (messageContent == null) throw new ArgumentNullException("messageContent");
            if (password == null) throw new ArgumentNullException("password");

            MessageType = MessageTypeEnum.Text;
            Text = messageContent;
            Password = password;

            ArgumentCount = 2;
        }

        public DentalInfoTextMessage(IList<string> messageParameters)
        {
            Password = messageParameters[0];
            Text = messageParameters[1];

            ArgumentCount = 2;
        }

        public string Text
        {
            get { return Data; }
            set
            {
                if (string.IsNullOrWhiteSpace(value)) throw new ArgumentException("messageContent");
                Data = value;
            }
        }

        public override string[] GetArguments()
        {
            return new[]
            {
                Password,
                Text
            };
        }
    }
}
