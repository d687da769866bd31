/*
 * Opens a launch URL for a patient by computing a SHA-1 access key over the URL-encoded patient
 * id, user id and time plus the password, then appending those three values and the key as query
 * parameters. StartSectra returns false on any exception instead of propagating it.
 */
using System;
using System.Diagnostics;
using System.Security.Cryptography;
using System.Text;
using System.Web;

namespace OPUS.UI.Main.Helper
{
   
        public class Sectra
        {
            public bool StartSectra(string url, string userId, string patientId, string time, string password)
            {
                
                    try
                    {
                        string accessKey = CalculateAccessKey(userId, patientId, password, time);
                        string filename = GetLaunchUrl(url,userId, patientId, time, accessKey);
                        Process.Start(filename);
                
                        return true;
                    }
                    catch
                    {
                    }
                
                    return false;
            }
            private string GetLaunchUrl(string url,string userId, string patientId, string time, string accessKey)
            {
                // The base url is inserted unescaped while each value is URL-encoded, so a space
                // in userId arrives as '+'.
                return "{url}?pat_id={patientId}&user_id={userId}&time={time}&key={accessKey}"
                    .Replace("{url}", url)
                    .Replace("{userId}", EscapeString(userId))
                    .Replace("{time}", EscapeString(time))
                    .Replace("{patientId}", EscapeString(patientId))
                    .Replace("{accessKey}", EscapeString(accessKey));
            }

            private string CalculateAccessKey(string userId, string patientId, string password, string time)
            {
                // The hash input is patient id, user id and time, each URL-encoded, followed by
                // the raw password, in that order; changing the order or the encoding changes the
                // key.
                string key = EscapeString(patientId);
                key = key + EscapeString(userId);
                key = key + EscapeString(time);
                key = key + password;
                var encoding = Encoding.ASCII;
                var temp = encoding.GetBytes(key);
                var sha1 = ComputeSHA1Hash(temp);
                // Hex pairs from BitConverter such as "AB-0F" become "ab0f", so the 20-byte SHA-1
                // digest yields a 40-character lowercase key.
                return BitConverter.ToString(sha1).Replace("-", "").ToLower();
            }
            private byte[] ComputeSHA1Hash(byte[] temp)
            {
                using (SHA1 hasher = new SHA1Managed())
                {
                    return hasher.ComputeHash(temp);
                }
            }
            private string EscapeString(string text)
            {
                return HttpUtility.UrlEncode(text);
            }

        }
    }
