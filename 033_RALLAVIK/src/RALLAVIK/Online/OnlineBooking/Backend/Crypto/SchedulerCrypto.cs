/*
 * Obscures text with a repeating-key XOR that changes only printable ASCII characters (32 to 126)
 * and copies every other character unchanged. Decrypt walks the key in the same order and treats a
 * character as encrypted when XOR with the key yields a printable one. Both methods advance the
 * key position once per character, so they stay aligned only if they consume characters in step.
 * When XOR output forms a CR LF pair, Encrypt appends the marker "{decrypt}" so Decrypt can tell
 * that pair from a CR LF copied through as plain text.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Crypto
{
    public static class SchedulerCrypto
    {
        /// <summary>
        /// Only key positions 0 to Length - 2 are used, because both methods wrap keyPos to 0 on
        /// reaching Length - 1.
        /// </summary>
        const string key = "SCHEDULER_KEY_PLACEHOLDER";

        public static string Encrypt(string data)
        {
            string crypted = "";
            int keyPos = 0;
            for (int i = 0; i < data.Length; i++)
            {
                if (data[i] >= 32 && data[i] <= 126)
                {
                    crypted += ((char)(data[i] ^ key[keyPos])).ToString();
                    if (crypted.Length > 1 && crypted[crypted.Length - 2] == '\r' && crypted[crypted.Length - 1] == '\n')
                    {
                        crypted += "{decrypt}";
                    }
                }
                else
                {
                    crypted += data[i].ToString();
                }
                keyPos++;
                if (keyPos == key.Length - 1)
                {
                    keyPos = 0;
                }
            }
            return crypted;
        }

        public static string Decrypt(string data)
        {
            string decrypted = "";
            int keyPos = 0;
            for (int i = 0; i < data.Length; i++)
            {
                // The bound keeps Substring(i + 2, 9) inside the string, since i < Length - 10
                // means i + 11 <= Length. Both characters are XORed back with consecutive key
                // positions, and i then skips the nine marker characters.
                if (i < data.Length - 10 && data[i] == '\r' && data[i + 1] == '\n' && data.Substring(i + 2, 9) == "{decrypt}")
                {
                    int val = data[i] ^ key[keyPos];
                    if (32 <= val && val <= 126)
                    {
                        decrypted += ((char)val).ToString();
                    }
                    else
                    {
                        decrypted += data[i].ToString();
                    }
                    keyPos++;
                    i++;
                    if (keyPos == key.Length - 1)
                    {
                        keyPos = 0;
                    }
                    val = data[i] ^ key[keyPos];
                    if (32 <= val && val <= 126)
                    {
                        decrypted += ((char)val).ToString();
                    }
                    else
                    {
                        decrypted += data[i].ToString();                        
                    }
                    i += 9;
                }
                else if (i < data.Length - 1 && data[i] == '\r' && data[i + 1] == '\n')
                {
                    decrypted += data[i];
                    decrypted += data[i + 1];
                    i++;
                    keyPos++;
                    if (keyPos == key.Length - 1)
                    {
                        keyPos = 0;
                    }
                }
                else
                {
                    int val = data[i] ^ key[keyPos];
                    // A printable result is taken as decrypted. Otherwise the character is kept as
                    // it was, which matches how Encrypt copies non-printable input.
                    if (32 <= val && val <= 126)
                    {
                        decrypted += ((char)val).ToString();
                    }
                    else
                    {
                        decrypted += data[i].ToString();
                    }

                }

                keyPos++;
                if (keyPos == key.Length - 1)
                {
                    keyPos = 0;
                }
            }
            return decrypted;
        }
    }
}
