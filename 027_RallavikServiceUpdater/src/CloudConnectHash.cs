using System;
using System.IO;
using System.Security.Cryptography;

namespace Rallavik.Service.Updater;

internal class CloudConnectHash
{
    /// <summary>
    ///     Verify the SHA256 of the downloaded file, with the hash contained in the UpdateInfo object <see cref="UpdateInfo" />
    /// </summary>
    public static void VerifyHash(UpdateInfo info, string installerPath)
    {
        if (info == null || string.IsNullOrEmpty(installerPath))
        {
            throw new Exception("Invalid updateInfo or msiFilePath");
        }

        using var sha256Hash = SHA256.Create();

        using var fileStream = File.OpenRead(installerPath);
        var computedHash = BitConverter.ToString(sha256Hash.ComputeHash(fileStream)).Replace("-", "");

        if (!string.Equals(computedHash, info.Hash))
        {
            throw new Exception("The hash value of the downloaded msi file is not equal to the value of the remote file.");
        }
    }
}
