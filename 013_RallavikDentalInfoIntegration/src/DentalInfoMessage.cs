/*
 * Abstract base that holds the message type, argument count, payload Data and a password; the
 * password setter rejects null, empty or whitespace values, and subclasses set the rest and
 * override GetArguments.
 */
using System;

namespace Rallavik.DentalInfoIntegration
{
    public abstract class DentalInfoMessage
    {
        private string _password;

        /// <summary>
        /// These values are written as numbers by serializers, so renumbering them changes the wire
        /// format.
        /// </summary>
        public enum MessageTypeEnum
        {
            Text = 0,
            File = 1,
            FileAndText = 2
        }

        public MessageTypeEnum MessageType { get; protected set; }
        public int ArgumentCount { get; protected set; }
        public string Data { get; protected set; }
        public string Password
        {
            get { return _password; }
            set
            {
                if (string.IsNullOrWhiteSpace(value)) throw new ArgumentException("password");
                _password = value;
            }
        }

        public virtual string[] GetArguments()
        {
            return null;
        }
    }
}
