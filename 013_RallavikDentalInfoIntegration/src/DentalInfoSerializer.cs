using System;
using System.Collections.Generic;
using System.Text;

namespace Rallavik.DentalInfoIntegration
{
    public class DentalInfoSerializer : IDentalInfoMessageSerializer
    {
        private const char Delimiter = ';';
        /// <summary>
        /// Limit is in bytes of encoded input, not characters of decoded text.
        /// </summary>
        private const int MaxMessageLength = 8192;

        public DentalInfoMessage Deserialize(byte[] data)
        {
            return Deserialize(data, data.Length);
        }

        public DentalInfoMessage Deserialize(byte[] data, int dataLength)
        {
            if (data == null)
            {
                throw new ArgumentNullException("data");
            }
            // Only the caller-supplied length is checked; it is not compared against data.Length.
            if (dataLength > MaxMessageLength)
            {
                throw new ArgumentOutOfRangeException("dataLength",
                                                      "The maximum message length is " + MaxMessageLength.ToString());
            }

            var messageString = Encoding.UTF8.GetString(data, 0, dataLength);
            // Header is "type;count;", so two delimiters must be found before anything else is
            // read.
            var firstTwoDelimiters = ExtractDelimiterPositions(messageString, 2);
            var messageTypeValue = ExtractInteger(messageString, 0, firstTwoDelimiters[0]);
            DentalInfoMessage.MessageTypeEnum messageType;
            // Rejects numeric values outside Text, File and FileAndText before the switch in
            // CreateMessage.
            if (Enum.IsDefined(typeof (DentalInfoMessage.MessageTypeEnum), messageTypeValue))
            {
                messageType = (DentalInfoMessage.MessageTypeEnum) messageTypeValue;
            }
            else
            {
                throw new ArgumentException("Invalid messagetype specified");
            }

            var argCount = ExtractInteger(messageString, firstTwoDelimiters[0] + 1, firstTwoDelimiters[1]);
            // Bounds the count by string length so the delimiter array allocated next stays
            // proportionate to the input.
            if (argCount < 0 || argCount > messageString.Length)
            {
                throw new ArgumentException("Invalid argument count specified");
            }
            // Each argument contributes one length field, so 2 + argCount delimiters end the
            // header. For "0;2;3;5;abc;hello;" the positions are 1,3,5,7 plus the last index 17.
            var allDelimiters = ExtractDelimiterPositions(messageString, 2 + argCount);

            var messageParameters = DetermineArgs(messageString, allDelimiters);

            return CreateMessage(messageType, messageParameters);
        }

        public byte[] Serialize(DentalInfoMessage message)
        {
            var serializedMessage = new StringBuilder();
            serializedMessage.Append((int) message.MessageType);
            serializedMessage.Append(Delimiter);
            serializedMessage.Append(message.ArgumentCount);
            serializedMessage.Append(Delimiter);

            var arguments = message.GetArguments();

            // All lengths are written first, then all values, matching the header layout
            // DetermineArgs reads back. Lengths count UTF-16 characters, which is what Substring
            // uses on decode.
            foreach (var arg in arguments)
            {
                serializedMessage.Append(arg.Length.ToString());
                serializedMessage.Append(Delimiter);
            }

            // Lengths are written explicitly because argument text may itself contain the
            // delimiter.
            foreach (var arg in arguments)
            {
                serializedMessage.Append(arg);
                serializedMessage.Append(Delimiter);
            }

            return Encoding.UTF8.GetBytes(serializedMessage.ToString());
        }

        /// <summary>
        /// Get the index of the delimiters present in the messageString.
        /// Throws exception in case the expected number of delimiters
        /// cannot be found
        /// </summary>
        /// <param name="messageString">Message string to analyze</param>
        /// <param name="count">Number of delimiters expected</param>
        /// <returns>
        /// Array of integers containing the indices of the delimiters.
        /// The last item in the array contains the index of the LAST
        /// character in the messageString.
        /// </returns>
        /// <exception cref="ArgumentException">
        /// If the requested number of delimiters could not be found.
        /// </exception>
        private int[] ExtractDelimiterPositions(string messageString, int count)
        {
            // One extra slot holds the index of the last character, so the result has count + 1
            // entries.
            var positions = new int[count + 1];
            var absolutePosition = messageString.Length - 1;
            var currentIndex = 0;
            for (var i =0; i < count; i++)
            {
                // Search starts at currentIndex + 1, so a delimiter at index 0 is never found. The
                // third argument is a character count measured from the previous start.
                positions[i] = messageString.IndexOf(Delimiter, currentIndex + 1, absolutePosition);
                if (positions[i] == -1)
                {
                    throw new ArgumentException(string.Format("At least {0} delimiters are required in the start", count),
                        messageString);
                }
                currentIndex = positions[i] + 1;
                absolutePosition = messageString.Length - currentIndex - 1;
            }

            positions[positions.Length - 1] = messageString.Length - 1;

            return positions;
        }

        /// <summary>
        /// Extract an integer from a string using the
        /// provided start and stop position
        /// </summary>
        /// <param name="message">message string to extract integer from</param>
        /// <param name="startPosition">Integer start position in string</param>
        /// <param name="stopPosition">Integer stop position in string</param>
        /// <returns>The extrached integer</returns>
        /// <exception cref="ArgumentException">
        /// If an error occurred during conversion to integer.
        /// </exception>
        private int ExtractInteger(string message, int startPosition, int stopPosition)
        {
            int returnValue;
            if (!int.TryParse(message.Substring(startPosition, stopPosition-startPosition), out returnValue))
            {
                throw new ArgumentException("Illegal characters in header");
            }
            return returnValue;
        }

        /// <summary>
        /// Extracts all arguments from a message string given
        /// in the format:
        /// mt;l#;l1;l2;...;l#;arg1;arg2;...;argn;
        /// </summary>
        /// <param name="message">The message to deserialize</param>
        /// <param name="allDelimiters">
        /// The list of delimiters in order of appearance in the message
        /// </param>
        /// <returns>
        /// An array containing all arguments given.
        /// </returns>
        private string[] DetermineArgs(string message, IList<int> allDelimiters)
        {
            if (allDelimiters == null)
            {
                throw new ArgumentNullException("allDelimiters");
            }
            // Removes the two header delimiters and the trailing end-of-string entry; with four
            // real delimiters plus the end entry this gives two parameters.
            var messageParameters = new string[allDelimiters.Count-3];

            // Start on the first argument address
            var currentStartPosition = (allDelimiters[messageParameters.Length + 1]) + 1;

            for (var i = 2; i < messageParameters.Length + 2; i++)
            {
                // Length field i sits between delimiters i - 1 and i.
                var stringLength = ExtractInteger(message, allDelimiters[i - 1] + 1, allDelimiters[i]);
                messageParameters[i - 2] = message.Substring(currentStartPosition, stringLength);
                // Skips the value and its trailing delimiter.
                currentStartPosition = currentStartPosition + stringLength + 1;
            }
            return messageParameters;
        }

        private static DentalInfoMessage CreateMessage(DentalInfoMessage.MessageTypeEnum messageType, string[] messageParameters)
        {
            switch (messageType)
            {
                case DentalInfoMessage.MessageTypeEnum.Text:
                    return new DentalInfoTextMessage(messageParameters);
                case DentalInfoMessage.MessageTypeEnum.File:
                    return new DentalInfoFileMessage(messageParameters);
                case DentalInfoMessage.MessageTypeEnum.FileAndText:
                    return new DentalInfoTextAndFileMessage(messageParameters);
                default:
                    throw new NotSupportedException();
            }
        }
    }
}
