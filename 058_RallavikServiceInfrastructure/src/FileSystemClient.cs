/*
 * Implements IFileClient on the local disk, treating each container name as a subfolder of
 * CloudConnectApplication.StorageFolderPath. Every method builds its path through GetFullDirPath
 * and then calls System.IO directly. Only SaveFile and CreateDirectory create the folder; reading,
 * deleting and checking expect it to exist already.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Windows.Utilities;
using System.IO;

namespace Rallavik.Service.Infrastructure;

public class FileSystemClient : IFileClient
{
    public void SaveFile(string containerName, string fileName, byte[] fileBuffer)
    {
        var path = GetFullDirPath(containerName);
        Directory.CreateDirectory(path);
        // WriteAllBytes overwrites a file that already exists.
        File.WriteAllBytes(Path.Combine(path, fileName), fileBuffer);
    }

    public byte[] GetFile(string containerName, string fileName)
    {
        return File.ReadAllBytes(Path.Combine(GetFullDirPath(containerName), fileName));
    }

    public void Delete(string containerName, string fileName)
    {
        File.Delete(Path.Combine(GetFullDirPath(containerName), fileName));
    }

    public bool FileExists(string containerName, string fileName)
    {
        return File.Exists(Path.Combine(GetFullDirPath(containerName), fileName));
    }

    /// <summary>
    /// Directory.CreateDirectory does nothing when the folder exists, so the full path is returned
    /// either way.
    /// </summary>
    public string CreateDirectory(string containerName)
    {
        return Directory.CreateDirectory(GetFullDirPath(containerName)).FullName;
    }

    /// <summary>
    /// Only builds the path; the file need not exist.
    /// </summary>
    public string GetFilePath(string containerName, string fileName)
    {
        return Path.Combine(GetFullDirPath(containerName), fileName);
    }

    private static string GetFullDirPath(string containerName)
    {
        return Path.Combine(CloudConnectApplication.StorageFolderPath, containerName);
    }
}
