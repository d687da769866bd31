/*
 * File storage contract addressed by container and file name: save, read, delete, check existence,
 * create a container directory and resolve a file's path.
 */
namespace Rallavik.Service.ApplicationServices.Interfaces;

public interface IFileClient
{
    void SaveFile(string containerName, string fileName, byte[] fileBuffer);
    byte[] GetFile(string containerName, string fileName);
    void Delete(string containerName, string fileName);
    bool FileExists(string containerName, string fileName);
    string CreateDirectory(string containerName);
    string GetFilePath(string containerName, string fileName);
}
