/*
 * Contract for running and cancelling a backup and for reading its progress as an int.
 */
namespace Rallavik.Backup
{
    public interface IBackupExecutor
    {
        void Backup();
        void Cancel();
        int CurrentProgress { get; }
    }
}
