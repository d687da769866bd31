/*
 * Uploads the generated files from the local temp folder over SFTP, then moves every matching file
 * into a dated archive folder split by upload result. UploadAndArchiveFiles calls UploadFiles
 * first and passes its list to MoveUploadedFilesToArchive, which matches files by name.
 */
using log4net;
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;

namespace Rallavik.SkaPa.Service
{
    public class SkaPaSendFiles
    {
        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
        private readonly SkaPaConfiguration _configuration;

        private ISFTPFileConnection SkaPaConnection { get; set; }

        private DirectoryInfo LocalTempFolder { get; set; }

        private DirectoryInfo LocalArchiveFolder { get; set; }

        private string FileTypeFilter { get; set; }

        /// <summary>
        /// Only configures the connection, and nothing connects until UploadFiles. The password is
        /// passed on but not logged.
        /// </summary>
        public SkaPaSendFiles(SkaPaConfiguration configuration)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }

            _configuration = configuration;

            Logger.Debug("Create SFTP connection");
            Logger.Debug("SFTP Host: " + _configuration.SFTPHost);
            Logger.Debug("SFTP Remote folder: " + _configuration.SFTPFolder);
            Logger.Debug("SFTP Port: " + _configuration.SFTPPort.ToString());
            Logger.Debug("SFTP Username: " + _configuration.SFTPUsername);
            SkaPaConnection = new SshNetSftpFileConnectionProxy();
            SkaPaConnection.SetupSFTPFileConnection(_configuration.SFTPHost, _configuration.SFTPPort, _configuration.SFTPUsername, _configuration.SFTPPassword, _configuration.SFTPFolder);

            LocalTempFolder = new DirectoryInfo(_configuration.LocalTempFolder);
            Logger.Debug("LocalTempFolder: " + LocalTempFolder.FullName);
            LocalArchiveFolder = new DirectoryInfo(_configuration.LocalArchiveFolder);
            Logger.Debug("LocalArchiveFolder: " + LocalArchiveFolder.FullName);
            Logger.Debug("FileTypeFilter: " + _configuration.FileTypes);
            // FileTypes is used as the search pattern for DirectoryInfo.GetFiles, for example
            // "*.dat".
            FileTypeFilter = _configuration.FileTypes;
        }

        public void UploadAndArchiveFiles()
        {
            List<FileInfo> uploadedFiles = UploadFiles();
            MoveUploadedFilesToArchive(uploadedFiles);
        }

        /// <summary>
        /// A failing file is logged and left out of the result, and the loop goes on. A failure in
        /// Connect or in the folder listing ends the whole step and returns the files uploaded up
        /// to that point.
        /// </summary>
        public List<FileInfo> UploadFiles()
        {
            List<FileInfo> uploadedFiles = new List<FileInfo>();

            try
            {
                SkaPaConnection.Connect();

                foreach (var fileToUpload in LocalTempFolder.GetFiles(FileTypeFilter))
                {
                    try
                    {
                        SkaPaConnection.UploadFile(fileToUpload);
                        uploadedFiles.Add(fileToUpload);
                    }
                    catch (Exception ex)
                    {
                        Logger.Error(ex.ToString());
                    }
                }

                SkaPaConnection.Disconnect();
            }
            catch (Exception ex)
            {
                Logger.Error(ex.ToString());
            }

            return uploadedFiles;
        }

        public void MoveUploadedFilesToArchive(List<FileInfo> uploadedFiles)
        {
            try
            {
                // The layout is archive\yyyyMMdd\Successfull or archive\yyyyMMdd\Failed, and both
                // folders are created when missing.
                DirectoryInfo archiveFolderSuccessfull = new DirectoryInfo(LocalArchiveFolder.FullName + "\\" + DateTime.Now.ToString("yyyyMMdd") + "\\Successfull\\");
                DirectoryInfo archiveFolderFailed = new DirectoryInfo(LocalArchiveFolder.FullName + "\\" + DateTime.Now.ToString("yyyyMMdd") + "\\Failed\\");

                if (!archiveFolderSuccessfull.Exists)
                    Directory.CreateDirectory(archiveFolderSuccessfull.FullName);
                if (!archiveFolderFailed.Exists)
                    Directory.CreateDirectory(archiveFolderFailed.FullName);

                bool fileIsUploaded = false;

                // The temp folder is listed again here, so a file that was never passed to
                // UploadFiles, such as one added after the upload, also ends up in Failed.
                foreach (var file in LocalTempFolder.GetFiles(FileTypeFilter))
                {
                    // The flag ends true only when a name matches. With an empty uploaded list the
                    // inner loop never runs and the flag stays false, so every file goes to
                    // Failed.
                    foreach (var successfullyuploadedFile in uploadedFiles)
                    {
                        if (successfullyuploadedFile.Name == file.Name)
                        {
                            fileIsUploaded = true;
                            break;
                        }
                        else
                        {
                            fileIsUploaded = false;
                        }
                    }

                    if (fileIsUploaded)
                    {
                        // File.Move throws if a file of that name is already in the target folder.
                        // The outer catch then ends the loop and leaves the remaining files in the
                        // temp folder.
                        File.Move(file.FullName, archiveFolderSuccessfull.FullName + "\\" + file.Name);
                        Logger.InfoFormat("File \"{0}\" is uploaded from \"{1}\" to \"{2}\". The file is archived to folder \"{3}\".", file.Name, _configuration.LocalTempFolder, _configuration.SFTPHost + _configuration.SFTPFolder, archiveFolderSuccessfull.FullName);
                    }
                    else
                    {
                        File.Move(file.FullName, archiveFolderFailed.FullName + "\\" + file.Name);
                        Logger.InfoFormat("File \"{0}\" was not uploaded from \"{1}\" to \"{2}\". The file is archived to folder \"{3}\". See previous log rows to find error.", file.Name, _configuration.LocalTempFolder, _configuration.SFTPHost + _configuration.SFTPFolder, archiveFolderFailed.FullName);
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.Error(ex.ToString());
            }
        }
    }
}
