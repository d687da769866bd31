/*
 * Abstracts fetching the remote update info and streaming the installer to a local path.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Rallavik.Service.Updater.Interfaces;

public interface IUpdaterClient
{
    Task<UpdateInfo> GetUpdateInfo();

        Task DownloadNewVersion(string destinationPath, ManualResetEvent? workEvent, CancellationToken token);
}
