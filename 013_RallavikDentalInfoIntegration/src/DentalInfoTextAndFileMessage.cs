/*
 * Carries a text, a filename and a password; Data joins text and filename with ';', so "hi" and
 * "a.txt" give "hi;a.txt", and GetArguments returns password, text and filename.
 */
using System;

namespace Rallavik.DentalInfoIntegration
{
    public class DentalInfoTextAndFileMessage : DentalInfoMessage
    {
        public DentalInfoTextAndFileMessage(string messageText, string filename, string password)
        {
            if (messageText == null) throw new ArgumentNullException("messageText");
            if (filename == null) throw new ArgumentNullException("filename");
            if (password == null) throw new ArgumentNullException("password");

            MessageType = MessageTypeEnum.FileAndText;
            Text = messageText;
            Filename = filename;
            Password = password;

            // Text and Filename are not checked for empty values here; only the password setter
            // rejects whitespace.
            Data = Text + ";" + Filename;
            ArgumentCount = 3;
        }

        public DentalInfoTextAndFileMessage(string[] arguments)
        {
            MessageType = MessageTypeEnum.FileAndText;
            // The index order password, text, filename mirrors GetArguments, so a serialize and
            // deserialize round trip restores each field.
            Password = arguments[0];
            Text = arguments[1];
            Filename = arguments[2];
            Data = Text + ";" + Filename;
            ArgumentCount = 3;
        }

        public string Filename { get; private set; }

        public string Text { get; private set; }

        public override string[] GetArguments()
        {
            return new[]
            {
                Password,
                Text,
                Filename
            };
        }
    }
}
