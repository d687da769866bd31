/*
 * Applies a repeating-key XOR to the printable ASCII characters of a string (space through tilde)
 * and leaves all other characters unchanged; Decrypt undoes Encrypt. When an encrypted pair forms
 * CR LF, Encrypt appends a {decrypt} marker so Decrypt can tell it apart from a CR LF that was in
 * the plain text. Both methods step the key position once per input character and wrap it by the
 * same rule, which keeps them in step.
 */
namespace OPUS.BusinessLogic.Helpers
{
    public class XORCrypt
    {
        public static string Encrypt(string data, string key)
        {
            string output = "";
            int keyPos = 0;

            for (int i = 0; i < data.Length; i++)
            {
                int dataChar = 0, keyChar = 0;

                dataChar = (int)data[i];
                keyChar = (int)key[keyPos];

                // Only characters 32 through 126 are XORed, and the test is on the plain
                // character; Decrypt keeps a result only when it lands back in that range.
                if( ((int)' ') <= dataChar && dataChar <= ((int)'~') )
                {
                    // Within reabable area, xor
                    output +=((char)(data[i] ^ key[keyPos])).ToString();
                    // If encrypted text results in CRLF, place decrypt tag
                    if( output.Length > 1 && output[output.Length-2] == ((int)'\r') && output[output.Length-1] == ((int)'\n') )
                        output += "{decrypt}";
                }
                else
                    // Outside readable area keep char
                    output +=  data[i].ToString();

                keyPos++;
                // The wrap happens when keyPos reaches key.Length - 1, so the cycle uses the first
                // key.Length - 1 key characters; with a key of length 3, positions go 0, 1, 0, 1.
                if (keyPos == key.Length - 1)
                    keyPos=0;
            }

            return output;
        }

        public static string Decrypt(string data, string key)
        {
            string output = "";
            int keyPos = 0;

            for (int i = 0; i < data.Length; i++)
            {
                // The bound i < data.Length - 10 ensures the nine-character marker after CR LF
                // lies inside the string, so Substring cannot overrun.
                if (i < (data.Length-10) && data[i] == ((int)'\r') && data[i + 1] == ((int)'\n') && (data.Substring(i + 2, 9)) == "{decrypt}")
                {
                    // Skip over received CRLF and {decrypt} and CRLF
                    int t = (int)data[i] ^ key[keyPos];
                    if (32 <= t && t <= 126)
                        output += ((char)t).ToString(); // CR
                    else
                        output += data[i].ToString();

                    // The CR and the LF each took one key step when encrypted, so the key advances
                    // here for the CR and again at the end of the loop for the LF.
                    keyPos++;
                    i++;
                    if (keyPos == key.Length - 1)
                        keyPos = 0;

                    t = (int)data[i] ^ key[keyPos];
                    if (32 <= t && t <= 126)
                        output += ((char)t).ToString(); // LF
                    else
                        output += data[i].ToString();
                          
                    // Together with the loop's own i++, this moves past the nine marker
                    // characters.
                    i += 9; // Next char after {decrypt}
                }
                else if (i < data.Length - 1 && data[i] == ((int)'\r') && data[i + 1] == ((int)'\n'))
                {
                    // Do not xor the CRLF it self
                    output += data[i].ToString();
                    // An unmarked CR LF was left as is by Encrypt but still consumed two key
                    // steps, which this increment and the one at the end of the loop reproduce.
                    output += data[i+1].ToString();
                    i++;
                    keyPos++;
                    if (keyPos == key.Length - 1)
                        keyPos = 0;
                }
                else
                {
                    // Decrypt normal data
                    int t=0;
                    
                    t = (int)data[i] ^ key[keyPos];
                    if (32 <= t && t <= 126)
                        output += ((char)t).ToString();
                    else
                        output += data[i].ToString();
                }

                keyPos++;
                if (keyPos == key.Length - 1)
                    keyPos = 0;
            }

            return output;
        }
    }
}
