/*
 * Decodes strings by XOR with a repeating key. Only characters whose result is printable ASCII are
 * replaced, and others are copied unchanged.
 */
using System.Text;

namespace Rallavik.Service.Infrastructure.Security
{
    public static class XorCrypt
    {
        private const string NewLineKeyword = "{decrypt}";
        private const short CarriageReturn = 13;
        private const short NewLine = 10;

        /// <summary>
        /// Null or empty input returns an empty string. Each character is XORed with key[position],
        /// and position advances after each step.
        /// </summary>
        public static string Decrypt(this string data, string key = "XOR_KEY_PLACEHOLDER")
        {
            if (string.IsNullOrEmpty(data))
            {
                return string.Empty;
            }

            StringBuilder decrypted = new StringBuilder();
            int position = 0;

            for (var iterator = 0; iterator < data.Length; iterator++)
            {
                // A CR LF followed by the marker has both CR and LF decoded, with the key
                // advancing between them. The nine marker characters are then skipped without
                // moving the key further. The first bound keeps the Substring inside the data.
                if (iterator < (data.Length - NewLineKeyword.Length - 1) &&
                    data[iterator] == CarriageReturn &&
                    data[iterator + 1] == NewLine &&
                    data.Substring(iterator + 2, NewLineKeyword.Length) == NewLineKeyword)
                {
                    DecryptAscii(iterator);
                    iterator++;
                    Move(ref position, key);
                    DecryptAscii(iterator);
                    iterator = iterator + NewLineKeyword.Length;
                }
                else if (iterator < (data.Length - 1) &&
                         data[iterator] == CarriageReturn &&
                         data[iterator + 1] == NewLine)
                {
                    decrypted.Append(data[iterator]);
                    decrypted.Append(data[iterator + 1]);
                    iterator++;
                    Move(ref position, key);
                }
                else
                {
                    DecryptAscii(iterator);
                }

                Move(ref position, key);
            }

            return decrypted.ToString();

            void DecryptAscii(int index)
            {
                // For example, 'a' (97) XOR ' ' (32) gives 65, so 'A' is appended. 'A' (65) XOR
                // 'B' (66) gives 3, which is not printable, so 'A' is kept.
                var asciNumeric = data[index] ^ key[position];
                const int startPrintableAscii = 32;
                const int endPrintableAscii = 126;

                if (startPrintableAscii <= asciNumeric && asciNumeric <= endPrintableAscii)
                {
                    decrypted.Append((char)asciNumeric);
                }
                else
                {
                    decrypted.Append(data[index]);
                }
            }
        }

        private static void Move(ref int iterator, string key)
        {
            // Position cycles through 0 to key.Length - 2. For a 5-character key it runs 0, 1, 2,
            // 3, 0.
            iterator = (iterator + 1) % (key.Length - 1);
        }
    }
}
