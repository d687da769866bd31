/*
 * Declares SFTP operations to configure host, port, credentials and remote folder, connect,
 * disconnect and upload a FileInfo.
 */
using System.IO;

namespace Rallavik.SkaPa
{
    public interface ISFTPFileConnection
    {
        void SetupSFTPFileConnection(string host, int port, string userName, string password, string remoteFolder);
        void UploadFile(FileInfo file);
        void Connect();
        void Disconnect();
    }
}
