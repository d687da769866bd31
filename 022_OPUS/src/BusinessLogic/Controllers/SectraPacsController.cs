using System;
using System.IO;
using System.Net.Sockets;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public class SectraPacsController
    {
        bool _isLogToFile = false;
        private string _logFolder = @"C:\Temp\";
        public SectraPacsController()
        {

        }

        /// <summary>
        /// Send a message to Sectra PACS
        /// </summary>
        /// <param name="message">Message</param>
        /// <param name="server">IP address or name of the listen server</param>
        /// <param name="port">Listen port</param>
        /// <returns>
        /// 1 Message received by Sectra PACS
        /// 2 Error contacting server or message not received
        /// 3 Sectra PACS returned Patient data mismatch - an error during handling the patient data
        /// </returns>
        public int SendMessage(string message, string server, int port)
        {
            if (_isLogToFile)
            {
                LogToFile(message, false);
            }

            //Wrap the message in the start and end bytes of the framing protocol
            char START_BYTE = (char)0x0B;
            char END_BYTE1 = (char)0x1C;
            char END_BYTE2 = (char)0x0D;
            string finalmessage = START_BYTE + message + END_BYTE1 + END_BYTE2;

            try
            {
                using (var clientSocket = new TcpClient(server, port))
                {
                    // Encoding.Default is the machine's ANSI code page, so non-ASCII patient data
                    // is encoded differently on machines with other locale settings.
                    byte[] data = Encoding.Default.GetBytes(finalmessage);
                    NetworkStream stream = clientSocket.GetStream();
                    stream.Write(data, 0, data.Length);

                    data = new Byte[256];
                    // Read until the end byte of the framing protocol arrives or the server
                    // closes the connection.
                    var received = new MemoryStream();
                    Int32 bytes;
                    while ((bytes = stream.Read(data, 0, data.Length)) > 0)
                    {
                        received.Write(data, 0, bytes);
                        if (Array.IndexOf(data, (byte)END_BYTE1, 0, bytes) >= 0)
                        {
                            break;
                        }
                    }
                    string responseData = Encoding.Default.GetString(received.ToArray());
                    if (_isLogToFile)
                    {
                        LogToFile(responseData, true);
                    }

                    // Any non-empty response without the mismatch text counts as received (1).
                    if (received.Length == 0)
                    {
                        return 2;
                    }
                    if (responseData.Contains("Patient data mismatch"))
                    {
                        return 3;
                    }
                    else
                    {
                        return 1;
                    }
                }
            }
            catch
            {
                return 2;
            }
        }

        private void LogToFile(string msg, bool isResponse)
        {
            string response = "";
            if (isResponse)
                response = "response_";
            // The file name has seconds resolution, so two messages logged in the same second
            // overwrite each other.
            string filename = "HL7_" + response + DateTime.Now.ToString("yyyyMMddHHmmss") + ".txt";
            System.IO.File.WriteAllText(@System.IO.Path.Combine(_logFolder, filename), msg);
        }
    }
}
