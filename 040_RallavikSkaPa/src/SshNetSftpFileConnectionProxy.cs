using System.IO;
using System.Text;
using Renci.SshNet;

namespace Rallavik.SkaPa
{
    // This class is an implementation of the interface ISFTPFileConnection
    // The interface of SftpClient in the library SSH.NET differs from that of FTPSClient. 
    // This class provides a translation of SshNet SftpClient so that it can be used by
    // SkaPaFileTransferService, which will only communicate with it through the interface of ISFTPFileConnection.
    public class SshNetSftpFileConnectionProxy : ISFTPFileConnection
    {
        private string RemoteFolder { get; set; }
        private SftpClient SFTPClient { get; set; }

        public void SetupSFTPFileConnection(string host, int port, string userName, string password, string remoteFolder)
        {
            RemoteFolder = remoteFolder;

            var connInfo = new ConnectionInfo(host, port, userName, 
                                               new PasswordAuthenticationMethod(userName, password));

            // Uses UTF-8 for strings sent over the SSH connection, such as file names and
            // credentials.
            connInfo.Encoding = Encoding.UTF8;
            // Only creates the client; Connect must run before UploadFile.
            SFTPClient = new SftpClient(connInfo);
        }

        public void UploadFile(FileInfo file)
        {
            using (var fileStream = File.OpenRead(file.FullName))
            {
                // RemoteFolder is joined to the file name as plain text, so it needs its trailing
                // separator, e.g. "in/" + "a.txt" gives "in/a.txt".
                SFTPClient.UploadFile(fileStream, RemoteFolder + file.Name);
            }
        }

        // SSH.NETs library BaseClient, parent to both SFTP and SSH Client, implements
        // a Connect (through the Connect() method) based on best practice but does not
        // disconnect in a good way. Instead precedence is given to 
        // "using (client) {...}" to ensure a graceful disconnection.
        public void Connect()
        {
            SFTPClient.Connect();
        }

        // Best practice.
        public void Disconnect()
        {
            SFTPClient.Disconnect();
        }
    }
}
